' Handles file work for the main form: creating folders, dropping files on the directory tree or
' the file list, copying, cutting and pasting files through the clipboard, deleting, and running
' an external editor or importing a file and converting the result with ConnectionProfile. The
' drop handlers and the context menu's item handlers share the _dropAction field. A drop sets it
' to Pending, shows EditorContextMenu, and pumps messages until SetCopyMode, SetMoveMode,
' SetCancelMode or MenuClosing changes it. The copy and cut handlers store the selected names with
' a four-byte "Preferred DropEffect" stream, and the paste handlers read its first byte back to
' choose between copying and moving. After moving files the handlers refresh EditorPanel, and some
' reselect a file or a tree node.
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics
Imports System.Collections.Specialized


Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Shared by the drop handlers, the paste handlers and the menu item handlers. Pending means
    ''' the menu is still open and a drop is waiting for a choice.
    ''' </summary>
    Private _dropAction As DropAction
    Private Sub CreateFolderClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' InputBox returns an empty string when the user cancels or leaves the box blank, and in
        ' that case nothing is created.
        Dim folderName As String = InputBox(Language.GetText(2040, "Enter the name of the new folder"), Language.GetText(2041, "New folder"))
        If folderName <> String.Empty Then
            Dim dirpath As String = GARDENORDirectoryTree1.SelectPath

            Try
                ' The name is appended to the selected tree path after a backslash. Failures such
                ' as invalid characters or denied access are shown in a message box, and the tree
                ' is then neither refreshed nor reselected.
                Directory.CreateDirectory(dirpath & "\" & folderName)
                ' The tree is refreshed before selecting, so the new folder's node exists when
                ' SelectPath is set.
                GARDENORDirectoryTree1.RefreshTree()
                GARDENORDirectoryTree1.SelectPath = dirpath & "\" & folderName
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
    Private Sub OnSpareClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ClearHintFlag(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A missing key reads as True, so this writes False the first time and leaves the setting
        ' alone after that.
        If Settings.ReadBool(SEC_SETTINGS, KEY_SHOW_DIRS, True) = True Then
            Settings.WriteBool(SEC_SETTINGS, KEY_SHOW_DIRS, False)

        End If
    End Sub
    Private Sub ToggleShowAllFiles(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stores the checkbox state under KEY_SHOW_ALL_FILES and applies it to EditorPanel at
        ' once.
        Settings.WriteBool(SEC_SETTINGS, KEY_SHOW_ALL_FILES, WordWrapCheckBox.Checked)
        EditorPanel.SetShowAllFiles(WordWrapCheckBox.Checked)
    End Sub

    ''' <summary>
    ''' Handles files dropped on the tree. It selects the node under the cursor, asks for copy, move
    ''' or cancel through EditorContextMenu, runs that operation into the node's folder, then
    ''' restores or changes the selection. A drop that lands on no node does nothing.
    ''' </summary>
    Private Sub TreeDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim ClientPoint As Point
        Dim ScreenPoint As Point
        Dim TargetNode As TreeNode
        Dim LastSelectedNode As TreeNode
        Dim firstFile As String
        ScreenPoint = New Point(e.X, e.Y)
        ' e.X and e.Y are screen coordinates, while GetNodeAt needs coordinates relative to the
        ' tree.
        ClientPoint = GARDENORDirectoryTree1.PointToClient(ScreenPoint)

        TargetNode = GARDENORDirectoryTree1.GetNodeAt(ClientPoint.X, ClientPoint.Y)
        LastSelectedNode = GARDENORDirectoryTree1.SelectedNode
        firstFile = String.Empty

        Dim s As Integer
        If (TargetNode IsNot Nothing) Then
            ' Selecting the target shows where the files will go. Like every selection change in
            ' this method except the last one in the Copy branch, it is wrapped in EnableEventPost
            ' False and True.
            GARDENORDirectoryTree1.EnableEventPost = False
            GARDENORDirectoryTree1.SelectedNode = TargetNode
            GARDENORDirectoryTree1.EnableEventPost = True
            _dropAction = DropAction.Pending
            EditorContextMenu.Show(ScreenPoint)
            ' Spins the message loop so the menu can be clicked. The loop ends only when a menu
            ' handler sets _dropAction to Copy, Move or Cancel, and MenuClosing turns a value
            ' still left at Pending into Cancel.
            While _dropAction = DropAction.Pending
                Application.DoEvents()
            End While
            ' On cancel the tree goes back to the node that was selected before the drop, so the
            ' drop leaves no visible change.
            If _dropAction = DropAction.Cancel Or _dropAction = DropAction.Pending Then
                GARDENORDirectoryTree1.EnableEventPost = False
                GARDENORDirectoryTree1.SelectedNode = LastSelectedNode
                GARDENORDirectoryTree1.EnableEventPost = True
                Exit Sub
            End If
            If (e.Data.GetDataPresent(DataFormats.FileDrop) = True) Then
                Dim TargetDir As String
                ' The target folder is the node's path plus a backslash, and each file keeps its
                ' own name: dropping C:\a\x.txt on the node for D:\b gives D:\b\x.txt.
                TargetDir = GARDENORDirectoryTree1.NodeToPath(TargetNode) & "\"
                If TargetDir <> String.Empty Then
                    Dim names() As String = e.Data.GetData(DataFormats.FileDrop)
                    ' firstFile holds the first dropped name; it is used afterwards to select that
                    ' file in the list.
                    firstFile = names(0)

                    For s = 0 To names.Length - 1
                        Select Case _dropAction
                            Case DropAction.Copy
                                ' With AllDialogs the file system shows its progress and overwrite
                                ' dialogs. With DoNothing, a user cancel in those dialogs skips
                                ' the file instead of throwing.
                                My.Computer.FileSystem.CopyFile(names(s), TargetDir & Path.GetFileName(names(s)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                            Case DropAction.Move
                                My.Computer.FileSystem.MoveFile(names(s), TargetDir & Path.GetFileName(names(s)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                        End Select

                    Next
                End If
                ' After a copy, the old node is reselected with events off and then the target is
                ' selected with events on, so the file list shows the target folder and the first
                ' dropped file is selected there. After a move, the list is refreshed and the tree
                ' returns to the old node.
                Select Case _dropAction
                    Case DropAction.Copy
                        GARDENORDirectoryTree1.EnableEventPost = False
                        GARDENORDirectoryTree1.SelectedNode = LastSelectedNode
                        GARDENORDirectoryTree1.EnableEventPost = True
                        GARDENORDirectoryTree1.SelectedNode = TargetNode
                        EditorPanel.SelectFile(Path.GetFileName(firstFile))
                    Case Else
                        EditorPanel.RefreshFiles(False)

                        GARDENORDirectoryTree1.EnableEventPost = False

                        GARDENORDirectoryTree1.SelectedNode = LastSelectedNode
                        GARDENORDirectoryTree1.EnableEventPost = True
                End Select

            End If
        End If
    End Sub
    Private Sub TreeDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If (e.Data.GetDataPresent(DataFormats.FileDrop) = True) Then
            ' Only file lists are accepted. For other data the effect keeps its default, so no
            ' drop is offered.
            e.Effect = DragDropEffects.All
        End If
    End Sub
    Private Sub SetCopyMode(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each of these three menu handlers ends the wait loop in the drop handlers by replacing
        ' Pending.
        _dropAction = DropAction.Copy
    End Sub
    Private Sub SetMoveMode(ByVal sender As Object, ByVal e As System.EventArgs)
        _dropAction = DropAction.Move
    End Sub
    Private Sub SetCancelMode(ByVal sender As Object, ByVal e As System.EventArgs)
        _dropAction = DropAction.Cancel
    End Sub
    Private Sub MenuClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs)
        ' Closing the menu without picking an item counts as cancel. If an item was picked,
        ' _dropAction is no longer Pending and is kept.
        If _dropAction = DropAction.Pending Then
            _dropAction = DropAction.Cancel
        End If
    End Sub
    ''' <summary>
    ''' Enables ReplaceMenuItem only when the clipboard holds a file list. The selection-dependent
    ''' items and buttons are enabled only while EditorPanel has a selected item.
    ''' </summary>
    Private Sub ContextMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If My.Computer.Clipboard.ContainsFileDropList() Then
            ReplaceMenuItem.Enabled = True
        Else
            ReplaceMenuItem.Enabled = False
        End If
        If (EditorPanel.GetSelectedItem() IsNot Nothing) Then
            FindMenuItem.Enabled = True
            SelectAllMenuItem.Enabled = True
            BoldButton.Enabled = True
            FindButton.Enabled = True
            ExportButton.Enabled = True

            NewButton.Enabled = True
            OpenButton.Enabled = True
            ThirdButton.Enabled = True
        Else
            FindMenuItem.Enabled = False
            SelectAllMenuItem.Enabled = False
            BoldButton.Enabled = False
            FindButton.Enabled = False
            ExportButton.Enabled = False

            NewButton.Enabled = False
            OpenButton.Enabled = False
            ThirdButton.Enabled = False
        End If
    End Sub
    Private Sub ListDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If (e.Data.GetDataPresent(DataFormats.FileDrop) = True) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub
    ''' <summary>
    ''' Works like TreeDragDrop, but the target is EditorPanel's current folder and no tree
    ''' selection changes. It runs only when the sender is not the form itself.
    ''' </summary>
    Private Sub ListDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim ScreenPoint As Point

        ScreenPoint = New Point(e.X, e.Y)
        If sender IsNot Me Then
            _dropAction = DropAction.Pending
            EditorContextMenu.Show(ScreenPoint)
            Dim s As Integer
            While _dropAction = DropAction.Pending
                Application.DoEvents()
            End While
            If _dropAction = DropAction.Cancel Or _dropAction = DropAction.Pending Then
                Exit Sub
            End If
            If (e.Data.GetDataPresent(DataFormats.FileDrop) = True) Then
                Dim TargetDir As String
                ' Files land in the folder shown in EditorPanel and keep their own names.
                TargetDir = EditorPanel.GetCurrentPath() & "\"
                If TargetDir <> String.Empty Then
                    Dim names() As String = e.Data.GetData(DataFormats.FileDrop)
                    For s = 0 To names.Length - 1
                        Select Case _dropAction
                            Case DropAction.Copy
                                My.Computer.FileSystem.CopyFile(names(s), TargetDir & Path.GetFileName(names(s)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                            Case DropAction.Move
                                My.Computer.FileSystem.MoveFile(names(s), TargetDir & Path.GetFileName(names(s)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                        End Select

                    Next
                End If
                ' Both copy and move end with a plain refresh of the list, and no file is selected
                ' afterwards.
                Select Case _dropAction
                    Case DropAction.Copy
                        EditorPanel.RefreshFiles(False)
                    Case DropAction.Move
                        EditorPanel.RefreshFiles(False)
                End Select

            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts the selected file names on the clipboard in three forms: a file drop list, a String
    ''' array under FileDrop, and a "Preferred DropEffect" stream whose first byte the paste
    ''' handlers map to copy.
    ''' </summary>
    Private Sub CopyFilesToClipboard(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim data As DataObject = New DataObject()
        Dim stream As MemoryStream
        Dim fileList As StringCollection
        ' Four bytes are written, but only the first is read back by PasteFiles and
        ' PasteFilesIntoFolder.
        Dim dropEffect As Byte() = {5, 0, 0, 0}
        stream = New MemoryStream()
        stream.Write(dropEffect, 0, dropEffect.Length)
        ' Rewound, as Mono hands the paste handlers this same stream.
        stream.Position = 0
        fileList = New StringCollection()
        fileList.AddRange(EditorPanel.GetSelectedFilenames())
        data.SetFileDropList(fileList)
        ' Mono keeps the file drop as the StringCollection; the paste handlers read a String().
        data.SetData(DataFormats.FileDrop, EditorPanel.GetSelectedFilenames())
        data.SetData("Preferred DropEffect", stream)
        My.Computer.Clipboard.SetDataObject(data)
    End Sub
    ''' <summary>
    ''' Matches CopyFilesToClipboard except for the first drop-effect byte, which the paste handlers
    ''' map to a move.
    ''' </summary>
    Private Sub CutFilesToClipboard(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim data As DataObject = New DataObject()
        Dim stream As MemoryStream
        Dim fileList As StringCollection
        Dim dropEffect As Byte() = {2, 0, 0, 0}
        stream = New MemoryStream()
        stream.Write(dropEffect, 0, dropEffect.Length)
        ' Rewound, as Mono hands the paste handlers this same stream.
        stream.Position = 0
        fileList = New StringCollection()
        fileList.AddRange(EditorPanel.GetSelectedFilenames())
        data.SetFileDropList(fileList)
        ' Mono keeps the file drop as the StringCollection; the paste handlers read a String().
        data.SetData(DataFormats.FileDrop, EditorPanel.GetSelectedFilenames())
        data.SetData("Preferred DropEffect", stream)
        My.Computer.Clipboard.SetDataObject(data)

    End Sub
    ''' <summary>
    ''' Pastes clipboard files into EditorPanel's current folder, copying or moving them as the
    ''' stored drop effect says, then refreshes the list and, after a copy, selects a file.
    ''' </summary>
    Private Sub PasteFiles(ByVal sender As Object, ByVal e As System.EventArgs)
        If My.Computer.Clipboard.ContainsFileDropList() Then
            Dim data As IDataObject = My.Computer.Clipboard.GetDataObject()
            Dim lastFile As String = String.Empty
            If (data.GetDataPresent(DataFormats.FileDrop) = True) Then
                Dim dir As String = EditorPanel.GetCurrentPath() & "\"
                _dropAction = DropAction.Copy
                Dim dropEffect As Byte() = {5, 0, 0, 0}
                ' Only the first of the four bytes is read; any value other than the two written
                ' by the copy and cut handlers ends the paste. A file list without a drop effect is
                ' copied.
                Dim dropEffectStream As MemoryStream = DirectCast(My.Computer.Clipboard.GetData("Preferred DropEffect"), MemoryStream)
                If dropEffectStream IsNot Nothing Then dropEffectStream.Read(dropEffect, 0, dropEffect.Length)
                Select Case dropEffect(0)
                    Case 2
                        _dropAction = DropAction.Move
                    Case 5
                        _dropAction = DropAction.Copy
                    Case 4
                        Return
                    Case 3
                        Return
                    Case Else
                        Return
                End Select
                ' An exception from any file stops the remaining files and is shown in a message
                ' box. The list is still refreshed afterwards.
                Try

                    If dir <> String.Empty Then
                        Dim Files() As String = data.GetData(DataFormats.FileDrop)
                        For i As Integer = 0 To Files.Length - 1
                            lastFile = Files(i)
                            ' A file whose target path equals its source, compared
                            ' case-insensitively, is skipped. Pasting C:\work\a.nc into C:\Work\
                            ' compares c:\work\a.nc with c:\work\a.nc, so that file is left alone.
                            If Files(i).ToLower <> (dir & Path.GetFileName(Files(i))).ToLower Then
                                Select Case _dropAction
                                    Case DropAction.Copy
                                        My.Computer.FileSystem.CopyFile(Files(i), dir & Path.GetFileName(Files(i)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                                    Case DropAction.Move
                                        My.Computer.FileSystem.MoveFile(Files(i), dir & Path.GetFileName(Files(i)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                                End Select
                            End If
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                ' After a copy, lastFile is selected. It is the last name the loop reached, even
                ' if that file was skipped or the loop stopped on an error.
                Select Case _dropAction
                    Case DropAction.Copy
                        EditorPanel.RefreshFiles(False)
                        EditorPanel.SelectFile(Path.GetFileName(lastFile))
                    Case DropAction.Move
                        EditorPanel.RefreshFiles(False)
                End Select

            End If
        End If
    End Sub
    Private Sub PasteMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' GoToLineMenuItem is enabled only when the clipboard holds a file list.
        If My.Computer.Clipboard.ContainsFileDropList() Then
            GoToLineMenuItem.Enabled = True
        Else
            GoToLineMenuItem.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the clipboard the same way as PasteFiles, but every file is passed on without the
    ''' same-path check and no file is selected afterwards.
    ''' </summary>
    Private Sub PasteFilesIntoFolder(ByVal sender As Object, ByVal e As System.EventArgs)
        If My.Computer.Clipboard.ContainsFileDropList() Then
            Dim data As IDataObject = My.Computer.Clipboard.GetDataObject()
            If (data.GetDataPresent(DataFormats.FileDrop) = True) Then
                Dim dir As String = EditorPanel.GetCurrentPath() & "\"
                _dropAction = DropAction.Copy
                Dim dropEffect As Byte() = {5, 0, 0, 0}
                Dim dropEffectStream As MemoryStream = DirectCast(My.Computer.Clipboard.GetData("Preferred DropEffect"), MemoryStream)
                If dropEffectStream IsNot Nothing Then dropEffectStream.Read(dropEffect, 0, dropEffect.Length)
                Select Case dropEffect(0)
                    Case 2
                        _dropAction = DropAction.Move
                    Case 5
                        _dropAction = DropAction.Copy
                    Case 4
                        Return
                    Case 3
                        Return
                    Case Else
                        Return
                End Select
                If dir <> String.Empty Then
                    Dim Files() As String = data.GetData(DataFormats.FileDrop)
                    Dim i As Integer
                    For i = 0 To Files.Length - 1
                        Select Case _dropAction
                            Case DropAction.Copy
                                My.Computer.FileSystem.CopyFile(Files(i), dir & Path.GetFileName(Files(i)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                            Case DropAction.Move
                                My.Computer.FileSystem.MoveFile(Files(i), dir & Path.GetFileName(Files(i)), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                        End Select
                    Next

                End If
                Select Case _dropAction
                    Case DropAction.Copy
                        EditorPanel.RefreshFiles(False)
                    Case DropAction.Move
                        EditorPanel.RefreshFiles(False)
                End Select
            End If
        End If


    End Sub
    Private Sub DeleteFilesClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' EditorPanel deletes its own selected files.
        EditorPanel.DeleteSelectedFiles()
    End Sub

    ''' <summary>
    ''' Runs the editor executable found in the application's folder on a new temp file and waits
    ''' for it to close. If it exits with code 1, this asks for a target name and converts the temp
    ''' file with ConnectionProfile for the chosen machine. The temp file is deleted at the end in
    ''' every case.
    ''' </summary>
    Private Sub ExportMachineData(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editorPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        editorPath = editorPath & "\MazakEscape.exe"
        ' GetTempFileName creates an empty file and returns its path. That path is the editor's
        ' only argument, quoted with DblQuote so a path with spaces stays one argument.
        Dim outTmp As String = System.IO.Path.GetTempFileName
        Dim proc As System.Diagnostics.Process = Nothing
        Dim procInfo As ProcessStartInfo = New ProcessStartInfo
        procInfo.FileName = editorPath

        procInfo.Verb = "Open"
        procInfo.Arguments = DblQuote & outTmp & DblQuote
        procInfo.WindowStyle = ProcessWindowStyle.Normal
        ' Verb takes effect only when UseShellExecute is True.
        procInfo.UseShellExecute = True
        Dim machineDialog As New frmSelectMazak
        ' The machine is chosen before the editor starts; machineIndex is passed to the converter
        ' only if the user saves.
        Dim machineIndex As Integer = machineDialog.ChooseMachine()


        Try
            ' If starting the editor fails, proc stays Nothing, and nothing runs afterwards except
            ' deleting the temp file.
            proc = System.Diagnostics.Process.Start(procInfo)
        Catch e1 As Exception
            Windows.Forms.MessageBox.Show(Language.GetText(2009, "Enable to start Mazak Escape editor"), Language.GetText(2041, "Error opening in Mazak Escape Editor"), System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If proc IsNot Nothing Then
                ' WaitForExit blocks the UI thread until the editor closes, which makes ExitCode
                ' readable below.
                proc.WaitForExit()
            End If
        End Try
        If proc IsNot Nothing Then
            ' Only exit code 1 leads to the save dialog. Any other code goes straight to clean-up.
            If proc.ExitCode = 1 Then
                Dim dlg As New SaveFileDialog
                dlg.InitialDirectory = GARDENORDirectoryTree1.SelectPath
                dlg.FileName = "Program"
                ' The filter is DescString plus "|*" plus the machine's program extension from
                ' CurrentMachine, or ProgExt when that is unset. An extension stored as .nc gives
                ' the pattern *.nc.
                dlg.Filter = DescString & "|*" & CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt)
                dlg.DefaultExt = CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt)


                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim converter As New ConnectionProfile(SettingsPath)
                    ' The wait cursor stays on until StartConvertAsciiToEsp returns.
                    Me.Cursor = Cursors.WaitCursor
                    converter.setSourceFileName(outTmp)
                    converter.setDestFileName(dlg.FileName)
                    converter.setCurrentMachine(machineIndex)
                    converter.setExtension(CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt))
                    converter.StartConvertAsciiToEsp()
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If

        If proc IsNot Nothing Then
            proc.Dispose()
        End If
        Try
            ' Errors from deleting the temp file, such as a locked file, are swallowed.
            File.Delete(outTmp)
        Catch e1 As Exception


        End Try
    End Sub
    Private Sub OnUnusedClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Runs the same editor as ExportMachineData but with no machine choice and no conversion.
    ''' Whatever the exit code, the temp file is offered for saving and copied unchanged to the
    ''' chosen name.
    ''' </summary>
    Private Sub ExportToFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editorPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        editorPath = editorPath & "\MazakEscape.exe"
        Dim outTmp As String = System.IO.Path.GetTempFileName
        Dim proc As System.Diagnostics.Process = Nothing
        Dim procInfo As ProcessStartInfo = New ProcessStartInfo
        procInfo.FileName = editorPath

        procInfo.Verb = "Open"
        procInfo.Arguments = DblQuote & outTmp & DblQuote
        procInfo.WindowStyle = ProcessWindowStyle.Normal
        procInfo.UseShellExecute = True


        Try
            proc = System.Diagnostics.Process.Start(procInfo)
        Catch e1 As Exception
            Windows.Forms.MessageBox.Show(Language.GetText(2009, "Enable to start Mazak Escape editor"), Language.GetText(2041, "Error opening in Mazak Escape Editor"), System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If proc IsNot Nothing Then
                proc.WaitForExit()
            End If
        End Try
        If proc IsNot Nothing Then
            If proc.ExitCode = 1 Then
                Dim dlg As New SaveFileDialog
                dlg.FileName = "Program"
                dlg.Filter = "All Files (*.*)|*.*"
                ' DefaultExt "sio" is added when the typed name has no extension.
                dlg.DefaultExt = "sio"


                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    FileCopy(outTmp, dlg.FileName)
                End If
            Else
                Dim dlg As New SaveFileDialog
                dlg.FileName = "Program"
                dlg.Filter = "All Files (*.*)|*.*"
                dlg.DefaultExt = "sio"

                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    FileCopy(outTmp, dlg.FileName)
                End If

            End If
        End If

        If proc IsNot Nothing Then
            proc.Dispose()
        End If
        Try
            File.Delete(outTmp)
        Catch e1 As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Asks for a machine first, then a source file, then a target name, and converts the source
    ''' into the target with ConnectionProfile. The machine is asked for even if a later dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub ImportFromFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlgOpen As New OpenFileDialog
        Dim machineDialog As New frmSelectMazak
        Dim machineIndex As Integer = machineDialog.ChooseMachine()
        dlgOpen.FileName = String.Empty
        dlgOpen.Filter = "All Files (*.*)|*.*"
        dlgOpen.DefaultExt = "sio"
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim dlg As New SaveFileDialog
            dlg.InitialDirectory = GARDENORDirectoryTree1.SelectPath
            ' The suggested target is the source's base name in the tree's selected folder. The
            ' filter and DefaultExt supply the machine's extension.
            dlg.FileName = Path.GetFileNameWithoutExtension(dlgOpen.FileName)
            dlg.Filter = DescString & "|*" & CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt)
            dlg.DefaultExt = CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt)

            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim converter As New ConnectionProfile(SettingsPath)
                Me.Cursor = Cursors.WaitCursor
                converter.setSourceFileName(dlgOpen.FileName)
                converter.setDestFileName(dlg.FileName)
                converter.setCurrentMachine(machineIndex)
                converter.setExtension(CurrentMachine.ReadString(SEC_SETTINGS, PROGRAM_TYPE, ProgExt))
                converter.StartConvertAsciiToEsp()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    Private Sub OnIdleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub OnFilterKeyDownA(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub OnFilterKeyDownB(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub OnFilterKeyDownC(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub ShowHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New frmHelp
        frm.ShowDialog()
    End Sub

    Private Sub FilterKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Every key release passes the filter box text to EditorPanel, but the list is refreshed
        ' only when Enter is released.
        EditorPanel.SetSelectPath(FilterTextBox.Text)
        If e.KeyCode = Keys.Enter Then
            EditorPanel.RefreshFiles(False)

        End If
    End Sub
End Class
