Imports System.Linq
Imports System.Reflection
Imports GARDENOR

''' <summary>The file list of the main window: file commands through frmMain's handlers, then the listing rules.</summary>
<Collection("MainForm")>
Public Class FileBrowserTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets two folders from TestEnv.NewFolder. The main form lists root, and other
    ''' serves as a second folder to paste into, drop into or list. Dispose deletes both folders
    ''' with their contents.
    ''' </summary>
    Private ReadOnly root As String = TestEnv.NewFolder()
    Private ReadOnly other As String = TestEnv.NewFolder()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with root holding exactly
    ''' one program file and one text file, after ClearMachines has run.
    ''' </summary>
    Public Sub New()
        TestEnv.ClearMachines()
        File.WriteAllText(Path.Combine(root, "a.nc"), "%" & vbLf & "O0001 (A)" & vbLf & "%" & vbLf)
        File.WriteAllText(Path.Combine(root, "b.txt"), "text")
    End Sub

    ''' <summary>
    ''' The main form is closed and the machines are cleared again before the folders go, so the
    ''' next test in the MainForm collection starts from the same state.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        TestEnv.CloseMain()
        TestEnv.ClearMachines()
        Directory.Delete(root, True)
        Directory.Delete(other, True)
    End Sub

    ''' <summary>The running main form showing root, "show all files" on.</summary>
    Private Function Main() As frmMain
        ' SetRoot points the running form's file list at this test's root.
        Dim m As frmMain = TestEnv.ShowMain()
        m.EditorPanel.SetRoot(root)
        Return m
    End Function

    ''' <summary>
    ''' The handlers are private, so reflection finds the instance method by name and calls it with
    ''' the form as sender. It passes e, or EventArgs.Empty when no e is given. Anything the handler
    ''' throws arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Friend Shared Sub Run(ByVal m As frmMain, ByVal handler As String, Optional ByVal e As Object = Nothing)
        GetType(frmMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {m, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Returns item texts in display order, so an assertion checks both which files are listed and
    ''' how they are sorted.
    ''' </summary>
    Private Shared Function Listed(ByVal b As FileBrowser) As String()
        Return b.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Runs act; answer runs once from the message loop that act waits in (a dialog's or a menu's).</summary>
    Friend Shared Sub Answering(ByVal answer As Action, ByVal act As Action)
        ' A WinForms timer ticks on the UI thread only while a message loop pumps. A modal dialog
        ' or menu opened by act runs such a loop, so the tick fires inside it. The timer stops
        ' before answer runs, so answer runs once even if it opens another loop. Disposal ends the
        ' timer if act never waited.
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   answer()
                               End Sub
            t.Start()
            act()
        End Using
    End Sub

    ''' <summary>The open dialog.</summary>
    Friend Shared Function Dialog() As Form
        ' Returns the most recently opened form that is not the main form. Last throws if there is
        ' none, which fails the test.
        Return Application.OpenForms.Cast(Of Form).Last(Function(f) TypeOf f IsNot frmMain)
    End Function

    <Fact>
    Public Sub OpenRunsSelectedFileWithItsProgram()
        ' The script creates a marker file in other. The marker's appearance proves the handler
        ' started the selected file with the system's program for it.
        Dim script As String = Path.Combine(root, "run.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch """ & Path.Combine(other, "ran") & """" & vbLf)
        ' Without the executable bit the system could not run the script directly.
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim m As frmMain = Main()
        m.EditorPanel.SelectFile("run.sh")
        Run(m, "OpenFileInDefaultApp")
        ' The started process runs on its own, so the test polls for the marker for up to ten
        ' seconds instead of asserting at once.
        Dim until As Date = Now.AddSeconds(10)
        While Not File.Exists(Path.Combine(other, "ran")) AndAlso Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.True(File.Exists(Path.Combine(other, "ran")))
    End Sub

    <Fact>
    Public Sub DeleteRemovesSelectedFilesAndClearEmptiesList()
        Dim m As frmMain = Main()
        m.EditorPanel.SelectFile("a.nc")
        ' Deleting removes the file from disk and refreshes the list to b.txt alone. The remove
        ' button turns off because no selection is left.
        Run(m, "DeleteSelectedFiles")
        Assert.False(File.Exists(Path.Combine(root, "a.nc")))
        Assert.Equal({"b.txt"}, Listed(m.EditorPanel))
        Assert.False(m.btnRemoveFiles.Enabled)

        m.EditorPanel.SelectFile("b.txt")
        ' The same delete is reached here through the button's click handler.
        Run(m, "DeleteFilesClick")
        Assert.Empty(Directory.GetFiles(root))
        ' c.nc is created and then picked up by RefreshList, so ClearFileList has something to
        ' empty.
        File.WriteAllText(Path.Combine(root, "c.nc"), "%")
        m.EditorPanel.RefreshList()
        Run(m, "ClearFileList")
        Assert.Empty(Listed(m.EditorPanel))
    End Sub

    ''' <summary>A real mouse click on the ribbon's Delete button while the list has the focus.</summary>
    <Fact>
    Public Sub RibbonDeleteButtonDeletesSelectedFile()
        Dim m As frmMain = Main()
        ' Focus and selection are set, then DoEvents processes their messages so the list is in
        ' the state a user's click would find.
        m.EditorPanel.ListView1.Focus()
        m.EditorPanel.SelectFile("a.nc")
        Application.DoEvents()
        ' Find with True searches nested containers under bGeneral.
        Dim button As Control = m.bGeneral.Controls.Find("btnRemoveFiles", True).First()
        ' Takes the button's centre in screen coordinates; for example, an 80×24 button gives
        ' client point (40, 12), which is then converted to screen.
        Dim p As Drawing.Point = button.PointToScreen(New Drawing.Point(button.Width \ 2, button.Height \ 2))
        ' An external program moves the real pointer and clicks, so the click goes through the
        ' windowing system rather than a direct handler call.
        Process.Start("xdotool", String.Format("mousemove {0} {1} click 1", p.X, p.Y)).WaitForExit()
        Dim until As Date = Now.AddSeconds(5)
        ' DoEvents keeps the UI thread pumping so the click is delivered. The loop ends once the
        ' file is gone or after five seconds.
        While File.Exists(Path.Combine(root, "a.nc")) AndAlso Now < until
            Application.DoEvents()
        End While
        Assert.False(File.Exists(Path.Combine(root, "a.nc")))
    End Sub

    ''' <summary>A folder typed in the address box without Enter changes nothing that file commands act on.</summary>
    <Fact>
    Public Sub TypedAddressIsListedOnlyByNextRefresh()
        File.WriteAllText(Path.Combine(other, "a.nc"), "%")
        Dim m As frmMain = Main()
        m.FilterTextBox.Text = other
        ' Keys.O stands for any key other than Enter.
        Run(m, "FilterKeyUp", New KeyEventArgs(Keys.O))
        m.EditorPanel.SelectFile("a.nc")
        ' The delete still acts on root's a.nc, because the list was showing root.
        Run(m, "DeleteSelectedFiles")
        Assert.False(File.Exists(Path.Combine(root, "a.nc")))
        Assert.True(File.Exists(Path.Combine(other, "a.nc")))
        ' The delete's own refresh reads the typed address, so the list now shows other, which
        ' holds only a.nc.
        Assert.Equal({"a.nc"}, Listed(m.EditorPanel))
    End Sub

    <Fact>
    Public Sub PasteIntoFilesOwnFolderIsRefusedAndKeepsFile()
        Dim m As frmMain = Main()
        m.EditorPanel.SelectFile("a.nc")
        Run(m, "CopyFilesToClipboard")
        ' Pasting a file into its own folder must raise an IOException from the handler.
        ' Reflection wraps it, so the test unwraps it.
        Dim e As TargetInvocationException = Assert.Throws(Of TargetInvocationException)(Sub() Run(m, "PasteFilesIntoFolder"))
        Assert.IsType(Of IOException)(e.InnerException)
        ' The full contents are compared, so the refused paste cannot have truncated or
        ' overwritten the file.
        Assert.Equal("%" & vbLf & "O0001 (A)" & vbLf & "%" & vbLf, File.ReadAllText(Path.Combine(root, "a.nc")))
    End Sub

    <Fact>
    Public Sub DeleteAndClearAreRefusedWhileArchiveIsOpen()
        Dim m As frmMain = Main()
        ' Sets the private field directly so frmMain behaves as if an archive were open.
        GetType(frmMain).GetField("IsArchiveOpen", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m, True)
        m.EditorPanel.SelectFile("a.nc")
        ' Each refused command shows a dialog. Answering closes that dialog from inside its modal
        ' loop.
        Answering(Sub() Dialog().Close(), Sub() Run(m, "DeleteSelectedFiles"))
        Answering(Sub() Dialog().Close(), Sub() Run(m, "ClearFileList"))
        Assert.True(File.Exists(Path.Combine(root, "a.nc")))
        ' Both files are still listed, so neither the delete nor the clear took place.
        Assert.Equal({"a.nc", "b.txt"}, Listed(m.EditorPanel))
    End Sub

    <Fact>
    Public Sub CopyAndCutPasteIntoListFolderAndTreeFolder()
        Dim m As frmMain = Main()
        Clipboard.Clear()
        ' With an empty clipboard, PasteMenuOpening turns GoToLineMenuItem off; that is the item
        ' this handler switches.
        Run(m, "PasteMenuOpening", New ComponentModel.CancelEventArgs())
        Assert.False(m.GoToLineMenuItem.Enabled)
        m.EditorPanel.SelectFile("a.nc")
        Run(m, "CopyFilesToClipboard")
        ' The copied file appears in other's list and becomes the selected item.
        m.EditorPanel.SetRoot(other)
        Run(m, "PasteFiles")
        Assert.Equal({"a.nc"}, Listed(m.EditorPanel))
        Assert.Equal("a.nc", m.EditorPanel.SelectedItem().Text)

        m.EditorPanel.SetRoot(root)
        m.EditorPanel.SelectFile("b.txt")
        ' Once a cut has put files on the clipboard, the same opening handler turns the item on.
        Run(m, "CutFilesToClipboard")
        Run(m, "PasteMenuOpening", New ComponentModel.CancelEventArgs())
        Assert.True(m.GoToLineMenuItem.Enabled)
        m.EditorPanel.SetRoot(other)
        ' A cut followed by a paste moves the file: other lists both files, and root keeps only
        ' a.nc.
        Run(m, "PasteFilesIntoFolder")
        Assert.Equal({"a.nc", "b.txt"}, Listed(m.EditorPanel))
        Assert.Equal({"a.nc"}, Directory.GetFiles(root).Select(Function(f) Path.GetFileName(f)).ToArray())

        ' Another program's file list, with no drop effect, is copied.
        File.WriteAllText(Path.Combine(root, "c.nc"), "%")
        ' A FileDrop object set directly, as another program would set it, carries no drop effect.
        ' Pasting it copies, so c.nc stays in root.
        Clipboard.SetDataObject(New DataObject(DataFormats.FileDrop, {Path.Combine(root, "c.nc")}))
        Run(m, "PasteFiles")
        Assert.Equal({"a.nc", "b.txt", "c.nc"}, Listed(m.EditorPanel))
        Assert.True(File.Exists(Path.Combine(root, "c.nc")))
    End Sub

    <Fact>
    Public Sub DroppedFilesAreCopiedOrMovedAsTheMenuAnswers()
        Dim m As frmMain = Main()
        m.EditorPanel.SetRoot(other)
        ' Each drop raises the list's protected OnDragDrop with all effects allowed and none
        ' chosen, which opens the drop menu. Answering clicks the given item and closes the menu,
        ' ending its loop.
        Dim drop = Sub(file As String, item As ToolStripItem)
                       Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(root, file)}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                       Answering(Sub()
                                     item.PerformClick()
                                     m.EditorContextMenu.Close()
                                 End Sub, Sub() GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m.EditorPanel.ListView1, {e}))
                   End Sub
        drop("a.nc", m.CopyHereMenuItem)
        drop("b.txt", m.MoveHereMenuItem)
        ' Cancel leaves things as they are. So other holds the copied a.nc and the moved b.txt,
        ' and root keeps only a.nc.
        drop("a.nc", m.CancelDropMenuItem)
        Assert.Equal({"a.nc", "b.txt"}, Listed(m.EditorPanel))
        Assert.Equal({"a.nc"}, Directory.GetFiles(root).Select(Function(f) Path.GetFileName(f)).ToArray())
    End Sub

    <Fact>
    Public Sub NewFolderIsMadeUnderTreeFolderAndSelected()
        Dim m As frmMain = Main()
        ' With the tree rooted at root and root selected, the new folder is made under root.
        m.GARDENORDirectoryTree1.RootItem = New ExpTreeLib.CShItem(root)
        m.GARDENORDirectoryTree1.SelectPath = root
        Answering(Sub()
                      ' Fills the dialog's first text box and presses its AcceptButton, as typing
                      ' a name and confirming would.
                      Dialog().Controls.OfType(Of TextBox).First().Text = "made"
                      Dialog().AcceptButton.PerformClick()
                  End Sub, Sub() Run(m, "CreateFolderClick"))
        Assert.True(Directory.Exists(Path.Combine(root, "made")))
        Assert.Equal(Path.Combine(root, "made"), m.GARDENORDirectoryTree1.SelectPath)

        ' A folder that cannot be made (a file has the name) is reported in a message box.
        m.GARDENORDirectoryTree1.SelectPath = root
        Dim reported As Boolean = False
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' The timer is never stopped, so it handles each form in turn.
                                   ' A form with a text box is the name dialog and gets a.nc; any
                                   ' other visible form that is not the main form is the error
                                   ' box, which is recorded and closed.
                                   Dim d As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Visible)
                                   If d.Controls.OfType(Of TextBox).Any() Then
                                       d.Controls.OfType(Of TextBox).First().Text = "a.nc"
                                       d.AcceptButton.PerformClick()
                                   ElseIf d IsNot m Then
                                       reported = True
                                       d.Close()
                                   End If
                               End Sub
            t.Start()
            Run(m, "CreateFolderClick")
        End Using
        Assert.True(reported)
    End Sub

    <Fact>
    Public Sub ShowAllGridAndAddressBoxAreSavedAndShown()
        Dim m As frmMain = Main()
        m.EditorPanel.SetProgramExtension("nc")
        m.WordWrapCheckBox.Checked = False
        Run(m, "ToggleShowAllFiles")
        Assert.Equal({"a.nc"}, Listed(m.EditorPanel))
        ' The value is read back with True as the default, so False can only come from a saved
        ' value.
        Assert.False(New cSettings(TestEnv.SettingsFile()).ReadBool("-584140454", "-584170419", True))
        ' The grid state before the toggle is read from SaveAsMenuItem.Checked; after ToggleGrid
        ' the list's GridLines must be its opposite.
        Dim grid As Boolean = m.SaveAsMenuItem.Checked
        Run(m, "ToggleGrid")
        Assert.Equal(Not grid, m.EditorPanel.ListView1.GridLines)

        ' A backslash form of the folder; the final assertion shows the path is given back in the
        ' platform's form.
        m.FilterTextBox.Text = other.Replace("/", "\")
        File.WriteAllText(Path.Combine(other, "o.nc"), "%")
        ' o.nc is written after the address is typed. A non-Enter key keeps root's listing, and
        ' Enter lists the typed folder.
        Run(m, "FilterKeyUp", New KeyEventArgs(Keys.O))
        Assert.Equal({"a.nc"}, Listed(m.EditorPanel))
        Run(m, "FilterKeyUp", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"o.nc"}, Listed(m.EditorPanel))
        Assert.Equal(other, m.EditorPanel.GetCurrentPath())
    End Sub

    <Fact>
    Public Sub CommandsFollowSelection()
        Dim m As frmMain = Main()
        ' Each call passes fresh CancelEventArgs, so the menu item states are recomputed from the
        ' current selection.
        Dim opening = Sub() Run(m, "ContextMenuOpening", New ComponentModel.CancelEventArgs())
        opening()
        Assert.False(m.FindMenuItem.Enabled)
        m.EditorPanel.SelectFile("a.nc")
        opening()
        Assert.True(m.FindMenuItem.Enabled)
        Assert.True(m.btnRemoveFiles.Enabled)
        ' RefreshFiles(False) reloads and drops the selection. RefreshCommandStates then turns the
        ' remove button off.
        m.EditorPanel.RefreshFiles(False)
        GetType(frmMain).GetMethod("RefreshCommandStates", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, Nothing)
        Assert.False(m.btnRemoveFiles.Enabled)
    End Sub

    ''' <summary>A browser (its window made, as Mono's list sorts and selects only then) on a folder of the given files, smaller and a day newer in that order.</summary>
    Private Function Browser(ByVal ParamArray names As String()) As FileBrowser
        ' Files in name order get falling sizes and rising dates; for three names the sizes are 3,
        ' 2 and 1 bytes, and each file is one day newer than the last.
        Dim b As New FileBrowser()
        For i As Integer = 0 To names.Length - 1
            File.WriteAllText(Path.Combine(other, names(i)), New String("x"c, names.Length - i))
            File.SetLastWriteTime(Path.Combine(other, names(i)), #1/1/2020#.AddDays(i))
        Next
        ' CreateControl makes the window handle without showing the control.
        b.CreateControl()
        b.SetRoot(other.Replace("/", "\") & "\")
        Return b
    End Function

    Private Shared Sub ClickColumn(ByVal b As FileBrowser, ByVal column As Integer)
        ' Raises the header click through ListView's protected OnColumnClick.
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b.ListView1, {New ColumnClickEventArgs(column)})
    End Sub

    <Fact>
    Public Sub ListsMachineExtensionsInAnyWritingOrEveryFileWhenShowAllIsOn()
        Dim b As FileBrowser = Browser("P1.NC", "p2.nc", "x.eia", "n.txt", "p.ncx", "readme")
        b.SetProgramExtension(".nc")
        ' The extensions are given with a dot, bare, and as a wildcard pattern after "; ". P1.NC
        ' matches despite its case, and n.txt matches *.t?t. p.ncx and readme are left out, so
        ' only whole extensions match.
        b.SetOtherExtensions("eia; *.t?t")
        b.SetShowAllFiles(False)
        ' Sorted case-insensitively here, because only membership is being checked.
        Assert.Equal({"n.txt", "P1.NC", "p2.nc", "x.eia"}, Listed(b).OrderBy(Function(n) n.ToLower()).ToArray())
        b.SetShowAllFiles(True)
        Assert.Equal(6, Listed(b).Length)
        Assert.Equal(other, b.GetCurrentPath())
        ' Size 6 marks the first item as P1.NC, the only six-byte file.
        Assert.Equal({"6", "NC", "Text"}, {b.ListView1.Items(0).SubItems(1).Text, b.ListView1.Items(0).SubItems(2).Text, b.ListView1.Items(0).SubItems(3).Text})
    End Sub

    <Fact>
    Public Sub NumberNamesSortInNumberOrderUnlessMachineSaysOtherwise()
        Dim b As FileBrowser = Browser("100.nc", "abc.nc", "9.nc", "10.nc")
        ' By default number names sort by value, 9 < 10 < 100, with letters after them. Clicking
        ' the name column reverses that order.
        Assert.Equal({"9.nc", "10.nc", "100.nc", "abc.nc"}, Listed(b))
        ClickColumn(b, 0)
        Assert.Equal({"abc.nc", "100.nc", "10.nc", "9.nc"}, Listed(b))

        Dim m As frmMain = Main()
        ' The machine file sets one entry to 0. Once it is the current machine, names sort
        ' character by character, so "100" comes before "9".
        File.WriteAllText(Path.Combine(root, "m.ini"), "[-584140454]" & vbLf & "-584158004=0" & vbLf)
        m.CurrentMachine = New cSettings(Path.Combine(root, "m.ini"))
        m.EditorPanel.SetRoot(other)
        Assert.Equal({"10.nc", "100.nc", "9.nc", "abc.nc"}, Listed(m.EditorPanel))
    End Sub

    <Fact>
    Public Sub SizeAndDateColumnsSortByValueBothWays()
        ' c.nc is written first, so it is the largest (11 bytes) and oldest file, and k.nc is the
        ' smallest and newest. Name order therefore differs from both size order and date order.
        Dim b As FileBrowser = Browser("c.nc", "a.nc", "b.nc", "d.nc", "e.nc", "f.nc", "g.nc", "h.nc", "i.nc", "j.nc", "k.nc")
        ' The first click on the date column sorts oldest first, and a second click reverses it.
        ClickColumn(b, 4)
        Assert.Equal("c.nc", Listed(b)(0))
        Assert.Equal("k.nc", Listed(b)(10))
        ClickColumn(b, 4)
        Assert.Equal("k.nc", Listed(b)(0))
        ' A click on the size column sorts smallest first, so k.nc and j.nc lead and c.nc ends the
        ' list.
        ClickColumn(b, 1)
        Assert.Equal({"k.nc", "j.nc"}, Listed(b).Take(2).ToArray())
        Assert.Equal("c.nc", Listed(b)(10))
    End Sub

    <Fact>
    Public Sub SelectionSurvivesRefreshListButNotReload()
        Dim b As FileBrowser = Browser("a.nc", "b.nc")
        ' The lookup matches despite the backslash separator and the different case, and it
        ' returns the real path.
        b.SelectFile(other & "\B.NC")
        Assert.Equal(Path.Combine(other, "b.nc"), b.SelectedFile())
        File.WriteAllText(Path.Combine(other, "n.nc"), "")
        ' n.nc was written after the listing, so selecting it finds no item. RefreshList then
        ' rescans and selects it.
        b.SelectFile("n.nc")
        Assert.Null(b.SelectedItem())
        b.RefreshList()
        Assert.Equal({Path.Combine(other, "n.nc")}, b.SelectedFiles())
        ' A reload clears the selection, so FileType reports "None".
        b.RefreshFiles(False)
        Assert.Equal(0, b.SelectedCount())
        Assert.Equal("", b.SelectedFile())
        Assert.Equal("None", b.FileType())
    End Sub
End Class
