' Startup, option toggles and file commands for the main ribbon window. LoadMainForm checks the
' license, opens the ini settings, applies an optional translation, restores the saved toggles and
' window geometry, and handles a file passed on the command line. ApplyMachineSettings then loads
' the chosen machine's own settings file into CurrentMachine, which OpenViewer reads later.
' Command handlers act on EditorPanel's selection, and RefreshCommandStates enables or disables
' buttons to match it. Temp files made for previews are collected in CleanupList and deleted in
' CleanupOnClosing, which also saves the window geometry that LoadMainForm restores.
Imports System.IO
Imports ExpTreeLib
Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Runs once at start; the later steps rely on Settings, which is created partway through, so
    ''' the order of steps matters.
    ''' </summary>
    Private Sub LoadMainForm(ByVal sender As Object, ByVal e As EventArgs)
        Dim _FormSplash As New frmSplash
        Dim versionInfo As FileVersionInfo
        ' Both strings are fixed 255-character buffers of null chars that GetUserName and
        ' GetLicenseNumber fill in; they are cut to length afterwards.
        Dim userName As String = New String(vbNullChar, 255)
        Dim languageName As String
        Dim licenseNumber As String = New String(vbNullChar, 255)

        ' A valid license reads the real user name and number; otherwise fixed demo texts from the
        ' string table are used and Demo is set, which later turns on the trial dialog and the
        ' viewer's Chop option.
        If IsLicenseValid(4) Then
            GetUserName(userName)
            ' The buffer is cut at the first match of the string-table separator, with the match
            ' position used as the length, so the first character of the match is kept; if there
            ' is no match, InStr gives 0 and Mid returns an empty string.
            userName = Mid(userName, 1, InStr(userName, StringTable.GetString(-584131044), CompareMethod.Binary))
            GetLicenseNumber(licenseNumber, 4)
            licenseNumber = Mid(licenseNumber, 1, InStr(licenseNumber, StringTable.GetString(-584131044), CompareMethod.Binary))
        Else
            userName = StringTable.GetString(-584164356)
            licenseNumber = StringTable.GetString(-584164378)
            Demo = True
        End If
        ' The splash with user and license is shown only for a licensed copy; in demo mode it is
        ' created but never shown.
        If Demo = False Then
            _FormSplash.CompanyLabel.Text = userName
            _FormSplash.LicenseNumberLabel.Text = licenseNumber
            _FormSplash.Show()
        End If
        ' The ini path is the settings folder plus the executable's name without extension, so a
        ' renamed executable reads a different settings file; the Ini type is set right after the
        ' object is created.
        Settings = New cSettings(SettingsPath() & StringTable.GetString(-584131729) & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & StringTable.GetString(-584164455))
        ' CurrentMachine starts with no file; ApplyMachineSettings gives it the path of the
        ' selected machine's file.
        CurrentMachine = New cSettings(String.Empty)
        Settings.SetType = cSettings.SettingsType.Ini
        ' In demo mode the trial window shows the days left; it ends the program once the trial is over.
        If Demo Then frmTrial.ShowDialog()
        EditorPanel.AllowDragDrop(True)
        EditorPanel.ContextMenuStrip = contMain
        ' When no language is saved, or it is the one name excluded in the test below, no
        ' translation runs and the ribbon keeps its built-in texts.
        languageName = Settings.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584140472), String.Empty)
        If languageName <> String.Empty And languageName.ToLower <> StringTable.GetString(-584140417) Then
            ' The language file path is built from the same setting again and is loaded both by
            ' Language, for the form and its two context menus, and by FileTools.
            Language.LanguageFile(Path.GetDirectoryName(Application.ExecutablePath) & StringTable.GetString(-584131729) & Settings.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584140472), String.Empty) & StringTable.GetString(-584140435))
            Language.Unicode = True
            Language.Translate(Me, Me)
            Language.Translate(contMain, Me)
            Language.Translate(TabContextMenu, Me)
            FileTools.LoadLanguage(Path.GetDirectoryName(Application.ExecutablePath) & StringTable.GetString(-584131729) & Settings.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584140472), String.Empty) & StringTable.GetString(-584140435))

            ' Each ribbon text is looked up by section and key, with the third argument as the
            ' text used when the key is missing.
            ribDocuments.Text = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164468), StringTable.GetString(-584144744))
            ribMain.SystemText.MaximizeRibbonText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164477), StringTable.GetString(-584144012))
            ribMain.SystemText.MinimizeRibbonText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164444), StringTable.GetString(-584144107))
            ribMain.SystemText.QatAddItemText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164787), StringTable.GetString(-584164742))
            ribMain.SystemText.QatCustomizeMenuLabel = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164856), StringTable.GetString(-584144304))
            ribMain.SystemText.QatCustomizeText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164820), StringTable.GetString(-584144304))
            ribMain.SystemText.QatDialogAddButton = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164645), StringTable.GetString(-584164612))
            ribMain.SystemText.QatDialogCancelButton = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164625), StringTable.GetString(-584142037))
            ribMain.SystemText.QatDialogCaption = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164717), StringTable.GetString(-584144304))
            ribMain.SystemText.QatDialogCategoriesLabel = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584164678), StringTable.GetString(-584144278))
            ribMain.SystemText.QatDialogOkButton = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170151), StringTable.GetString(-584142734))
            ribMain.SystemText.QatDialogPlacementCheckbox = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170175), String.Empty)
            ribMain.SystemText.QatDialogRemoveButton = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170142), StringTable.GetString(-584144811))
            ribMain.SystemText.QatPlaceAboveRibbonText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170234), StringTable.GetString(-584144177))
            ribMain.SystemText.QatPlaceBelowRibbonText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170204), StringTable.GetString(-584144370))
            ribMain.SystemText.QatRemoveItemText = Language.GetText(StringTable.GetString(-584164107), StringTable.GetString(-584170038), StringTable.GetString(-584144241))
        End If
        ' The panel title is set with or without a translation, then the user name and license
        ' number are appended, so demo copies show the demo texts here.
        DocumentPanel.Text = Language.GetText(StringTable.GetString(-584169998), StringTable.GetString(-584170013))

        DocumentPanel.Text &= StringTable.GetString(-584124926) & userName & StringTable.GetString(-584153128) & licenseNumber & StringTable.GetString(-584132856)
        ' The machine list is filled before the saved machine selection is loaded, so the stored
        ' value can be restored into the filled list.
        RefreshMachineList()

        Settings.LoadSetting(StringTable.GetString(-584170102), cboCurrentMachine, StringTable.GetString(-584140454), String.Empty)
        Settings.LoadSetting(StringTable.GetString(-584170064), ViewMenuItem, StringTable.GetString(-584140454), String.Empty)
        Settings.LoadSetting(StringTable.GetString(-584170078), SaveAsMenuItem, StringTable.GetString(-584140454), String.Empty)
        ' SaveAsMenuItem holds the grid option and ViewMenuItem the split-panel option; the ribbon
        ' check boxes are mirrored from them.
        ShowGridCheckBox.Checked = SaveAsMenuItem.Checked
        ShowRulerCheckBox.Checked = ViewMenuItem.Checked
        WordWrapCheckBox.Checked = Settings.ReadBool(StringTable.GetString(-584140454), StringTable.GetString(-584170419), True)
        ' The WordWrapCheckBox value, default True, is passed to SetShowAllFiles.
        EditorPanel.SetShowAllFiles(WordWrapCheckBox.Checked)
        EditorPanel.ShowGridLines(SaveAsMenuItem.Checked)
        If ViewMenuItem.Checked Then
            MainSplitContainer.Panel2Collapsed = False
        Else
            MainSplitContainer.Panel2Collapsed = True
        End If

        btnRemoveFiles.Enabled = False
        btnRefresh.Enabled = True
        ' When nothing was restored, the first machine is selected if there is one; an empty list
        ' leaves the box empty.
        If cboCurrentMachine.Text = String.Empty Then
            If cboCurrentMachine.Items.Count > 0 Then
                cboCurrentMachine.SelectedIndex = 0
            End If
        End If

        ' Saved geometry is used only if both saved width and height are at least 100; a saved
        ' width of 80 keeps the designer size and position. When no values are stored, the
        ' defaults are the current size, so the saved position and size are read back with the
        ' current values as defaults.
        If Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170392), Me.Width) < 100 Or Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170468), Me.Height) < 100 Then
        Else
            Me.Left = Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170479), Me.Left)
            Me.Top = Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170492), Me.Top)
            Me.Width = Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170392), Me.Width)
            Me.Height = Settings.ReadInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170468), Me.Height)

            If Settings.ReadBool(StringTable.GetString(-584170373), StringTable.GetString(-584170434), False) Then
                WindowState = FormWindowState.Maximized
            End If
        End If
        ' The splash timer is started only after all loading is done.
        _FormSplash.SplashTimer.Enabled = True
        versionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        ' The title is a string-table prefix plus the file version from its second character on,
        ' as Mid starts at 2.
        Me.Text = StringTable.GetString(-584170450) & Mid(versionInfo.FileVersion, 2)

        ' The first argument is treated as a file path: its folder is selected in the tree first,
        ' then its bare file name is selected in the editor panel.
        If Environment.GetCommandLineArgs.Length > 1 Then
            GARDENORDirectoryTree1.SelectPath = Path.GetDirectoryName(Environment.GetCommandLineArgs(1))
            EditorPanel.SelectedFile(Path.GetFileName(Environment.GetCommandLineArgs(1)))
        End If

        ' When the update-notice option is on, which it is by default, the notice file is shown
        ' only when its size differs from the stored size. With no stored value (0) and a
        ' 2048-byte file it is shown and 2048 is stored, so the next start with the same file
        ' skips it.
        If Settings.ReadBool(StringTable.GetString(-584140454), StringTable.GetString(-584170275), True) Then
            Dim updateFile As String = Path.GetDirectoryName(Application.ExecutablePath) & StringTable.GetString(-584170294)
            If File.Exists(updateFile) Then
                Dim updateInfo As FileInfo = New FileInfo(updateFile)
                If Settings.ReadInteger(StringTable.GetString(-584140454), StringTable.GetString(-584170252), 0) <> updateInfo.Length Then
                    Dim updateForm As frmUpdate = New frmUpdate
                    updateForm.txtbox.LoadFile(updateFile)
                    updateForm.Settings = Settings
                    updateForm.Owner = Me
                    updateForm.Show(Me)

                    Settings.WriteInteger(StringTable.GetString(-584140454), StringTable.GetString(-584170252), CInt(updateInfo.Length))
                End If
            End If
        End If
        ' The bars are laid out again here so they are sized for the texts and states set above.
        bmain.RecalcLayout()
        bGeneral.RecalcLayout()
        PrintButton.RecalcSize()
        MainRibbonBar.RecalcLayout()
        bNc.RecalcLayout()
        SecondaryRibbonBar.RecalcLayout()
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Runs when a machine is chosen; loads that machine's settings into the directory tree and
    ''' editor panel.
    ''' </summary>
    Private Sub ApplyMachineSettings(ByVal sender As Object, ByVal e As EventArgs)
        Me.UseWaitCursor = True
        ' DoEvents lets the wait cursor appear before the file and shell work starts.
        Application.DoEvents()
        ' Each machine has its own settings file, named after the combo text, in the settings
        ' folder.
        CurrentMachine.Path = SettingsPath() & StringTable.GetString(-584131729) & cboCurrentMachine.Text & StringTable.GetString(-584163616)
        Settings.SaveSetting(StringTable.GetString(-584170102), cboCurrentMachine, StringTable.GetString(-584140454))
        ' Each value falls back to a string-table default when the machine file lacks it. On any
        ' error the message is shown and the method returns early, so the change flag and the
        ' command states are left as they were.
        Try
            Dim rootItem As New CShItem(CurrentMachine.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584170266), StringTable.GetString(-584170347)))
            Dim startPath As String = CurrentMachine.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584170363), StringTable.GetString(-584170316))
            GARDENORDirectoryTree1.RootItem = rootItem
            GARDENORDirectoryTree1.SelectPath = startPath
            EditorPanel.SetProgramExtension(CurrentMachine.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584170331), StringTable.GetString(-584130944)))
            EditorPanel.SetOtherExtensions(CurrentMachine.ReadString(StringTable.GetString(-584140454), StringTable.GetString(-584169647), StringTable.GetString(-584169602)))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.UseWaitCursor = False
            Exit Sub
        End Try
        ' SetChanged(False) is called after the new root, path and extensions are in place.
        EditorPanel.SetChanged(False)
        RefreshCommandStates()
        GARDENORDirectoryTree1.Cursor = Cursors.Default
        Me.UseWaitCursor = False
    End Sub
    ''' <summary>
    ''' The remove button follows whether any preview row is selected after a mouse action.
    ''' </summary>
    Private Sub UpdateSelectionButtons(ByVal sender As Object, ByVal e As MouseEventArgs)

        If lvwPreviewPages.SelectedIndices.Count > 0 Then
            btnRemoveFiles.Enabled = True
        Else
            btnRemoveFiles.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Closes only after the user answers Yes; closing still runs CleanupOnClosing.
    ''' </summary>
    Private Sub ConfirmExit(ByVal sender As Object, ByVal e As EventArgs)
        If MsgBox(StringTable.GetString(-584169713), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.GetString(-584144744)) = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub ShowFileInfoOnMouse(ByVal sender As Object, ByVal e As MouseEventArgs)
        ShowFileProperties(sender, e)

    End Sub
    ''' <summary>
    ''' Flips the split-panel option, saves it at once and collapses or shows the second panel to
    ''' match.
    ''' </summary>
    Private Sub ToggleSplitPanel(ByVal sender As Object, ByVal e As EventArgs)
        ViewMenuItem.Checked = Not ViewMenuItem.Checked
        Settings.SaveSetting(StringTable.GetString(-584170064), ViewMenuItem, StringTable.GetString(-584140454))
        If ViewMenuItem.Checked Then
            MainSplitContainer.Panel2Collapsed = False
        Else
            MainSplitContainer.Panel2Collapsed = True
        End If
    End Sub
    ''' <summary>
    ''' Flips the grid option, saves it and applies it to the editor panel.
    ''' </summary>
    Private Sub ToggleGrid(ByVal sender As Object, ByVal e As EventArgs)
        SaveAsMenuItem.Checked = Not SaveAsMenuItem.Checked
        Settings.SaveSetting(StringTable.GetString(-584170078), SaveAsMenuItem, StringTable.GetString(-584140454))
        EditorPanel.ShowGridLines(SaveAsMenuItem.Checked)
    End Sub
    Private Sub ShowOptions(ByVal sender As Object, ByVal e As EventArgs)
        My.Forms.frmSettings.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs a tool next to the executable through the shell, with a verb and arguments from the
    ''' string table, and waits for it to finish; the UI is blocked meanwhile.
    ''' </summary>
    Private Sub LaunchExternalTool(ByVal sender As Object, ByVal e As EventArgs)
        Dim toolProcess As Process
        Dim startInfo As ProcessStartInfo

        Dim toolPath As String = Path.GetDirectoryName(Application.ExecutablePath)
        toolPath &= StringTable.GetString(-584169690)
        toolProcess = Nothing
        startInfo = New ProcessStartInfo
        startInfo.FileName = toolPath
        startInfo.Verb = StringTable.GetString(-584169520)
        startInfo.Arguments = StringTable.GetString(-584169532)
        startInfo.WindowStyle = ProcessWindowStyle.Normal
        startInfo.UseShellExecute = True
        Try
            ' If the start fails, toolProcess stays Nothing, so the Finally block does not wait
            ' and the method returns after the error message.
            toolProcess = Process.Start(startInfo)

        Catch ex As Exception
            MessageBox.Show(Language.GetText(StringTable.GetString(-584169479), StringTable.GetString(-584169504)), Language.GetText(StringTable.GetString(-584169890), StringTable.GetString(-584132864)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If toolProcess IsNot Nothing Then toolProcess.WaitForExit()
        End Try

        If toolProcess Is Nothing Then Exit Sub

        ' Exit code 1 makes the tool start again without arguments and closes this form; any other
        ' exit code only shows an information message.
        If toolProcess.ExitCode = 1 Then
            Try
                startInfo.Arguments = String.Empty
                ' The first process is disposed before its variable is reused for the second
                ' start.
                toolProcess.Dispose()
                toolProcess = Process.Start(startInfo)
                Me.Close()
            Catch ex As Exception
                MsgBox(StringTable.GetString(-584169912) & toolPath, MsgBoxStyle.Critical, StringTable.GetString(-584132864))
                Exit Sub
            End Try
        Else
            MsgBox(StringTable.GetString(-584169883), MsgBoxStyle.Information)
        End If

        ' Dispose only releases the process handle; a tool started the second time keeps running.
        If toolProcess IsNot Nothing Then toolProcess.Dispose()

    End Sub
    ''' <summary>
    ''' The list is not cleared while an archive is open; a warning is shown instead.
    ''' </summary>
    Private Sub ClearFileList(ByVal sender As Object, ByVal e As EventArgs)
        If IsArchiveOpen Then
            MsgBox(Language.GetText(StringTable.GetString(-584165064), StringTable.GetString(-584165085)), MsgBoxStyle.Exclamation, Nothing)
        Else
            EditorPanel.ClearList()
        End If
    End Sub
    ''' <summary>
    ''' Refused while an archive is open. Each selected file that still exists goes to the recycle
    ''' bin with the system dialogs; a cancel in a dialog does nothing and the loop moves on to the
    ''' next file.
    ''' </summary>
    Private Sub DeleteSelectedFiles(ByVal sender As Object, ByVal e As EventArgs)
        If IsArchiveOpen Then
            MsgBox(Language.GetText(StringTable.GetString(-584165064), StringTable.GetString(-584165085)), MsgBoxStyle.Exclamation, Nothing)
        Else
            Dim fileName As String

            Try
                ' Names that no longer exist on disk are skipped without a message.
                For Each fileName In EditorPanel.SelectedFiles()
                    If File.Exists(fileName) Then My.Computer.FileSystem.DeleteFile(fileName, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
                Next

                ' After deleting, the change flag is reset, the preview rows are cleared and the
                ' commands are updated; an exception skips these steps and any files after the
                ' failing one.
                EditorPanel.SetChanged(False)
                lvwPreviewPages.Items.Clear()
                RefreshCommandStates()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        End If
    End Sub
    Private Sub OpenFileInDefaultApp(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The shell opens the selected file with its associated program; failures are shown,
            ' not thrown.
            Process.Start(EditorPanel.SelectedFile())
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when no file is selected or the selected file no longer exists on disk.
    ''' </summary>
    Private Sub ShowFileProperties(ByVal sender As Object, ByVal e As EventArgs)
        If Not EditorPanel.SelectedFile() = String.Empty Then
            If Not File.Exists(EditorPanel.SelectedFile()) Then Exit Sub
            Dim infoForm As New frmInfo
            infoForm.FileNameBox.Enabled = True
            infoForm.BrowseButton.Enabled = False
            infoForm.OrgFileName = EditorPanel.SelectedFile()
            infoForm.FileNameBox.Text = Path.GetFileNameWithoutExtension(EditorPanel.SelectedFile())
            infoForm.LocationBox.Text = Path.GetDirectoryName(EditorPanel.SelectedFile())
            infoForm.SizeBox.Text = FileLen(EditorPanel.SelectedFile()).ToString
            infoForm.LastModifiedBox.Text = File.GetLastWriteTime(EditorPanel.SelectedFile()).ToString
            infoForm.FileCommentBox.Text = LanguageSession.FileComment(EditorPanel.SelectedFile())

            ' The preview rows are cloned because a ListViewItem can be in only one ListView at a
            ' time.
            For Each it As ListViewItem In lvwPreviewPages.Items
                infoForm.DetailsList.Items.Add(CType(it.Clone, ListViewItem))
            Next
            infoForm.Text &= Path.GetFileName(EditorPanel.SelectedFile())
            infoForm.UpdateInfo()
            infoForm.ShowDialog()
            ' After the modal dialog, a changed file leads to SetChanged(False) and an unchanged
            ' one to RefreshList; the commands are then updated for the selection.
            If infoForm.HasChanged = True Then
                EditorPanel.SetChanged(False)
            Else
                EditorPanel.RefreshList()
            End If
            RefreshCommandStates()
            infoForm.Close()
            infoForm.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Mouse entry point; the event arguments are not used, so Nothing is passed on.
    ''' </summary>
    Private Sub OpenPreviewOnMouse(ByVal sender As Object, ByVal e As MouseEventArgs)
        OpenViewer(sender, Nothing)
    End Sub

    ''' <summary>
    ''' GetTempFileName creates an empty temp file that FileRepair fills from the selected file.
    ''' </summary>
    Private Sub OpenViewer(ByVal sender As Object, ByVal e As EventArgs)
        Dim viewer As New frmView
        Dim tempFile As String = Path.GetTempFileName()
        LanguageSession.FileRepair(EditorPanel.SelectedFile(), tempFile)
        If Demo Then viewer.Chop = True
        ' Plain, text and ASCII files are shown from the original; all other types use the
        ' repaired temp copy.
        If EditorPanel.FileType() = LanguageSession.GetName(LanguageSession.TransferMode.Plain) Or EditorPanel.FileType() = LanguageSession.GetName(LanguageSession.TransferMode.Text) Or EditorPanel.FileType() = LanguageSession.GetName(LanguageSession.TransferMode.Ascii) Then
            viewer.Filename = EditorPanel.SelectedFile()
        Else
            viewer.Filename = tempFile
        End If
        viewer.OrgFilename = EditorPanel.SelectedFile()
        ' When the panel reports no type, the machine setting supplies one, defaulting to the name
        ' of the None mode.
        If EditorPanel.FileType() = LanguageSession.GetName(LanguageSession.TransferMode.None) Then
            viewer.MazakType = CurrentMachine.Setting(StringTable.GetString(-584140448), LanguageSession.GetName(LanguageSession.TransferMode.None))
        Else
            viewer.MazakType = EditorPanel.FileType()
        End If


        viewer.FileComment = LanguageSession.FileComment(EditorPanel.SelectedFile())
        viewer.PreviewLanguage = CurrentMachine.Setting(StringTable.GetString(-584143378), String.Empty)
        viewer.Inch = CurrentMachine.Setting(StringTable.GetString(-584169930), False)
        viewer.Show()
        ' The temp file is recorded even when the viewer uses the original, so CleanupOnClosing
        ' deletes it either way.
        CleanupList.Add(tempFile)
    End Sub

    Private Sub EnableSelectionCommands(ByVal sender As Object, ByVal e As EventArgs)
        ' Only exactly one selected file turns these commands on; with none or several, their
        ' states are left unchanged.
        If EditorPanel.SelectedCount() > 0 And EditorPanel.SelectedCount() < 2 Then
            btnRemoveFiles.Enabled = True
            HelpMenuItem.Enabled = True
            AboutMenuItem.Enabled = True
            statusbardocuments.Enabled = True
            btnPrintFile.Enabled = True

        End If

    End Sub
    Private Sub DisableCommandsWhenUnfocused(ByVal sender As Object, ByVal e As EventArgs)
        ' If the remove button itself now has focus, all states are kept, so that button stays
        ' usable.
        If btnRemoveFiles.Focused Then Exit Sub
        btnRemoveFiles.Enabled = False
        HelpMenuItem.Enabled = False
        ' Delete and Print stay with a selected file, which they act on wherever the focus is.
        AboutMenuItem.Enabled = EditorPanel.SelectedItem() IsNot Nothing
        statusbardocuments.Enabled = False
        btnPrintFile.Enabled = EditorPanel.SelectedItem() IsNot Nothing
    End Sub
    Private Sub HandlePopupOpening(ByVal sender As Object, ByVal e As PopupEventArgs)


    End Sub
    ''' <summary>
    ''' Shows five help callouts, each tied to its own control: the tree, the editor panel, the
    ''' preview list, the machine box and the menu strip.
    ''' </summary>
    Private Sub ShowHelpBubbles(ByVal sender As Object, ByVal e As EventArgs)
        fbdMainFormDirectory.Show(StringTable.GetString(-584169952), GARDENORDirectoryTree1)
        fdMainFormOpenFile.Show(StringTable.GetString(-584171169), EditorPanel)
        fdMainFormDuplicate.Show(StringTable.GetString(-584171469), lvwPreviewPages)
        opfCboMachines.Show(StringTable.GetString(-584170659), cboCurrentMachine)
        fbdfbMainFormDirectory.Show(StringTable.GetString(-584170635), MainMenuStrip)
    End Sub
    ''' <summary>
    ''' A single switch on whether the editor panel has a selected item; every listed command is
    ''' enabled or disabled together.
    ''' </summary>
    Private Sub RefreshCommandStates()
        If EditorPanel.SelectedItem() Is Nothing Then
            cOpenFileMain.Enabled = False
            ItemContainerNc2.Enabled = False
            SecondaryButton.Enabled = False
            BtnInfo.Enabled = False
            VoorbeeldMaken.Enabled = False
            btnRemoveFiles.Enabled = False
            HelpMenuItem.Enabled = False
            AboutMenuItem.Enabled = False
            statusbardocuments.Enabled = False
            btnPrintFile.Enabled = False

        Else
            cOpenFileMain.Enabled = True
            ItemContainerNc2.Enabled = True
            SecondaryButton.Enabled = True
            BtnInfo.Enabled = True
            VoorbeeldMaken.Enabled = True

            btnRemoveFiles.Enabled = True
            HelpMenuItem.Enabled = True
            AboutMenuItem.Enabled = True
            statusbardocuments.Enabled = True
            btnPrintFile.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only resets the editor panel's change flag.
    ''' </summary>
    Private Sub RefreshFilesClick(ByVal sender As Object, ByVal e As EventArgs)
        EditorPanel.SetChanged(False)
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handler with a sender only; it just refreshes the command states.
    ''' </summary>
    Private Sub RefreshStates(ByVal sender As Object)
        RefreshCommandStates()
    End Sub
    ''' <summary>
    ''' Saves the editor panel state first, then deletes the collected temp files; a file that
    ''' cannot be deleted is skipped without a message.
    ''' </summary>
    Private Sub CleanupOnClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        EditorPanel.SaveState()
        Dim fileName As String
        For Each fileName In CleanupList
            Try
                If File.Exists(fileName) Then File.Delete(fileName)
            Catch ex As Exception

            End Try

        Next
        If Not Settings Is Nothing Then
            ' A maximized window keeps the normal position and size saved before.
            If WindowState = FormWindowState.Normal Then
                Settings.WriteInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170479), Me.Left)
                Settings.WriteInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170492), Me.Top)
                Settings.WriteInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170392), Me.Width)
                Settings.WriteInteger(StringTable.GetString(-584170373), StringTable.GetString(-584170468), Me.Height)
            End If
            ' The maximized flag is always written, so a minimized window saves False and no
            ' position or size.
            Settings.WriteBool(StringTable.GetString(-584170373), StringTable.GetString(-584170434), WindowState = FormWindowState.Maximized)

        End If


    End Sub
    ''' <summary>
    ''' Opens a string-table target through the shell; errors are not caught.
    ''' </summary>
    Private Sub OpenWebsite(ByVal sender As Object, ByVal e As EventArgs)
        Process.Start(StringTable.GetString(-584170703))


    End Sub

    ''' <summary>
    ''' Only a right click directly on a node's bounds does anything; clicks beside a node or in
    ''' empty space are ignored.
    ''' </summary>
    Private Sub ShowTreeContextMenu(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Dim node As System.Windows.Forms.TreeNode
            Dim point As System.Drawing.Point = New Point(e.X, e.Y)
            node = GARDENORDirectoryTree1.TreeView.GetNodeAt(point)
            ' If a TreeNode object is returned, the pointer is at the node.
            If node IsNot Nothing Then
                'Determine whether the pointer is on the node or in an area 
                'to the right or left of the node.
                If node.Bounds.Contains(point) Then

                    ' The node is selected before the menu opens, so menu commands act on the node
                    ' under the pointer.
                    GARDENORDirectoryTree1.TreeView.SelectedNode = node

                    TabContextMenu.Show(GARDENORDirectoryTree1.TreeView, point)

                End If
            End If
        End If
    End Sub
End Class
