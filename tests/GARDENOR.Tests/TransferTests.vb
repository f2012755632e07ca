Imports System.Reflection
Imports GARDENOR
Imports M = GARDENOR.LanguageSession.TransferMode

''' <summary>Folder transfers, history, and the external editor's export and import.</summary>
Public Class TransferTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own GUID-named folder under the temp path, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "xfr" & Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>
    ''' Two LF-ended lines; the conversions below turn LF into CRLF and wrap the text in % lines.
    ''' </summary>
    Private Const Prog As String = "O1 (PART)" & vbLf & "G0 X1" & vbLf

    Private Function Put(ByVal name As String, ByVal text As String) As String
        Dim f As String = Path.Combine(dir, name)
        ' Creating the parent first lets names with subfolders, such as "MILL1/FROM/A.nc", be
        ' written in one call.
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, text)
        Return f
    End Function

    ''' <summary>The project ini (its name and keys are hidden strings) naming the to/from folders;
    ''' MILL1's folder for programs to the machine exists.</summary>
    Private Function ProjectIni() As String
        ' Only MILL1's TO folder is created here; FROM folders appear only when a test puts files
        ' in them, and MILL2 has none at all.
        Directory.CreateDirectory(Path.Combine(dir, "MILL1", "TO"))
        ' The ini's file name, section and both keys come from StringTable.Decode; the values are
        ' the folder names the tests then look for under dir/<machine>.
        Return Put(StringTable.Decode(-584142259), "[" & StringTable.Decode(-584142232) & "]" & vbLf & StringTable.Decode(-584142307) & "=TO" & vbLf & StringTable.Decode(-584142332) & "=FROM" & vbLf)
    End Function

    ''' <summary>A Friend control of a form, read by name.</summary>
    Private Shared Function Part(Of T)(ByVal owner As Object, ByVal name As String) As T
        ' Designer controls declared Friend WithEvents are properties, not fields, and Friend
        ' needs NonPublic; a wrong name makes GetProperty return Nothing, so GetValue throws a
        ' NullReferenceException.
        Return DirectCast(owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>Runs the message loop until the condition holds (at most 5 s).</summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not done() AndAlso sw.ElapsedMilliseconds < 5000
            ' DoEvents lets the form's timers and events run on this thread between checks; after
            ' 5 s the wait just returns, and the caller's assertion reports the failure.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The send dialog as frmMain's send command sets it up, shown.</summary>
    Private Function SendDialog(ByVal program As String) As TransferDialog
        Dim dlg As New TransferDialog(ProjectIni(), "MILL1")
        ' Outcome starts at CreateMachine; the tests below check that Send and Cancel move it to
        ' Taken or Cancelled.
        dlg.Outcome = TransferDialog.TransferResult.CreateMachine
        Part(Of Label)(dlg, "lblTo").Text = "Mill"
        dlg.TargetName = "MILL1"
        dlg.SetProgram(program)
        dlg.Show()
        Return dlg
    End Function

    Private Shared Function MainForm() As frmMain
        ' Reading the Forms default-instance property creates frmMain if none is running, so
        ' repeated calls return the same form until it is closed.
        Dim forms As Object = GetType(frmMain).Assembly.GetType("GARDENOR.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return DirectCast(forms.GetType().GetProperty("frmMain", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(forms), frmMain)
    End Function

    ''' <summary>
    ''' Runs a frmMain command on a program, the machine file naming remote machine MILL1 and the
    ''' settings naming the project ini; step is called on the command's modal dialog until it
    ''' returns True (the dialog is closed after 10 s).
    ''' </summary>
    Private Sub RunCommand(ByVal command As String, ByVal program As String, ByVal [step] As Func(Of Form, Boolean))
        Dim main As frmMain = MainForm()
        ' The form's own machine and settings are kept here and put back in the Finally, so later
        ' tests see them unchanged.
        Dim machine As cSettings = main.CurrentMachine, settings As cSettings = main.Settings
        main.CurrentMachine = New cSettings(Put("mill.map", "[Current]" & vbLf & "Machine=MILL1" & vbLf))
        main.Settings = New cSettings(Put("app.ini", "[Current]" & vbLf & "Machine=" & ProjectIni() & vbLf))
        ' Mono keeps a list view's selection only once its window exists.
        Part(Of ListView)(Part(Of FileBrowser)(main, "EditorPanel"), "ListView1").Handle.ToString()
        ' The root is set before Filename, so the program is selected in the listing of dir.
        Part(Of FileBrowser)(main, "EditorPanel").SetRoot(dir)
        Part(Of FileBrowser)(main, "EditorPanel").Filename = Path.GetFileName(program)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The command shows a modal dialog and Invoke blocks until that closes, so the steps run
        ' from this timer inside the dialog's message loop.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' The last modal form in OpenForms is taken as the command's
                               ' dialog; before it opens, the tick does nothing.
                               Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
                               If f Is Nothing Then Return
                               If [step](f) Then
                                   t.Stop()
                               ElseIf sw.ElapsedMilliseconds > 10000 Then
                                   ' After 10 s the dialog is closed, so a stuck step cannot leave
                                   ' Invoke blocked forever.
                                   f.Close()
                               End If
                           End Sub
        t.Start()
        Try
            ' The handler is called like a click, with main as sender.
            GetType(frmMain).GetMethod(command, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {main, EventArgs.Empty})
        Finally
            t.Dispose()
            main.CurrentMachine = machine
            main.Settings = settings
        End Try
    End Sub

    ''' <summary>Machines listed in folder m (.map files); each settings file names the machine's type.</summary>
    Private Function Profile(ByVal ParamArray types() As String) As ConnectionProfile
        For i As Integer = 0 To types.Length - 1
            ' Machine i gets M{i}.map, and its settings file names types(i); the index passed to
            ' Convert picks the machine, so Profile("None", "GTX_") with 1 means GTX_.
            Put("m/M" & i & ".map", "[Paths]" & vbLf)
            Put("m" & StringTable.GetString(-584131729) & "M" & i & StringTable.GetString(-584163616), "[General]" & vbLf & StringTable.GetString(-584140448) & "=" & types(i) & vbLf)
        Next
        Return New ConnectionProfile(Path.Combine(dir, "m"))
    End Function

    Private Function Convert(ByVal p As ConnectionProfile, ByVal source As String, ByVal dest As String, ByVal machine As Integer, ByVal ext As String) As String
        p.setSourceFileName(source)
        p.setDestFileName(Path.Combine(dir, dest))
        p.setCurrentMachine(machine)
        p.setExtension(ext)
        p.StartConvertAsciiToEsp()
        ' The returned path is dest with ext as its extension, so "Program.txt" with ".nc" gives
        ' dir/Program.nc, and "Program" with "nc" also gives Program.nc.
        Return Path.Combine(dir, Path.ChangeExtension(dest, ext))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A copy of OpenForms is walked because disposing forms changes the collection; only this
        ' class's dialogs are disposed.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is TransferDialog OrElse TypeOf f Is TransferHistoryForm Then f.Dispose()
        Next
        Directory.Delete(dir, True)
    End Sub

    ' The send command copies the selected program into the machine's folder and shows when it is taken.
    <Fact>
    Public Sub Job1_RemoteSendCopiesAndShowsTaken()
        Dim sent As String = Path.Combine(dir, "MILL1", "TO", "P1.nc")
        Dim copied As String = Nothing
        Dim dlg As TransferDialog = Nothing
        RunCommand("OnSendClicked", Put("P1.nc", Prog), Function(f)
                                                            dlg = DirectCast(f, TransferDialog)
                                                            ' First tick: Send copies the file, and it is read
                                                            ' and then deleted, so the dialog sees it taken and
                                                            ' reports Taken.
                                                            If copied Is Nothing Then
                                                                Part(Of Button)(f, "btnSend").PerformClick()
                                                                copied = File.ReadAllText(sent)
                                                                File.Delete(sent)
                                                            ElseIf dlg.Outcome = TransferDialog.TransferResult.Taken Then
                                                                Part(Of Button)(f, "btnCancel").PerformClick()
                                                            End If
                                                            ' True only once Cancel has closed the dialog, which
                                                            ' stops the timer.
                                                            Return f.DialogResult = DialogResult.Cancel
                                                        End Function)
        Assert.Equal(Prog, copied)
        Assert.Equal("P1.nc", Part(Of Label)(dlg, "lblFilename").Text)
        Assert.Equal(TransferDialog.TransferResult.Taken, dlg.Outcome)
        Assert.Equal(Part(Of ProgressBar)(dlg, "pbProgress").Maximum, Part(Of ProgressBar)(dlg, "pbProgress").Value)
    End Sub

    ' The receive command lists the programs waiting in the machine's folders; the chosen one is selected.
    <Fact>
    Public Sub Job2_RemoteReceiveListsAndSelectsChosen()
        Put("MILL1/FROM/A.nc", Prog)
        Dim chosen As String = Put("MILL1/FROM/B.nc", Prog)
        Put("MILL1/TO/C.nc", Prog)
        Dim listed As String() = Nothing, logged As String() = Nothing
        RunCommand("OnReceiveClicked", Put("P1.nc", Prog), Function(f)
                                                              Dim xfers As ListView = Part(Of ListView)(f, "lvXfers")
                                                              ' The lists may fill after the dialog opens, so the
                                                              ' step waits until both FROM files are listed.
                                                              If xfers.Items.Count < 2 Then Return False
                                                              listed = xfers.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray()
                                                              logged = Part(Of ListView)(f, "lvLog").Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                                              xfers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "B.nc").Selected = True
                                                              Part(Of Button)(f, "btnSend").PerformClick()
                                                              Return True
                                                          End Function)
        Assert.Equal({"A.nc", "B.nc"}, listed)
        ' C.nc is in the TO folder, so it shows in the log list, not in the list of programs to
        ' receive.
        Assert.Equal({"C.nc"}, logged)
        Assert.Equal(chosen, Part(Of FileBrowser)(MainForm(), "EditorPanel").CurrentPath)
    End Sub

    ' A text program is converted for the chosen machine and saved with the program extension.
    <Fact>
    Public Sub Job3_ImportFromFileConvertsWithExtension()
        Dim saved As String = Convert(Profile("None", "GTX_"), Put("src.txt", Prog), "Program.txt", 1, ".nc")
        Assert.Equal("%GTX_" & vbCrLf & "O1 (PART)" & vbCrLf & "G0 X1" & vbCrLf & "%" & vbCrLf, File.ReadAllText(saved))
        ' DetectMode finds the mode from the "%GTX_" header that the conversion wrote.
        Assert.Equal(M.GTX_, LanguageSession.DetectMode(saved))
    End Sub

    ' The editor stand-in, started as frmMain starts it, saves the edited program and exits
    ' with 1; the saved program is then converted.
    <Fact>
    Public Sub Job4_ExportFromEditorConvertsSavedProgram()
        Dim tmp As String = Put("edit.tmp", "")
        Dim info As New ProcessStartInfo(Path.GetDirectoryName(GetType(frmMain).Assembly.Location) & "\MazakEscape.exe")
        info.Verb = "Open"
        info.Arguments = """" & tmp & """"
        info.UseShellExecute = True
        Using proc As Process = Process.Start(info)
            Process.Start("xdotool", "search --sync --name MazakEscape windowfocus").WaitForExit(10000)
            Threading.Thread.Sleep(300)
            Process.Start("xdotool", "type --delay 20 ""O2 (NEW)""").WaitForExit(10000)
            Process.Start("xdotool", "key ctrl+s").WaitForExit(10000)
            Assert.True(proc.WaitForExit(10000))
            ' Exit code 1 is how the editor reports that it saved the program.
            Assert.Equal(1, proc.ExitCode)
        End Using
        ' Machine 0 has type VNC_, and ext is given without a dot.
        Dim saved As String = Convert(Profile("VNC_"), tmp, "Program", 0, "nc")
        Assert.Equal("%VNC_" & vbCrLf & "O2 (NEW)" & vbCrLf & "%" & vbCrLf, File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub Convert_ExtensionReplaced_TapeFormKept_NoMachineOrSourceWritesNothing()
        Dim p As ConnectionProfile = Profile("None", "RMT_")
        ' A program already in tape form keeps its own % line; a machine without a type adds a plain one.
        Dim tape As String = Put("tape.txt", "%VNC_" & vbLf & "O3" & vbLf & "%")
        ' The source's own %VNC_ header is kept even though machine 1 is RMT_, and a.mds becomes
        ' a.nc.
        Assert.Equal("%VNC_" & vbCrLf & "O3" & vbCrLf & "%" & vbCrLf, File.ReadAllText(Convert(p, tape, "a.mds", 1, ".nc")))
        ' Machine 0's type "None" gives a plain % opening line.
        Assert.Equal("%" & vbCrLf & "O1 (PART)" & vbCrLf & "G0 X1" & vbCrLf & "%" & vbCrLf, File.ReadAllText(Convert(p, Put("s.txt", Prog), "b", 0, ".nc")))
        ' No machine chosen (the selection was cancelled), or a source that cannot be read: nothing is written.
        Assert.False(File.Exists(Convert(p, Put("s.txt", Prog), "c", -1, ".nc")))
        Assert.False(File.Exists(Convert(p, Path.Combine(dir, "missing.txt"), "d", 1, ".nc")))
    End Sub

    <Fact>
    Public Sub Cancel_WithdrawsUntakenProgram_ButNotTakenOne()
        Dim dlg As TransferDialog = SendDialog(Put("P2.nc", Prog))
        Part(Of Button)(dlg, "btnSend").PerformClick()
        ' Cancelling before the machine takes the file deletes it from TO and records Cancelled.
        Part(Of Button)(dlg, "btnCancel").PerformClick()
        Assert.False(File.Exists(Path.Combine(dir, "MILL1", "TO", "P2.nc")))
        Assert.Equal(TransferDialog.TransferResult.Cancelled, dlg.Outcome)
        Dim taken As TransferDialog = SendDialog(Put("P3.nc", Prog))
        Part(Of Button)(taken, "btnSend").PerformClick()
        ' Deleting the file makes it count as taken; Cancel afterwards leaves the outcome Taken.
        File.Delete(Path.Combine(dir, "MILL1", "TO", "P3.nc"))
        WaitFor(Function() taken.Outcome = TransferDialog.TransferResult.Taken)
        Part(Of Button)(taken, "btnCancel").PerformClick()
        Assert.Equal(TransferDialog.TransferResult.Taken, taken.Outcome)
    End Sub

    <Fact>
    Public Sub Receive_NothingChosenStaysOpen_MissingFoldersListNothing_LogTabChoice()
        ' MILL2 has no folders, so both lists start empty.
        Dim frm As New TransferHistoryForm(ProjectIni(), "MILL2")
        frm.Show()
        Application.DoEvents()
        Part(Of Button)(frm, "btnSend").PerformClick()
        ' Send with nothing selected leaves the form open, and FileName stays Nothing.
        Assert.Equal(DialogResult.None, frm.DialogResult)
        Assert.Null(frm.FileName)
        Assert.Equal(0, Part(Of ListView)(frm, "lvXfers").Items.Count)
        Put("MILL2/TO/D.nc", Prog)
        Dim log As ListView = Part(Of ListView)(frm, "lvLog")
        ' D.nc is created after the form opened, so the wait shows the log list picking up new
        ' files in TO.
        WaitFor(Function() log.Items.Count = 1)
        log.Items(0).Selected = True
        ' Tab 1 makes Send take its choice from the log list, giving the file's full path.
        Part(Of DevComponents.DotNetBar.TabControl)(frm, "TabControl1").SelectedTabIndex = 1
        Part(Of Button)(frm, "btnSend").PerformClick()
        Assert.Equal(Path.Combine(dir, "MILL2", "TO", "D.nc"), frm.FileName)
    End Sub
End Class
