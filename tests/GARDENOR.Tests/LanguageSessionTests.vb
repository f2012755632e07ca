Imports System.Reflection
Imports GARDENOR
Imports M = GARDENOR.LanguageSession.TransferMode
Imports K = GARDENOR.LanguageSession.LicenseStatus

''' <summary>Program files: contents list, file properties, comments.</summary>
<Collection("MainForm")>
Public Class LanguageSessionTests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder for each test instance, made from a GUID and deleted in Dispose.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lst" & Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>
    ''' The sample program's comment "OLD NAME" and its two commented blocks, O1234 and N10, are
    ''' what most assertions expect. N20 has no comment.
    ''' </summary>
    Private Const Prog As String = "%" & vbLf & "O1234 (OLD NAME)" & vbLf & "N10 G00 X1.0 (RAPID)" & vbLf & "N20 G01 X2" & vbLf & "%" & vbLf

    ''' <summary>
    ''' Set only by tests that open the main form, so Dispose closes the form only in those tests.
    ''' </summary>
    Private main As frmMain

    Private Function Put(ByVal name As String, ByVal text As String) As String
        Dim f As String = Path.Combine(dir, name)
        File.WriteAllText(f, text)
        Return f
    End Function

    ''' <summary>frmInfo filled as frmMain's file properties command fills it.</summary>
    Private Shared Function InfoFor(ByVal file As String) As frmInfo
        ' Fills the same fields the properties command fills before UpdateInfo builds the details
        ' list.
        Dim info As New frmInfo
        info.OrgFileName = file
        info.FileNameBox.Text = Path.GetFileNameWithoutExtension(file)
        info.LocationBox.Text = Path.GetDirectoryName(file)
        info.FileCommentBox.Text = LanguageSession.FileComment(file)
        info.UpdateInfo()
        Return info
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' In a single-line If both calls run only when main was set.
        If main IsNot Nothing Then TestEnv.CloseMain() : TestEnv.ClearMachines()
        Directory.Delete(dir, True)
    End Sub

    ' With View on, selecting a program in the file list fills the contents list with its items.
    <Fact>
    Public Sub Job1_SelectingProgramFillsContentsList()
        Put("a.nc", Prog)
        Put("b.nc", "%" & vbLf & "O1" & vbLf & "%")
        TestEnv.ClearMachines()
        TestEnv.MakeMachine("Mill", dir)
        ' Presets the entry that ShowAllGridAndAddressBoxAreSavedAndShown reads back after
        ' ToggleShowAllFiles, before the form loads.
        File.WriteAllText(TestEnv.SettingsFile(), "[-584140454]" & vbLf & "-584170419=0" & vbLf)
        Dim m As frmMain = TestEnv.ShowMain()
        main = m
        m.cboCurrentMachine.SelectedItem = "Mill"
        ' DoEvents lets the machine change be handled before any file is selected.
        Application.DoEvents()
        m.ViewMenuItem.Checked = True
        m.EditorPanel.SelectFile("a.nc")
        ' Only commented blocks become items, so N20 is absent. Column 3 holds the comment.
        Assert.Equal({"O1234", "N10"}, m.lvwPreviewPages.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        Assert.Equal("RAPID", m.lvwPreviewPages.Items(1).SubItems(3).Text)
        m.EditorPanel.SelectFile("b.nc")
        ' A program without comments yields a single item whose text is empty.
        Assert.Equal("", m.lvwPreviewPages.Items.Cast(Of ListViewItem).Single().Text)
    End Sub

    ' A .bmp program without comments: its contents list shows the program's first block.
    <Fact>
    Public Sub SelectingBmpProgramWithoutCommentsShowsItsFirstBlock()
        Put("env.bmp", "%" & vbLf & "O0100" & vbLf & "N10 G00 X1.0" & vbLf & "%" & vbLf)
        TestEnv.ClearMachines()
        TestEnv.MakeMachine("Mill", dir, "*.bmp")
        File.WriteAllText(TestEnv.SettingsFile(), "[-584140454]" & vbLf & "-584170419=0" & vbLf)
        main = TestEnv.ShowMain()
        main.cboCurrentMachine.SelectedItem = "Mill"
        Application.DoEvents()
        main.ViewMenuItem.Checked = True
        main.EditorPanel.SelectFile("env.bmp")
        ' Under a machine made with "*.bmp", a program without comments shows its first block,
        ' O0100, rather than an empty item.
        Assert.Equal("O0100", main.lvwPreviewPages.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
    End Sub

    ' frmInfo shows the comment and items; a rename, a move and a new comment are saved.
    <Fact>
    Public Sub Job2_FilePropertiesShowAndSaveChanges()
        Dim info As frmInfo = InfoFor(Put("P1.sio", Prog))
        Assert.Equal("OLD NAME", info.FileCommentBox.Text)
        ' The two details items are the program's two commented blocks.
        Assert.Equal(2, info.DetailsList.Items.Count)
        info.FormShown(info, EventArgs.Empty)
        Dim other As String = Directory.CreateDirectory(Path.Combine(dir, "other")).FullName
        ' What the move button leaves after a folder is chosen in its dialog.
        GetType(frmInfo).GetField("_CurrentLocation", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(info, other)
        info.FileNameBox.Text = "P2"
        info.FileCommentBox.Text = "NEW NAME"
        ' Save renames the file while keeping the .sio extension, moves it into other, and writes
        ' the new comment.
        info.SaveChanges(info, EventArgs.Empty)
        Assert.False(File.Exists(Path.Combine(dir, "P1.sio")))
        Assert.Equal("NEW NAME", LanguageSession.FileComment(Path.Combine(other, "P2.sio")))
        Assert.True(info.HasChanged)
    End Sub

    ' The move button: a subfolder of the file's folder chosen in its dialog is where Save moves the file.
    <Fact>
    Public Sub MoveIntoSubfolderIsSaved()
        Dim info As frmInfo = InfoFor(Put("P4.sio", Prog))
        Dim subFolder As String = Directory.CreateDirectory(Path.Combine(dir, "sub")).FullName
        ' While MoveFolder's dialog runs modally, the path is set and the protected OK handler is
        ' called, so the dialog closes with that folder chosen.
        FileBrowserTests.Answering(Sub()
                                       info.MoveFolderDialog.SelectedPath = subFolder
                                       GetType(FolderBrowserDialog).GetMethod("OnClickOKButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(info.MoveFolderDialog, {Nothing, EventArgs.Empty})
                                   End Sub, Sub() info.MoveFolder(info, EventArgs.Empty))
        info.SaveChanges(info, EventArgs.Empty)
        Assert.True(File.Exists(Path.Combine(subFolder, "P4.sio")))
    End Sub

    ' The preview opens the viewer on the repaired copy, which goes on the cleanup list.
    <Fact>
    Public Sub Job3_PreviewShowsRepairedCopyAndQueuesIt()
        Dim m As frmMain = TestEnv.ShowMain()
        main = m
        ' The program lacks its % lines. The preview writes a repaired copy, appends it to
        ' CleanupList and opens frmView on that copy.
        Dim info As frmInfo = InfoFor(Put("P3.mds", "O7 (X)" & vbLf & "G0"))
        info.PreviewFile(info, EventArgs.Empty)
        Dim copy As String = CStr(m.CleanupList(m.CleanupList.Count - 1))
        Dim view As frmView = Application.OpenForms.OfType(Of frmView)().Last()
        Assert.Equal(copy, view.Filename)
        Assert.Equal("%" & vbCrLf & "O7 (X)" & vbCrLf & "G0" & vbCrLf & "%" & vbCrLf, File.ReadAllText(copy))
        view.Close()
    End Sub

    <Fact>
    Public Sub Comment_ReplacedOrInserted_CutTo32_RestKept()
        Dim f As String = Put("c.mds", Prog)
        LanguageSession.FileComment(f, New String("A"c, 40))
        ' The 40-character comment is cut to 32 characters. The LF line endings and the rest of
        ' the file stay as they were.
        Assert.Equal(Prog.Replace("OLD NAME", New String("A"c, 32)), File.ReadAllText(f))
        Dim g As String = Put("d.mds", "%" & vbCrLf & "O5" & vbCrLf & "G0 (KEEP)" & vbCrLf & "%")
        ' An empty comment on a file without one changes nothing. A non-empty comment is inserted
        ' after O5, and the CRLF endings are kept.
        LanguageSession.FileComment(g, "")
        Assert.Equal("%" & vbCrLf & "O5" & vbCrLf & "G0 (KEEP)" & vbCrLf & "%", File.ReadAllText(g))
        LanguageSession.FileComment(g, "NEW")
        Assert.Equal("%" & vbCrLf & "O5 (NEW)" & vbCrLf & "G0 (KEEP)" & vbCrLf & "%", File.ReadAllText(g))
        Dim h As String = Put("e.mds", "%")
        LanguageSession.FileComment(h, "ONLY")
        Assert.Equal("ONLY", LanguageSession.FileComment(h))
        ' A missing file reads back as an empty comment.
        Assert.Equal("", LanguageSession.FileComment(Path.Combine(dir, "missing.mds")))
    End Sub

    <Fact>
    Public Sub Repair_WritesTapeForm_LeavesSource()
        ' Empty lines are dropped, % lines are added and endings become CRLF. The source file is
        ' left untouched.
        Dim src As String = Put("r.txt", vbLf & "O9" & vbLf & "G1 X1" & vbLf & vbLf)
        Dim dst As String = Path.Combine(dir, "r.out")
        Assert.True(LanguageSession.FileRepair(src, dst))
        Assert.Equal("%" & vbCrLf & "O9" & vbCrLf & "G1 X1" & vbCrLf & "%" & vbCrLf, File.ReadAllText(dst))
        Assert.Equal(vbLf & "O9" & vbLf & "G1 X1" & vbLf & vbLf, File.ReadAllText(src))
        ' A program already in tape form only has its line endings changed, and a missing source
        ' returns False.
        Assert.True(LanguageSession.FileRepair(Put("t.txt", Prog), dst))
        Assert.Equal(Prog.Replace(vbLf, vbCrLf), File.ReadAllText(dst))
        Assert.False(LanguageSession.FileRepair(Path.Combine(dir, "missing"), dst))
        ' Gives the first line after the leading %.
        Assert.Equal("O1234 (OLD NAME)", LanguageSession.ReadBMPStr(Put("u.mds", Prog)))
    End Sub

    <Fact>
    Public Sub Items_AreCommentedBlocks_OneEmptyWithoutComments()
        Dim s As New LanguageSession
        ' Each array starts with one element and comes back sized to the number of items found.
        Dim a(0), b(0), c(0), d(0) As String
        ' N30 lies after the closing % and is not read. The O block's code column is empty.
        s.ReadItems(Put("i.mds", Prog & "N30 (AFTER END)" & vbLf), M.Plain, a, b, c, d)
        Assert.Equal({"O", "N"}, a)
        Assert.Equal({"O1234", "N10"}, b)
        Assert.Equal({"", "G00 X1.0"}, c)
        Assert.Equal({"OLD NAME", "RAPID"}, d)
        s.ReadItems(Put("j.mds", "%" & vbLf & "O1" & vbLf & "G0" & vbLf & "%"), M.Plain, a, b, c, d)
        ' A program without comments gives one empty entry in each array, not zero entries.
        Assert.Equal({"", "", "", ""}, {a.Single(), b.Single(), c.Single(), d.Single()})
    End Sub

    <Fact>
    Public Sub Kind_FromExtensionAndContents()
        Dim zip() As Byte = {&H50, &H4B, 3, 4, 0, 0}
        ' The same bytes are written under two extensions, so the extension alone separates the
        ' two zip kinds.
        File.WriteAllBytes(Path.Combine(dir, "z.amz"), zip)
        File.WriteAllBytes(Path.Combine(dir, "z.zip"), zip)
        File.WriteAllBytes(Path.Combine(dir, "z.bin"), {1, 2, 0})
        Assert.Equal(K.TypeMazakZip, LanguageSession.FileCheck(Path.Combine(dir, "z.amz")))
        Assert.Equal(K.TypeZip, LanguageSession.FileCheck(Path.Combine(dir, "z.zip")))
        Assert.Equal(K.TypeOther, LanguageSession.FileCheck(Path.Combine(dir, "z.bin")))
        Assert.Equal(K.TypeText, LanguageSession.FileCheck(Put("p.mds", Prog)))
        ' A binary file, an empty file and a folder all count as Other.
        Assert.Equal(K.TypeOther, LanguageSession.FileCheck(Put("empty.mds", "")))
        Assert.Equal(K.TypeOther, LanguageSession.FileCheck(dir))
    End Sub

    <Fact>
    Public Sub Mode_FromTextAndFile()
        ' Both numeric text and names in any case are accepted. Out-of-range and unknown values
        ' give None.
        Assert.Equal(M.None, LanguageSession.LookupLanguage("0"))
        Assert.Equal(M.GTX_, LanguageSession.LookupLanguage("gtx_"))
        Assert.Equal(M.RMT_, LanguageSession.LookupLanguage("5"))
        Assert.Equal(M.None, LanguageSession.LookupLanguage("9"))
        Assert.Equal(M.None, LanguageSession.LookupLanguage("-584133199"))
        Assert.Equal("VNC_", LanguageSession.GetName(M.VNC_))
        ' A missing file or a bare line break gives None, text without a % line gives Text, a %
        ' header gives Plain, and "%VNC_" names the mode.
        Assert.Equal(M.None, LanguageSession.DetectMode(Path.Combine(dir, "missing")))
        Assert.Equal(M.None, LanguageSession.DetectMode(Put("e.mds", vbCrLf)))
        Assert.Equal(M.Text, LanguageSession.DetectMode(Put("t.mds", "O1" & vbLf & "G0")))
        Assert.Equal(M.Plain, LanguageSession.DetectMode(Put("p.mds", Prog)))
        Assert.Equal(M.VNC_, LanguageSession.DetectMode(Put("v.mds", "%VNC_" & vbLf & "O1")))
        Assert.True(New LanguageSession().IsMode(Put("v.mds", "%VNC_" & vbLf & "O1"), M.VNC_))
    End Sub

    <Fact>
    Public Sub CanWrite_FalseWhileFileIsHeld()
        Dim f As String = Put("w.mds", Prog)
        ' While an exclusive handle with FileShare.None is held, CanWrite returns False. After the
        ' handle is released it returns True.
        Using held As FileStream = File.Open(f, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.False(LanguageSession.CanWrite(f, 2))
        End Using
        Assert.True(LanguageSession.CanWrite(f, 1))
        ' The default name is the machine name, an underscore, then the date as year, month and
        ' day digits.
        Assert.Equal("Mill_19740101", LanguageSession.DefaultFileName("Mill", #1/1/1974#))
    End Sub
End Class
