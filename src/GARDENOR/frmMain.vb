' Lists machine setups, opens program folders or .amz archives in the editor panel, previews
' programs and sends or receives them for the selected machine. Machine setups are the .map files
' beside the executable, and an .amz archive is unpacked into a temporary folder that the editor
' then uses as its root. Send and receive use the transfer dialogs when the current machine has a
' Current/Machine value, and otherwise go through a serial transfer form built from the chosen
' .map file after the machine's language mode is checked. Temporary copies are deleted after use,
' and paths that could not be deleted, or that a cancelled send leaves behind, are collected in
' CleanupList. IsArchiveOpen, set on each load, disables configuration commands and blocks serial
' receive while an archive is shown.
Imports System.IO
Imports DevComponents.DotNetBar
Imports ExpTreeLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Partial Public Class frmMain
  Inherits DevComponents.DotNetBar.Office2007RibbonForm

  ''' <summary>
  ''' When True, a send transfers a fixed sample file under the editor root instead of the selected
  ''' program, and a receive fills and locks the file name and location fields of the save dialog.
  ''' </summary>
  Public Demo As Boolean

  ''' <summary>
  ''' Settings is read only for Current/Machine, with the CurrentMachine value as its default;
  ''' CurrentMachine supplies the language, the transfer options and the Current/Machine entry that
  ''' chooses between the dialog and serial paths.
  ''' </summary>
  Public Settings As cSettings
  Public CurrentMachine As cSettings

  ''' <summary>
  ''' Folder of the running executable; the .map machine files are listed from here, and the serial
  ''' transfer forms are given SettingsPath\&lt;combo text&gt;.map.
  ''' </summary>
  Public Shared Function SettingsPath() As String
    Return System.IO.Path.GetDirectoryName(Application.ExecutablePath)
  End Function

  Private WithEvents HelpButton As ButtonItem

  Private Language As New GARDENOR.cLanguage.CLanguage

  ''' <summary>
  ''' Temporary file paths that could not be deleted, or that a declined send left in place; entries
  ''' are only added here.
  ''' </summary>
  Public CleanupList As New ArrayList

  Private Declare Function CheckWebLicIsOk Lib "license.dll" (ByVal value As Integer) As Integer
  ''' <summary>
  ''' CheckLicIsOk feeds IsLicenseValid, where its result is combined with GetHash.
  ''' </summary>
  Private Declare Function CheckLicIsOk Lib "license.dll" (ByVal value As Integer) As Integer
  Private Declare Function GetUserName Lib "license.dll" (ByRef userName As String) As Integer
  Private Declare Function GetUserNameEx Lib "license.dll" (ByRef userName As String, ByVal length As Integer) As Integer
  Private Declare Function GetLicenseNumber Lib "license.dll" (ByRef licenseNumber As String, ByVal length As Integer) As Integer

  ''' <summary>
  ''' Returns False and leaves the selection untouched when no item matches, so callers can go on if
  ''' the name has gone.
  ''' </summary>
  Private Function SelectComboItem(ByRef cboControl As ComboBox, ByVal sItem As String) As Boolean
    For Each Item As String In cboControl.Items
      ' Only the item of that exact name is selected, so "Mill" never selects "Mill2".
      If Item = sItem Then
        cboControl.SelectedItem = Item
        Return True
      End If
    Next
    Return False
  End Function

  Private Sub RefreshMachineList()
    ' The text is read before Items.Clear, because clearing the list drops the selection.
    Dim selectedMachine As String = Me.cboCurrentMachine.Text
    Me.cboCurrentMachine.Items.Clear()
    Dim mapFile As String
    Try
      ' Machine settings are the .map files beside the executable; if listing fails, the combo
      ' stays empty.
      Dim mapFiles() As String = Directory.GetFiles(SettingsPath(), "*.map")
      ' Each file adds its name without extension, so Mill.map and Lathe.map appear as Mill and
      ' Lathe.
      For Each mapFile In mapFiles
        Me.cboCurrentMachine.Items.Add(System.IO.Path.GetFileNameWithoutExtension(mapFile))
      Next
    Catch ex As Exception
      MsgBox("Error:  There was an error loading the current files", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
    End Try
    ' An empty text means nothing was selected before, so no item is restored.
    If selectedMachine <> String.Empty Then
      SelectComboItem(Me.cboCurrentMachine, selectedMachine)
    End If
  End Sub

  ''' <summary>
  ''' Writes every file entry of the archive straight into outFolder, and the password is applied
  ''' only when one is given.
  ''' </summary>
  Public Sub ExtractZipFile(ByVal archiveFilenameIn As String, ByVal password As String, ByVal outFolder As String)
    Dim zf As ZipFile = Nothing
    Try
      Dim fs As FileStream = File.OpenRead(archiveFilenameIn)
      zf = New ZipFile(fs)
      If Not String.IsNullOrEmpty(password) Then
        zf.Password = password
      End If
      For Each zipEntry As ZipEntry In zf
        If Not zipEntry.IsFile Then
          Continue For           ' Ignore directories
        End If
        Dim entryFileName As String = zipEntry.Name
        ' A 4096-byte buffer is made per entry and reused by StreamUtils.Copy for that entry's
        ' data.
        Dim buffer As Byte() = New Byte(4095) {}
        Dim zipStream As Stream = zf.GetInputStream(zipEntry)
        ' Only the entry's file name is kept, so folder structure is flattened: a/x.nc and b/x.nc
        ' both go to outFolder\x.nc, and File.Create lets the later one overwrite the earlier.
        Dim fullZipToPath As String = Path.Combine(outFolder, Path.GetFileName(entryFileName))
        Using streamWriter As IO.FileStream = File.Create(fullZipToPath)
          StreamUtils.Copy(zipStream, streamWriter, buffer)
        End Using
      Next
    Finally
      If zf IsNot Nothing Then
        ' Making the ZipFile own the stream lets Close release the FileStream opened above as
        ' well.
        zf.IsStreamOwner = True
        zf.Close()             ' Ensure we release resources
      End If
    End Try
  End Sub


  ''' <summary>
  ''' Resets the editor and preview, and when the path is an existing .amz file unpacks it so the
  ''' editor can browse the extracted files.
  ''' </summary>
  Private Sub LoadLocation(ByVal selectedPath As String, ByVal item As CShItem)
    Dim defaultCursor As Cursor = Cursors.Default
    Cursor.Current = Cursors.WaitCursor
    EditorPanel.ClearItems()
    EditorPanel.Update()
    lvwPreviewPages.Items.Clear()
    lvwPreviewPages.Update()
    ' The extension is lowercased, so .AMZ archives are unpacked too; a missing file falls to the
    ' folder branch.
    If IO.Path.GetExtension(selectedPath.ToLower) = ".amz" And File.Exists(selectedPath) Then
      Dim sTemp As String = Path.GetTempPath() & "apctemp\"
      ' The temp folder is deleted and recreated on each archive load, so files from a previously
      ' opened archive never mix with the new one.
      If Directory.Exists(sTemp) Then Directory.Delete(sTemp, True)
      Directory.CreateDirectory(sTemp)
      ExtractZipFile(selectedPath, String.Empty, sTemp)
      ' From here on selectedPath is the extracted folder, not the archive, so the editor root
      ' points at the unpacked copies.
      selectedPath = sTemp
      cmdConfigure.Enabled = False
      AboutMenuItem.Enabled = False
      PrintPreviewContextMenu.Enabled = False
      IsArchiveOpen = True
    Else
      cmdConfigure.Enabled = True
      AboutMenuItem.Enabled = True
      PrintPreviewContextMenu.Enabled = True
      IsArchiveOpen = False
    End If

    If Not EditorPanel Is Nothing Then
      EditorPanel.SetRoot(selectedPath)
    End If

    ' The archive-dependent states set above are assigned again from IsArchiveOpen, and machine
    ' selection, help and setups are disabled on every load.
    cmdSelectMachine.Enabled = False
    cmdConfigure.Enabled = Not IsArchiveOpen
    HelpMenuItem.Enabled = False
    AboutMenuItem.Enabled = Not IsArchiveOpen
    cmdSetups.Enabled = False
    PrintPreviewContextMenu.Enabled = Not IsArchiveOpen

    lvwPreviewPages.Items.Clear()
    ' The cursor is set back to the default cursor, not to whichever cursor was active before the
    ' call.
    Cursor.Current = defaultCursor

    RefreshCommandStates()

  End Sub


  Private Sub HandlePathChanged(ByVal sMachine As String)
  End Sub

  ''' <summary>
  ''' Fills the preview list for a program when the view menu item is checked, working on a repaired
  ''' temporary copy so the selected file itself is only read.
  ''' </summary>
  Private Sub AnalyzeFile(ByVal fileName As String)
    Dim mode As LanguageSession.TransferMode = LanguageSession.TransferMode.None
    Dim itmTemp As ListViewItem
    Dim words As String()
    Dim blocks As String()
    Dim comments As String()
    Dim items As String()
    ' GetTempFileName creates the file on disk, so it is deleted below even when the preview is
    ' off.
    Dim tempFile As String = System.IO.Path.GetTempFileName()

    lvwPreviewPages.Items.Clear()

    If ViewMenuItem.Checked = True Then
      ' Each array starts with one element because index 0 may be written for BMP files before the
      ' list is filled; the loop below takes its count from items and indexes the other three arrays
      ' too, so they must be at least that long.
      ReDim items(0)
      ReDim words(0)
      ReDim blocks(0)
      ReDim comments(0)

      ' The repaired copy in tempFile is what mode detection and item reading use from here on.
      LanguageSession.FileRepair(fileName, tempFile)
      ' The language mode is chosen in order: the mode selected in the editor, then the mode
      ' detected from the copy, then the machine's Language setting, which defaults to "0".
      mode = LanguageSession.LookupLanguage(EditorPanel.SelectedMode)
      If mode = LanguageSession.TransferMode.None Then
        mode = LanguageSession.DetectMode(tempFile)
      End If
      If mode = LanguageSession.TransferMode.None Then
        mode = LanguageSession.LookupLanguage(CurrentMachine.ReadString("Machine", "Language", "0"))
      End If
      If Language IsNot Nothing Then
        ' The language file is loaded before ReadItems, so the reader uses the current language.
        FileTools.LoadLanguage(Language.GetLanguageFile())
      End If
      FileTools.ReadItems(tempFile, mode, items, words, blocks, comments)
      ' The extension is compared without case, so ".BMP" takes this path too.
      If IO.Path.GetExtension(fileName).ToLower = ".bmp" Then
        words(0) = LanguageSession.ReadBMPStr(tempFile)
      End If
      lvwPreviewPages.Items.Clear()
      ' One row per item, with the word, block and comment of the same index as its sub-items.
      For i As Integer = 0 To items.Length - 1
        itmTemp = lvwPreviewPages.Items.Add(items(i))
        itmTemp.SubItems.Add(words(i))
        itmTemp.SubItems.Add(blocks(i))
        itmTemp.SubItems.Add(comments(i))
      Next
    End If


    Try
      If File.Exists(tempFile) Then File.Delete(tempFile)
    Catch ex As Exception
      ' A file still in use cannot be deleted here, so its path is kept in CleanupList instead.
      CleanupList.Add(tempFile)
    End Try

    RefreshCommandStates()

  End Sub

  Private Sub OnSendClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim sSelectedMachine As String
    ' A non-empty Current/Machine value selects the transfer dialog; an empty one selects the
    ' serial path below.
    sSelectedMachine = CurrentMachine.ReadString("Current", "Machine", String.Empty)

    If sSelectedMachine <> String.Empty Then
      ' Settings falls back to the machine name just read when it has no Current/Machine value of
      ' its own.
      Dim transferForm As New TransferDialog(Settings.ReadString("Current", "Machine", sSelectedMachine), sSelectedMachine)
      transferForm.Outcome = TransferDialog.TransferResult.CreateMachine
      transferForm.lblTo.Text = Me.cboCurrentMachine.Text
      transferForm.TargetName = sSelectedMachine
      ' The program sent is the file currently open in the editor.
      transferForm.SetProgram(EditorPanel.CurrentPath)
      transferForm.ShowDialog()
    Else
      'Check Language file for existence
      Dim machineMode As LanguageSession.TransferMode
      machineMode = LanguageSession.LookupLanguage(CurrentMachine.ReadString("Machine", "Language", "0"))

      If machineMode = LanguageSession.TransferMode.None Then
        MsgBox(Language.GetText("frmMain", "NoLanguage"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        Exit Sub
      End If
      ' Files of the listed label formats are refused with a message; any other status goes on to
      ' the serial send.
      Select Case LanguageSession.FileCheck(EditorPanel.CurrentPath)
        Case LanguageSession.LicenseStatus.Avery, LanguageSession.LicenseStatus.Glabels, LanguageSession.LicenseStatus.lblTemplate, LanguageSession.LicenseStatus.Maco, LanguageSession.LicenseStatus.Posey, LanguageSession.LicenseStatus.Rill, LanguageSession.LicenseStatus.tlTemplate
          MsgBox(Language.GetText("frmMain", "ThisAddinOnlySupportsLabelsSoftware"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        Case Else
          If Demo = True Then MsgBox("Demo mode, the setup combo box will not be populated.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
          ' The serial form is built from the .map file named by the combo text, for example
          ' Mill.map beside the executable.
          Dim transferForm As New SerialTransferForm(SettingsPath() & "\" & cboCurrentMachine.Text & ".map")
          If transferForm.DialogResult = DialogResult.Abort Then
            Exit Sub
          End If
          Dim tempfile As String = System.IO.Path.GetTempFileName
          Dim sFile As String = EditorPanel.CurrentPath
          If Demo = True Then
            sFile = EditorPanel.RootPath & "\avery\env9493.bmp"
          End If
          ' The repaired temporary copy is what is checked and sent, while sFile is handed to
          ' PrepareSend as well.
          LanguageSession.FileRepair(sFile, tempfile)

          ' When the copy is not in the machine's mode, the user must confirm; answering No leaves
          ' the copy listed in CleanupList and stops the send.
          If Not FileTools.IsMode(tempfile, machineMode) Then
            If MsgBox(Language.GetText("cSystem", "UpgradeStatement"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.No Then
              CleanupList.Add(tempfile)
              transferForm.Dispose()
              Exit Sub
            End If
          End If

          ' The dialog opens only when PrepareSend succeeds; either way the temporary copy is then
          ' deleted.
          If transferForm.PrepareSend(tempfile, sFile) Then
            transferForm.ShowDialog()
          End If

          Try
            If File.Exists(tempfile) Then File.Delete(tempfile)
          Catch ex As Exception
            CleanupList.Add(tempfile)
          End Try
          transferForm.Dispose()
      End Select
    End If

  End Sub

  Private Sub OnReceiveClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim sSelectedMachine As String
    sSelectedMachine = CurrentMachine.ReadString("Current", "Machine", String.Empty)

    If sSelectedMachine <> String.Empty Then
      Dim transferForm As New TransferHistoryForm(Settings.ReadString("Current", "Machine", sSelectedMachine), sSelectedMachine)
      ' On OK the folder tree and editor move to the received file's folder, and the editor
      ' selects the file by name.
      If transferForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Dim sFoldername As String = System.IO.Path.GetDirectoryName(transferForm.FileName)
        If sFoldername <> String.Empty Then Me.GARDENORDirectoryTree1.SelectPath = sFoldername
        If sFoldername <> String.Empty Then EditorPanel.SetRoot(sFoldername)
        EditorPanel.Filename = IO.Path.GetFileName(transferForm.FileName)
      End If
      transferForm.Dispose()
    Else
      ' Serial receive is refused while an archive is open, since the editor then shows extracted
      ' temporary copies.
      If IsArchiveOpen = True Then
        MsgBox(Language.GetText("frmMain", "ConsumableModeDeletion"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        Exit Sub
      End If
      'Check Language file for existence
      Dim machineMode As LanguageSession.TransferMode
      machineMode = LanguageSession.LookupLanguage(CurrentMachine.ReadString("Machine", "Language", "0"))
      ' The machine needs both a known language mode and a non-empty value under the second key
      ' read here, or the receive stops with the same message.
      If machineMode = LanguageSession.TransferMode.None Or CurrentMachine.ReadString("Machine", StringTable.mv(-584140522), String.Empty) = String.Empty Then
        MsgBox(Language.GetText("frmMain", "NoLanguage"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        Exit Sub
      End If
      Dim transferForm As New SerialTransferForm(SettingsPath() & "\" & cboCurrentMachine.Text & ".map")
      If Demo = True Then MsgBox(StringTable.mv(-584164879), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

      Dim tempfile As String = System.IO.Path.GetTempFileName
      Dim info As frmInfo
      Dim receivedName As String
      Dim receivedMode As LanguageSession.TransferMode

      ' AndAlso means the transfer dialog is shown only when Receive returns True; nothing is
      ' saved otherwise.
      If transferForm.Receive(tempfile, Language.GetText(StringTable.mv(-584165277), StringTable.mv(-584165359))) AndAlso transferForm.ShowDialog() = DialogResult.OK Then
        receivedName = transferForm.ReceivedFileName
        receivedMode = LanguageSession.DetectMode(tempfile)
        ' A mode mismatch only warns with both mode names; the received file is still offered for
        ' saving.
        If machineMode <> receivedMode Then
          MsgBox(Language.GetText(StringTable.mv(-584165370), StringTable.mv(-584165332) & LanguageSession.GetName(machineMode) & StringTable.mv(-584165142) & LanguageSession.GetName(receivedMode) & StringTable.mv(-584165150)), MsgBoxStyle.Exclamation, StringTable.mv(-584165207))
        End If
        ' When the machine setting read here is on, a numeric name is reparsed, so "007" becomes
        ' "7".
        If CurrentMachine.Setting(StringTable.mv(-584164513), True) AndAlso IsNumeric(receivedName) Then
          receivedName = CStr(CLng(receivedName))
        End If
        ' An empty received name is replaced by a default name built from the machine name and a
        ' fixed date value.
        If receivedName = String.Empty Then
          receivedName = LanguageSession.DefaultFileName(cboCurrentMachine.Text, #1/1/1974#)
        End If

        info = New frmInfo()
        info.BrowseButton.Enabled = True
        info.TempFileName = tempfile
        If Demo = True Then
          info.FileNameBox.Text = StringTable.mv(-584164544)
          info.LocationBox.Text = StringTable.mv(-584164485)
          info.FileNameBox.Enabled = False
          info.LocationBox.Enabled = False
        Else
          info.FileNameBox.Text = receivedName
          info.LocationBox.Text = Me.GARDENORDirectoryTree1.SelectPath
        End If
        ' Size and last write time describe the received temporary file, not any existing file at
        ' the target.
        info.SizeBox.Text = FileLen(tempfile).ToString()
        info.LastModifiedBox.Text = File.GetLastWriteTime(tempfile).ToString()
        With info
          .Text = .Text & Language.GetText(StringTable.mv(-584165277), StringTable.mv(-584165359))
          info.UpdateInfo()
          If info.ShowDialog() = DialogResult.OK Then
            Try
              ' With this setting on, the target must pass CanWrite with 5 before it is replaced
              ' by moving the temporary file, which leaves nothing for the cleanup below;
              ' otherwise a copy is made and the temporary file is deleted afterwards.
              If CurrentMachine.Setting(StringTable.mv(-584164501), True) Then
                If LanguageSession.CanWrite(info.Filename, 5) Then
                  System.IO.File.Delete(info.Filename)
                  System.IO.File.Move(tempfile, info.Filename)
                  LanguageSession.FileComment(info.Filename, info.FileCommentBox.Text)
                Else
                  MsgBox(Language.GetText("cExtensions", "MessageCannotSaveCollection"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                End If
              Else
                System.IO.File.Delete(info.Filename)
                System.IO.File.Copy(tempfile, info.Filename, True)
                LanguageSession.FileComment(info.Filename, info.FileCommentBox.Text)
              End If
            Catch ex As Exception
              ' Any save error is shown as a message, and the editor is still refreshed
              ' afterwards.
              MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End Try
            EditorPanel.Focus()
            ' The saved file is selected only when it was saved into the editor's current root,
            ' compared without case.
            If EditorPanel.RootPath.ToLower = System.IO.Path.GetDirectoryName(info.Filename).ToLower Then
              EditorPanel.SelectFile(info.Filename)
            End If
            EditorPanel.RefreshList()
            EditorPanel.Filename = System.IO.Path.GetFileName(info.Filename)
          End If
        End With
      End If

      ' After a move the temporary file no longer exists, so File.Exists skips the delete.
      Try
        If File.Exists(tempfile) Then File.Delete(tempfile)
      Catch ex As Exception
        CleanupList.Add(tempfile)
      End Try
      transferForm.Dispose()
    End If

  End Sub

  Private Sub MainFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

    Select Case e.KeyCode
      Case Keys.F4 ' F4 key
        ' F4 moves focus to the machine combo and toggles its list only when the combo is not
        ' focused already.
        If cboCurrentMachine.Focused = False Then
          cboCurrentMachine.Focus()
          cboCurrentMachine.DroppedDown = Not cboCurrentMachine.DroppedDown
        End If
      Case Keys.F5
        EditorPanel.Reload(False)
    End Select

    If e.KeyCode = Keys.F5 Then
      EditorPanel.Reload(False)
    End If

    If e.KeyCode = Keys.Alt Then
      MainMenuStrip.Visible = Not MainMenuStrip.Visible
    End If
    If e.KeyCode = Keys.F12 Then
    End If

  End Sub

  Private Sub OnSettingsClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim aSettings As New frmSettings
    aSettings.SelectedMachine = cboCurrentMachine.Text
    aSettings.ShowDialog()
    ' Rebuilds the combo from the .map files present after the dialog, keeping the current machine
    ' selected when it still exists.
    RefreshMachineList()
  End Sub

  ''' <summary>
  ''' Bitwise exclusive or of the two values, for example 6 Xor 3 gives 5.
  ''' </summary>
  Private Function XorValues(ByVal val As Integer, ByVal key As Integer) As Integer
    Dim res As Integer
    res = val Xor key
    Return res
  End Function

  ''' <summary>
  ''' The license is valid only when CheckLicIsOk's result, exclusive-or'd with GetHash's value,
  ''' equals the fixed constant below; any other result returns False.
  ''' </summary>
  Private Function IsLicenseValid(ByVal licenseKey As Integer) As Boolean
    Dim result As Boolean
    Dim hash As Integer = GetHash()
    Dim combined As Integer
    Dim checkValue As Integer = CheckLicIsOk(licenseKey)
    combined = XorValues(checkValue, hash)
    If combined = -2043475937 Then
      result = True
    Else
      result = False
    End If
    Return result
  End Function

  Private Declare Function SendMessageA Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

  Friend WithEvents FilterTextBox As TextBoxItem

  ''' <summary>
  ''' Set by LoadLocation; True while the editor root is the folder extracted from an .amz archive.
  ''' </summary>
  Private IsArchiveOpen As Boolean

  ''' <summary>
  ''' Shared instance for loading the language file, reading preview items and checking a file's
  ''' mode.
  ''' </summary>
  Private FileTools As New LanguageSession

  Private Declare Function GetHash Lib "License.dll" () As Integer

  Private Enum DropAction
    Pending
    Copy
    Move
    Cancel
  End Enum

  ' Section and keys of the list options, the machine's program extension key with its default,
  ' and the filter text of the program save dialogs. "Show all files" is kept under the section and
  ' key that LoadMainForm restores it from.
  Private Shared ReadOnly SEC_SETTINGS As String = StringTable.GetString(-584140454)
  Private Const KEY_SHOW_DIRS As String = "ShowDirs"
  Private Shared ReadOnly KEY_SHOW_ALL_FILES As String = StringTable.GetString(-584170419)
  Private Const PROGRAM_TYPE As String = "ProgramType"
  Private Const ProgExt As String = ".sio"
  Private Const DescString As String = "Program files"
  Private Const DblQuote As String = """"

End Class
