Imports System.Diagnostics
Imports System.Linq
Imports GARDENOR

''' <summary>
''' Sending and receiving programs over the serial line, against the machine stand-in:
''' a socat pty pair, the program on one end, stubs/machine.sh on the other. Mono's SerialPort
''' opens the pty only with stubs/native/ptyshim.so in LD_PRELOAD of the test process.
''' </summary>
Public Class SerialTransferTests
    Implements IDisposable

    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "stt" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly started As New List(Of Process)
    Private messages As Integer = 0

    Public Sub New()
        ' The form reads its language from frmMain.Settings (set when the main form loads); a
        ' settings file that does not exist names none.
        Dim main As frmMain = Global.GARDENOR.My.MyProject.Forms.frmMain
        If main.Settings Is Nothing Then main.Settings = New cSettings(Path.Combine(dir, "main.ini"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In started
            If Not p.HasExited Then p.Kill()
            p.WaitForExit(2000)
        Next
        Directory.Delete(dir, True)
    End Sub

    Private Function Start(ByVal file As String, ByVal args As String) As Process
        Dim p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
        started.Add(p)
        Return p
    End Function

    ''' <summary>Writes the machine file (dir/Mill.map unless given; keys are the hidden strings the
    ''' form reads) and returns its path; its port is the given one or, started here, the
    ''' program's end of a pty pair whose machine's end is dir/ttyB.</summary>
    Private Function Machine(Optional ByVal map As String = Nothing, Optional ByVal port As String = Nothing) As String
        Assert.True(port IsNot Nothing OrElse ("" & Environment.GetEnvironmentVariable("LD_PRELOAD")).Contains("ptyshim"), "Mono's SerialPort opens a pty only with LD_PRELOAD=<output folder>/ptyshim.so")
        If port Is Nothing Then Start("socat", "pty,raw,echo=0,link=" & dir & "/ttyA pty,raw,echo=0,link=" & dir & "/ttyB")
        Dim until As DateTime = DateTime.Now.AddSeconds(5)
        While port Is Nothing AndAlso Not (File.Exists(dir & "/ttyA") AndAlso File.Exists(dir & "/ttyB")) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(50)
        End While
        map = If(map, Path.Combine(dir, "Mill.map"))
        Dim s As New cSettings(map)
        s.WriteString(StringTable.Decode(-584140454), StringTable.Decode(-584140522), If(port, dir & "/ttyA"))
        s.WriteInteger(StringTable.Decode(-584140454), StringTable.Decode(-584140484), 9600)
        Return map
    End Function

    ''' <summary>Runs stubs/machine.sh (store|send FILE) on the machine's end.</summary>
    Private Function Play(ByVal what As String, ByVal file As String) As Process
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        While Not System.IO.File.Exists(Path.Combine(root, "stubs", "machine.sh"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Return Start("bash", Path.Combine(root, "stubs", "machine.sh") & " " & what & " " & file & " " & dir & "/ttyB")
    End Function

    ''' <summary>Watches the forms while a test runs: closes and counts each message box at once,
    ''' does the action after 1.5 s, and after 15 s closes with Abort whatever is still open, so no
    ''' test hangs.</summary>
    Private Function Watch(Optional ByVal action As Action = Nothing) As Timer
        Dim t As New Timer With {.Interval = 300}
        Dim ticks As Integer = 0
        AddHandler t.Tick, Sub()
                               ticks += 1
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Modal AndAlso (ticks > 50 OrElse Not TypeOf f Is SerialTransferForm) Then messages += 1 : f.DialogResult = DialogResult.Abort
                               Next
                               If ticks = 5 AndAlso action IsNot Nothing Then action()
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The main window's Send command in demo mode: it sends the fixed sample under the
    ''' machine's root folder, in tape form, and the machine holds the same program.</summary>
    <Fact>
    Public Sub SendCommand_MachineStoresTheProgram()
        Dim root As String = Directory.CreateDirectory(Path.Combine(dir, "root", "avery")).Parent.FullName
        File.WriteAllText(Path.Combine(root, "avery", "env9493.bmp"), "%RMT_" & vbLf & "O1234 (SENT)" & vbLf & "N10 G00 X1.0" & vbLf & "%" & vbLf)
        Dim stored As String = Path.Combine(dir, "stored.nc")
        TestEnv.ClearMachines()
        TestEnv.MakeMachine("Mill", root)
        Machine(Path.Combine(frmMain.SettingsPath(), "Mill.map"))
        Dim machineFile As New cSettings(frmMain.SettingsPath() & "-584131729Mill-584163616")
        machineFile.WriteString("Machine", "Language", "RMT_")
        Try
            Dim m As frmMain = TestEnv.ShowMain()
            m.cboCurrentMachine.SelectedItem = "Mill"
            Using Watch()
                Dim mach As Process = Play("store", stored)
                m.OpenButton.PerformClick()
                Assert.True(mach.WaitForExit(5000))
            End Using
        Finally
            TestEnv.CloseMain()
            TestEnv.ClearMachines()
            File.Delete(machineFile.Path)
        End Try
        Assert.Equal(1, messages)
        Assert.Equal("%RMT_" & vbCrLf & "O1234 (SENT)" & vbCrLf & "N10 G00 X1.0" & vbCrLf & "%", File.ReadAllText(stored))
    End Sub

    ''' <summary>Kept: the first % to the closing %, leader and 0x00 bytes before it and what
    ''' follows dropped; the name is the number of the first block's O word, or empty.</summary>
    <Theory>
    <InlineData("LEADER" & vbNullChar & vbNullChar & "%RMT_" & vbLf & "O0042 (RECEIVED)" & vbLf & "N10 G01 X5" & vbLf & "%" & vbLf & "M02" & vbLf, "%RMT_" & vbLf & "O0042 (RECEIVED)" & vbLf & "N10 G01 X5" & vbLf & "%", "0042")>
    <InlineData("%" & vbLf & "(NO NUMBER)" & vbLf & "N10 O5 G01 X5" & vbLf & "%", "%" & vbLf & "(NO NUMBER)" & vbLf & "N10 O5 G01 X5" & vbLf & "%", "")>
    Public Sub Receive_KeepsTheTapeAndNamesItByNumber(ByVal sent As String, ByVal kept As String, ByVal name As String)
        Dim temp As String = Path.Combine(dir, "temp.tmp")
        File.WriteAllText(Path.Combine(dir, "punch.nc"), sent)
        Using Watch()
            Dim form As New SerialTransferForm(Machine())
            Assert.True(form.Receive(temp, "Receive"))
            Play("send", Path.Combine(dir, "punch.nc"))
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            Assert.Equal(name, form.ReceivedFileName)
        End Using
        Assert.Equal(kept, File.ReadAllText(temp))
    End Sub

    <Fact>
    Public Sub Receive_CancelKeepsNothing()
        Dim temp As String = Path.Combine(dir, "temp.tmp")
        File.WriteAllText(temp, String.Empty)
        File.WriteAllText(Path.Combine(dir, "half.nc"), "%" & vbLf & "O0007" & vbLf & "N10 G01 X")
        Dim form As SerialTransferForm = Nothing
        Using Watch(Sub() form.btnCancel.PerformClick())
            form = New SerialTransferForm(Machine())
            Assert.True(form.Receive(temp, "Receive"))
            Play("send", Path.Combine(dir, "half.nc"))
            Assert.Equal(DialogResult.Cancel, form.ShowDialog())
        End Using
        Assert.Equal(0L, New FileInfo(temp).Length)
    End Sub

    ''' <summary>A port that does not exist: a message, the form ends with Abort and neither a
    ''' send nor a receive can be readied.</summary>
    <Fact>
    Public Sub PortThatCannotOpen_Aborts()
        Dim map As String = Machine(, dir & "/none")
        Dim form As SerialTransferForm
        Using Watch()
            form = New SerialTransferForm(map)
        End Using
        Assert.Equal(1, messages)
        Assert.Equal(DialogResult.Abort, form.DialogResult)
        Assert.False(form.Receive(Path.Combine(dir, "temp.tmp"), "Receive"))
        Assert.False(form.PrepareSend(map, map))
    End Sub
End Class
