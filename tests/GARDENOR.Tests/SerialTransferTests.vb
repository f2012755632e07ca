Imports System.Diagnostics
Imports System.Linq
Imports GARDENOR

''' <summary>
''' Sending and receiving programs over the serial line (issue 7), against the machine stand-in:
''' a socat pty pair, the program on one end, stubs/machine.sh on the other. Mono's SerialPort
''' opens the pty only with stubs/native/ptyshim.so in LD_PRELOAD of the test process.
''' </summary>
Public Class SerialTransferTests
    Implements IDisposable

    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "stt" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly started As New List(Of Process)
    Private Const Prog As String = "%" & vbLf & "O1234 (SENT)" & vbLf & "N10 G00 X1.0 Y2.0" & vbLf & "N20 G01 X25.5 F200 (CUT)" & vbLf & "N30 M30" & vbLf & "%"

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

    ''' <summary>Writes a machine file (keys are the hidden strings the form reads) and returns its
    ''' path; its port is the given one or, started here, the program's end of a pty pair whose
    ''' machine's end is dir/ttyB.</summary>
    Private Function Machine(Optional ByVal port As String = Nothing) As String
        Assert.True(port IsNot Nothing OrElse ("" & Environment.GetEnvironmentVariable("LD_PRELOAD")).Contains("ptyshim"), "Mono's SerialPort opens a pty only with LD_PRELOAD=<output folder>/ptyshim.so")
        If port Is Nothing Then Start("socat", "pty,raw,echo=0,link=" & dir & "/ttyA pty,raw,echo=0,link=" & dir & "/ttyB")
        Dim until As DateTime = DateTime.Now.AddSeconds(5)
        While port Is Nothing AndAlso Not (File.Exists(dir & "/ttyA") AndAlso File.Exists(dir & "/ttyB")) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(50)
        End While
        Dim map As String = Path.Combine(dir, "Mill.map")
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

    ''' <summary>Shows the form modally; at the given times does the action, and after 15 s
    ''' closes whatever is still open with Abort (form or message box), so no test hangs.</summary>
    Private Shared Function ShowBounded(ByVal form As Form, Optional ByVal action As Action = Nothing) As DialogResult
        Dim act As New Timer With {.Interval = 1500}
        Dim guard As New Timer With {.Interval = 15000}
        AddHandler act.Tick, Sub()
                                 act.Stop()
                                 If action IsNot Nothing Then action()
                             End Sub
        AddHandler guard.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       f.DialogResult = DialogResult.Abort
                                   Next
                               End Sub
        act.Start()
        guard.Start()
        Try
            Return form.ShowDialog()
        Finally
            act.Dispose()
            guard.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub Send_MachineStoresTheProgram()
        Dim form As New SerialTransferForm(Machine())
        Dim stored As String = Path.Combine(dir, "stored.nc")
        Dim m As Process = Play("store", stored)
        Dim tape As String = Path.Combine(dir, "tape.nc")
        File.WriteAllText(tape, Prog & vbLf)
        Assert.True(form.ConfigureConsumable(tape, Path.Combine(dir, "O1234.nc")))
        Assert.Equal(DialogResult.OK, ShowBounded(form))
        Assert.True(m.WaitForExit(5000))
        Assert.Equal(Prog, File.ReadAllText(stored))
    End Sub

    ''' <summary>Kept: the first % to the closing %, leader and 0x00 bytes before it and what
    ''' follows dropped; the name is the number of the first block's O word, or empty.</summary>
    <Theory>
    <InlineData("LEADER" & vbNullChar & vbNullChar & "%RMT_" & vbLf & "O0042 (RECEIVED)" & vbLf & "N10 G01 X5" & vbLf & "%" & vbLf & "M02" & vbLf, "%RMT_" & vbLf & "O0042 (RECEIVED)" & vbLf & "N10 G01 X5" & vbLf & "%", "0042")>
    <InlineData("%" & vbLf & "(NO NUMBER)" & vbLf & "N10 O5 G01 X5" & vbLf & "%", "%" & vbLf & "(NO NUMBER)" & vbLf & "N10 O5 G01 X5" & vbLf & "%", "")>
    Public Sub Receive_KeepsTheTapeAndNamesItByNumber(ByVal sent As String, ByVal kept As String, ByVal name As String)
        Dim form As New SerialTransferForm(Machine())
        Dim temp As String = Path.Combine(dir, "temp.tmp")
        File.WriteAllText(Path.Combine(dir, "punch.nc"), sent)
        Assert.True(form.Receive(temp, "Receive"))
        Play("send", Path.Combine(dir, "punch.nc"))
        Assert.Equal(DialogResult.OK, ShowBounded(form))
        Assert.Equal(kept, File.ReadAllText(temp))
        Assert.Equal(name, form.ReceivedFileName)
    End Sub

    <Fact>
    Public Sub Receive_CancelKeepsNothing()
        Dim form As New SerialTransferForm(Machine())
        Dim temp As String = Path.Combine(dir, "temp.tmp")
        File.WriteAllText(temp, String.Empty)
        File.WriteAllText(Path.Combine(dir, "half.nc"), "%" & vbLf & "O0007" & vbLf & "N10 G01 X")
        Assert.True(form.Receive(temp, "Receive"))
        Play("send", Path.Combine(dir, "half.nc"))
        Assert.Equal(DialogResult.Cancel, ShowBounded(form, Sub() form.btnCancel.PerformClick()))
        Assert.Equal(0L, New FileInfo(temp).Length)
    End Sub

    ''' <summary>A port that does not exist: a message, the form ends with Abort and neither a
    ''' send nor a receive can be readied.</summary>
    <Fact>
    Public Sub PortThatCannotOpen_Aborts()
        Dim map As String = Machine(dir & "/none")
        Dim messages As Integer = 0
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If Not TypeOf f Is SerialTransferForm Then messages += 1 : f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        closer.Start()
        Dim form As New SerialTransferForm(map)
        closer.Dispose()
        Assert.Equal(1, messages)
        Assert.Equal(DialogResult.Abort, form.DialogResult)
        Assert.False(form.Receive(Path.Combine(dir, "temp.tmp"), "Receive"))
        Assert.False(form.ConfigureConsumable(map, map))
    End Sub
End Class
