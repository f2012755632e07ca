Imports System.Reflection
Imports GARDENOR
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>The main window: start, machines, folder tree, file list, keys, closing.</summary>
<Collection("MainForm")>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own GUID-named temporary folder as the machine root, and Dispose deletes
    ''' it with everything in it.
    ''' </summary>
    Private ReadOnly root As String = TestEnv.NewFolder()

    Public Sub New()
        ' Removes the .map files and settings files that earlier tests left beside the executable,
        ' so only the machines made by this test are listed.
        TestEnv.ClearMachines()
        ' Seeds the root with one .nc program and one .txt file, so a "*.nc" filter can be seen to
        ' list a.nc and hide b.txt.
        File.WriteAllText(Path.Combine(root, "a.nc"), "%" & vbLf & "O0001 (A)" & vbLf & "%" & vbLf)
        File.WriteAllText(Path.Combine(root, "b.txt"), "text")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before ClearMachines because closing saves settings; in the other
        ' order, a settings file from this test would outlive it.
        TestEnv.CloseMain()
        TestEnv.ClearMachines()
        Directory.Delete(root, True)
    End Sub

    ''' <summary>Settings in the program's ini: "show all files" off, plus extra lines.</summary>
    Private Shared Sub WriteSettings(ByVal extra As String)
        ' Overwrites the whole settings file, so anything an earlier ShowMain saved in the same
        ' test is lost; extra is appended as-is and should end each line with vbLf.
        File.WriteAllText(TestEnv.SettingsFile(), "[-584140454]" & vbLf & "-584170419=0" & vbLf & extra)
    End Sub

    Private Shared Function Listed(ByVal m As frmMain) As String()
        ' Sorted by text, so the assertions do not depend on the list view's item order.
        Return m.EditorPanel.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Function ReadSetting(ByVal section As String, ByVal key As String) As String
        ' A fresh cSettings reads the file as it is on disk now, so only what the form has already
        ' written is seen; a missing key reads as "".
        Return New cSettings(TestEnv.SettingsFile()).ReadString(section, key, "")
    End Function

    <Fact>
    Public Sub StartsInDemoModeWithMachinesSavedLayoutAndVersion()
        TestEnv.MakeMachine("Lathe", root)
        TestEnv.MakeMachine("Mill", root)
        Dim m As frmMain = TestEnv.ShowMain()
        ' Demo is on because ShowMain records a trial started today and answers the trial window
        ' with Try.
        Assert.True(m.Demo)
        Assert.True(File.Exists(TestEnv.SettingsFile()))
        Assert.Equal({"Lathe", "Mill"}, m.cboCurrentMachine.Items.Cast(Of String).OrderBy(Function(s) s).ToArray())
        Assert.Equal("-584170450" & Mid(FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion, 2), m.Text)
        m.SetBounds(30, 40, 700, 500)
        TestEnv.CloseMain()

        ' CloseMain cleared the default instance, so this builds a new form, and it can only take
        ' its bounds from what the close saved.
        m = TestEnv.ShowMain()
        Assert.Equal(New System.Drawing.Rectangle(30, 40, 700, 500), m.Bounds)
    End Sub

    <Fact>
    Public Sub ChoosingMachineShowsItsRootAndFilteredFilesAndIsPickedAgain()
        ' Lathe gets a different root, so the tree and list can only show root if Mill's settings
        ' were really applied.
        Dim other As String = TestEnv.NewFolder()
        TestEnv.MakeMachine("Lathe", other)
        TestEnv.MakeMachine("Mill", root)
        WriteSettings("")
        Dim m As frmMain = TestEnv.ShowMain()
        m.cboCurrentMachine.SelectedItem = "Mill"
        ' Lets the selection-change handlers run before the tree and list are read.
        Application.DoEvents()
        Assert.Equal(root, m.GARDENORDirectoryTree1.NodeToPath(m.GARDENORDirectoryTree1.TreeView.Nodes(0)))
        Assert.Equal(root, m.GARDENORDirectoryTree1.SelectPath)
        Assert.Equal({"a.nc"}, Listed(m))
        ' The choice is on disk before the form closes, so it is saved when the machine is picked.
        Assert.Equal("Mill", ReadSetting("-584140454", "-584170102"))
        TestEnv.CloseMain()

        m = TestEnv.ShowMain()
        Assert.Equal("Mill", m.cboCurrentMachine.Text)
        Assert.Equal({"a.nc"}, Listed(m))
        ' Dispose deletes only root, so this extra folder is removed here.
        Directory.Delete(other, True)
    End Sub

    <Fact>
    Public Sub ChoosingFolderListsItAndArchiveListsItsUnpackedFiles()
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        File.WriteAllText(Path.Combine(root, "sub", "c.nc"), "%" & vbLf & "%" & vbLf)
        ' The .amz archive is a zip whose one entry sits in a subfolder; the list shows it by file
        ' name only.
        Using zip As New ZipOutputStream(File.Create(Path.Combine(root, "x.amz")))
            zip.PutNextEntry(New ZipEntry("progs/p1.nc"))
            Dim data As Byte() = Text.Encoding.ASCII.GetBytes("%" & vbLf & "O0002" & vbLf & "%" & vbLf)
            zip.Write(data, 0, data.Length)
        End Using
        TestEnv.MakeMachine("Mill", root)
        WriteSettings("")
        Dim m As frmMain = TestEnv.ShowMain()

        m.GARDENORDirectoryTree1.SelectPath = Path.Combine(root, "x.amz")
        Assert.Equal({"p1.nc"}, Listed(m))
        Assert.False(m.cmdConfigure.Enabled)
        Assert.False(m.PrintPreviewContextMenu.Enabled)

        m.GARDENORDirectoryTree1.SelectPath = Path.Combine(root, "sub")
        Assert.Equal({"c.nc"}, Listed(m))
        Assert.True(m.cmdConfigure.Enabled)
    End Sub

    <Fact>
    Public Sub F4DropsMachineListDownAndF5ReloadsFiles()
        TestEnv.MakeMachine("Mill", root)
        WriteSettings("")
        Dim m As frmMain = TestEnv.ShowMain()
        ' OnKeyDown is protected, so it is reached through reflection; invoking a virtual method
        ' this way dispatches to frmMain's override, if it has one.
        Dim press = Sub(k As Keys) GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {New KeyEventArgs(k)})

        press(Keys.F4)
        Assert.True(m.cboCurrentMachine.DroppedDown)
        m.cboCurrentMachine.DroppedDown = False

        File.WriteAllText(Path.Combine(root, "new.nc"), "%" & vbLf & "%" & vbLf)
        ' The file added after listing is not shown until F5, so the list does not refresh on its
        ' own.
        Assert.Equal({"a.nc"}, Listed(m))
        press(Keys.F5)
        Assert.Equal({"a.nc", "new.nc"}, Listed(m))
    End Sub

    <Fact>
    Public Sub ClosingSavesLayoutAndDeletesCleanupFiles()
        Dim m As frmMain = TestEnv.ShowMain()
        Dim temp As String = Path.GetTempFileName()
        ' Anything in CleanupList is deleted when the form closes.
        m.CleanupList.Add(temp)
        m.SetBounds(25, 35, 640, 480)
        TestEnv.CloseMain()
        Assert.False(File.Exists(temp))
        ' Four of the keys are expected to hold the bounds set above, in order, and the fifth is
        ' expected to hold "0".
        Assert.Equal({"25", "35", "640", "480", "0"}, {"-584170479", "-584170492", "-584170392", "-584170468", "-584170434"}.Select(Function(k) ReadSetting("-584170373", k)))
    End Sub

    ''' <summary>
    ''' The real program started with a file (its own process, on this display): with the file
    ''' selected in its folder, Edit > Delete deletes that file and no other.
    ''' </summary>
    <Fact>
    Public Sub FileOnCommandLineOpensItsFolderWithTheFileSelected()
        ' The separate process reads machines beside the real executable, so they are made there
        ' and cleared there.
        Dim exeDir As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim given As String = Path.Combine(root, "sub", "c.nc")
        Directory.CreateDirectory(Path.GetDirectoryName(given))
        File.WriteAllText(given, "%" & vbLf & "%" & vbLf)
        ' d.nc is a second program in the same folder, to show that Delete removes only the
        ' selected file.
        File.Copy(given, Path.Combine(root, "sub", "d.nc"))
        TestEnv.ClearMachines(exeDir)
        TestEnv.MakeMachine("Mill", root, dir:=exeDir)
        Dim xdo = Sub(args As String) Process.Start("xdotool", args).WaitForExit()
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}""", Path.Combine(exeDir, "GARDENOR.exe"), given)) With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        start.EnvironmentVariables("HOME") = root ' a first start: the trial begins with 30 days
        ' Removing this makes the program's per-user data folder follow the HOME given above
        ' instead of the test runner's.
        start.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
        Dim program As Process = Process.Start(start)
        Try
            ' Waits for the trial window; Return answers it with its default button.
            xdo("search --sync --name ^Trial windowfocus --sync")
            xdo("key Return")
            xdo("search --sync --name ^-584170450 windowfocus --sync")
            Threading.Thread.Sleep(1000)
            xdo("key alt+e")
            Threading.Thread.Sleep(500)
            xdo("key d")
            ' Polls for up to 50 × 200 ms = 10 s for the delete to land.
            For i As Integer = 1 To 50
                If Not File.Exists(given) Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Assert.False(File.Exists(given))
            Assert.True(File.Exists(Path.Combine(root, "sub", "d.nc")))
        Finally
            ' The program is killed even when an assertion fails, so no window outlives the test.
            program.Kill()
            program.WaitForExit()
            TestEnv.ClearMachines(exeDir)
        End Try
    End Sub
End Class
