''' <summary>
''' Edits per-machine settings presets stored as .map files in the main form's settings folder,
''' along with a few global options kept in frmMain.Settings. On load it fills the port, language
''' and preview-language lists, translates the form if a language is configured, lists the presets
''' and selects the one passed in through SelectedMachine. Choosing a preset first offers to save
''' the previous one, then loads the new preset's values into the controls through the shared
''' cSettings object, and SaveMachine writes the same controls back. One blnChanged flag is set by
''' Control_changed and cleared after each load or save, and it drives both the save prompts and the
''' Save button.
''' </summary>
Public Class frmSettings


    ''' <summary>
    ''' Name of the preset to preselect, set by the caller before the form loads; an unset value
    ''' matches the first preset, because SelectItem treats a zero-length text as a match.
    ''' </summary>
    Private strSelectedMachine As String
    ''' <summary>
    ''' Shared reader and writer for the selected preset's file; its Path is reassigned before every
    ''' load and every save, so it always points at the current .map file.
    ''' </summary>
    Private objSettings As cSettings
    Private blnChanged As Boolean = False
    ''' <summary>
    ''' Index of the preset whose values are in the controls, or -1 before any selection, so the
    ''' first selection never prompts to save.
    ''' </summary>
    Private intSelectedPresetIndex As Integer = -1

    Private objLanguage As New cLanguage.CLanguage

    Public WriteOnly Property SelectedMachine() As String
        Set(ByVal value As String)
            strSelectedMachine = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the first item whose start equals Text. For example, with items "Mill2" and "Mill"
    ''' in that order, "Mill" selects "Mill2". An empty Text gives Mid(...,1,0) = "", which matches
    ''' the first item. The result is False when nothing matches, and callers here ignore it.
    ''' </summary>
    Private Function SelectItem(ByRef ComboBox As ComboBox, Text As String) As Boolean
        For Each strItem As String In ComboBox.Items
            If Mid(strItem, 1, Len(Text)) = Text Then
                ComboBox.SelectedItem = strItem
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shared Validating handler for the three folder boxes: it offers to create a missing folder
    ''' and reports a creation failure. e.Cancel is never set, so focus leaves the box whether the
    ''' folder exists, was created or failed.
    ''' </summary>
    Public Sub ValidateFolder(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SendPathTextBox.Validating, RecPathTextBox.Validating, RootPathTextBox.Validating
        Dim objResult As MsgBoxResult
        Dim strFolder As String = CType(sender, TextBox).Text

        If Not System.IO.Directory.Exists(strFolder) Then
            objResult = MsgBox(objLanguage.GetText(Global.StringTable.Decode(-584157837), Global.StringTable.Decode(-584157927)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If objResult = MsgBoxResult.Yes Then
                Try
                    System.IO.Directory.CreateDirectory(strFolder)
                Catch ex As Exception
                    MsgBox(objLanguage.GetText(Global.StringTable.Decode(-584157905), Global.StringTable.Decode(-584157747)), MsgBoxStyle.Critical)
                End Try
            End If
        End If
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim objPorts As String()
        Dim strPort As String
        Dim strFile As String
        Dim strCurrLang As String


        ' Ports come from the serial ports present on this machine, so a port saved in a preset
        ' may be missing from the list.
        objPorts = System.IO.Ports.SerialPort.GetPortNames()

        PortComboBox.Items.Clear()
        For Each strPort In objPorts
            PortComboBox.Items.Add(strPort)
        Next

        ' The path is left empty here and set per preset in cmbMachines_SelectedIndexChanged and
        ' SaveMachine.
        objSettings = New cSettings(String.Empty)
        objSettings.SetType = cSettings.SettingsType.Ini

        strCurrLang = frmMain.Settings.ReadString(Global.StringTable.Decode(-584140454), "Language", String.Empty)
        ' The language is applied only when one is set and it is not "none" in any letter case;
        ' the .lng file is looked for next to the executable.
        If (strCurrLang <> String.Empty) And (strCurrLang.ToLower <> "none") Then


            objLanguage.LanguageFile(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & Global.StringTable.Decode(-584131729) & strCurrLang & ".lng")
            objLanguage.Translate(Me)
        End If

        ' Each GetText call passes the designer text as its fallback, so titles keep their current
        ' wording when the language file has no entry.
        CncNetRemotePanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584169258), CncNetRemotePanel.TitleText)
        CommunicationPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584169454), CommunicationPanel.TitleText)
        ExtensionsPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168898), ExtensionsPanel.TitleText)
        LanguagePanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168488), LanguagePanel.TitleText)
        MiscPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168697), MiscPanel.TitleText)
        PathPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168719), PathPanel.TitleText)
        PreviewPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168882), PreviewPanel.TitleText)
        PrintPanel.TitleText = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168565), PrintPanel.TitleText)

        CncNetTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584157810), CncNetTab.Text)
        CommunicationTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584169372), CommunicationTab.Text)
        FileExtensionsTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168937), FileExtensionsTab.Text)
        MiscTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168686), MiscTab.Text)
        PathsTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168765), PathsTab.Text)
        ViewerTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168865), ViewerTab.Text)
        PrintTab.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584168555), PrintTab.Text)

        PresetsLabel.Text = objLanguage.GetText("frmSettings", Global.StringTable.Decode(-584157763), PresetsLabel.Text)


        ' The same language condition as above also hides the CncNet tab.
        If (strCurrLang <> String.Empty) And (strCurrLang.ToLower <> "none") Then
            CncNetTab.Visible = False
        End If

        LanguageComboBox.Items.Clear()
        ' A fixed first entry is added ahead of the discovered .lng names; if the folder scan
        ' fails, the exception is swallowed and only this entry remains.
        LanguageComboBox.Items.Add(Global.StringTable.Decode(-584146625))


        Dim aryFiles As String()
        Try
            aryFiles = System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "*.lng")

            For Each strFile In aryFiles
                LanguageComboBox.Items.Add(System.IO.Path.GetFileNameWithoutExtension(strFile))
            Next
        Catch ex As Exception

        End Try



        PreviewLanguageComboBox.Items.Clear()
        Try
            aryFiles = System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "*.ext")
            For Each strFile In aryFiles
                ' Preview languages are the .ext file names with their first letter capitalised,
                ' for example "abc.ext" shown as "Abc".
                PreviewLanguageComboBox.Items.Add(Mid(System.IO.Path.GetFileNameWithoutExtension(strFile), 1, 1).ToUpper & Mid(System.IO.Path.GetFileNameWithoutExtension(strFile), 2))
            Next
        Catch ex As Exception
        End Try

        ' An empty current language matches the first entry, because SelectItem does a prefix
        ' match.
        SelectItem(LanguageComboBox, strCurrLang)

        FillMachines()

        ' Selecting a preset here raises cmbMachines_SelectedIndexChanged, which loads its values
        ' before the flags below are reset.
        SelectItem(MachinesComboBox, strSelectedMachine)
        ' Both branches clear the changed state and disable Save; only the tab control's enabled
        ' state depends on whether a preset was selected.
        If MachinesComboBox.Text = String.Empty Then
            MainTabControl.Enabled = False
            blnChanged = False
            SaveButton.Enabled = False
        Else
            MainTabControl.Enabled = True
            blnChanged = False
            SaveButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists every .map file in the settings folder by its name without extension; each name is a
    ''' preset.
    ''' </summary>
    Private Sub FillMachines()
        Dim strFile As String

        MachinesComboBox.Items.Clear()

        For Each strFile In System.IO.Directory.GetFiles(frmMain.SettingsPath, "*.map")
            MachinesComboBox.Items.Add(System.IO.Path.GetFileNameWithoutExtension(strFile))
        Next

    End Sub

    ''' <summary>
    ''' Fills a combo with a blank first entry and then one PresetEntry per path listed in a
    ''' cncnet.ini file.
    ''' </summary>
    Private Sub FillPaths(ComboBox As ComboBox, Path As String)

        ComboBox.Items.Clear()

        ComboBox.Items.Add(New PresetEntry)

        ' Accepts either the ini file itself or its folder; for example, "C:\X" becomes
        ' "C:\X\cncnet.ini", while "C:\X\CNCNET.INI" is used as given.
        If System.IO.Path.GetFileName(Path).ToLower <> "cncnet.ini" Then
            Path = Path & "\cncnet.ini"
        End If
        Dim objCncNetIni = New cIni(Path)
        ' Keys "1" to "64" are all read and empty ones are skipped, so gaps in the numbering do
        ' not end the list.
        For i = 1 To 64
            Dim sPath = objCncNetIni.GetString("CUSTOMPATHS", i.ToString, String.Empty)
            If Not sPath = String.Empty Then
                ' Each listed path also names the ini section that holds its CAPTION, which is
                ' what the combo displays through PresetEntry.ToString.
                Dim sCaption = objCncNetIni.GetString(sPath, "CAPTION", String.Empty)
                Dim newPathObj As New PresetEntry
                newPathObj.Caption = sCaption
                newPathObj.Path = sPath
                ComboBox.Items.Add(newPathObj)
            End If
        Next

    End Sub

    Private Sub cmbMachines_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MachinesComboBox.SelectedIndexChanged
        If blnChanged Then
            ' The save runs before the new preset is loaded, while the controls still hold the
            ' previous preset's values; reversing that order would write the new preset's values
            ' under the old name.
            If intSelectedPresetIndex <> -1 Then
                If MsgBox(String.Format(objLanguage.GetText("SaveChanges.Text", "Save changes to '{0}'?"), MachinesComboBox.Items(intSelectedPresetIndex)), MsgBoxStyle.YesNo, objLanguage.GetText("MsgBoxCaption.Text", "Save changes")) = MsgBoxResult.Yes Then
                    SaveMachine(MachinesComboBox.Items(intSelectedPresetIndex))
                End If

            End If
        End If
        ' Every selection is remembered, so the prompt above saves the preset that was edited.
        intSelectedPresetIndex = MachinesComboBox.SelectedIndex

        If MachinesComboBox.Text <> String.Empty Then


            ' The CncNet ini path is a global setting read from frmMain.Settings, not from the
            ' preset file.
            CncNetIniTextBox.Text = frmMain.Settings.ReadString(Global.StringTable.Decode(-584163512), Global.StringTable.Decode(-584163469), String.Empty)

            If CncNetIniTextBox.Text <> String.Empty Then
                FillPaths(CncNetMachineComboBox, CncNetIniTextBox.Text)
            End If

            ' Builds the preset file path from the settings folder and the selected name, so every
            ' LoadSetting call below reads that machine's file.
            objSettings.Path = frmMain.SettingsPath & Global.StringTable.Decode(-584131729) & MachinesComboBox.Text & ".map"

            ' The last argument varies with the control type, with strings for text and list
            ' controls and Booleans for check boxes and radio buttons; keep this list in step with
            ' SaveMachine.
            objSettings.LoadSetting(Global.StringTable.Decode(-584140522), PortComboBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584134011))
            objSettings.LoadSetting(Global.StringTable.Decode(-584140484), BaudComboBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584168005))
            objSettings.LoadSetting(Global.StringTable.Decode(-584140448), ControlComboBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584133199))
            objSettings.LoadSetting(Global.StringTable.Decode(-584170363), SendPathTextBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584158163))
            objSettings.LoadSetting(Global.StringTable.Decode(-584157986), RecPathTextBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584158163))
            objSettings.LoadSetting(Global.StringTable.Decode(-584170266), RootPathTextBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584158163))
            objSettings.LoadSetting(Global.StringTable.Decode(-584164501), UseRevisionsCheckBox, Global.StringTable.Decode(-584140454), True)
            objSettings.LoadSetting(Global.StringTable.Decode(-584164513), LeadingZerosCheckBox, Global.StringTable.Decode(-584140454), True)
            objSettings.LoadSetting(Global.StringTable.Decode(-584158004), SortNumericCheckBox, Global.StringTable.Decode(-584140454), True)
            objSettings.LoadSetting(Global.StringTable.Decode(-584170331), FileExtensionTextBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584130944))
            objSettings.LoadSetting(Global.StringTable.Decode(-584169647), FileExtensionsTextBox, Global.StringTable.Decode(-584140454), Global.StringTable.Decode(-584157954))
            ' The preview language falls back to the global language setting when the preset has
            ' none.
            objSettings.LoadSetting(Global.StringTable.Decode(-584143378), PreviewLanguageComboBox, Global.StringTable.Decode(-584140454), frmMain.Settings.ReadString(Global.StringTable.Decode(-584140454), "Language", Global.StringTable.Decode(-584146625)))
            objSettings.LoadSetting(Global.StringTable.Decode(-584169930), InchCheckBox, Global.StringTable.Decode(-584140454), False)
            objSettings.LoadSetting(Global.StringTable.Decode(-584158053), AdjustWidthRadioButton, Global.StringTable.Decode(-584140454), True)
            objSettings.LoadSetting(Global.StringTable.Decode(-584158078), UseFontRadioButton, Global.StringTable.Decode(-584140454), String.Empty)
            objSettings.LoadSetting(Global.StringTable.Decode(-584158035), PrintIndexCheckBox, Global.StringTable.Decode(-584140454), True)
            objSettings.LoadSetting(Global.StringTable.Decode(-584157346), PrintFontDialog, Global.StringTable.Decode(-584140454), String.Empty)
            ' The CncNet machine is loaded from a different section than the other values and is
            ' saved by btnSave_Click, not by SaveMachine.
            objSettings.LoadSetting(Global.StringTable.Decode(-584163459), CncNetMachineComboBox, Global.StringTable.Decode(-584163512), String.Empty)
        Else
            MainTabControl.Enabled = False
            blnChanged = False
            SaveButton.Enabled = False
        End If
        ' Loading values into controls can raise the events wired to Control_changed; resetting
        ' here makes a freshly loaded preset start unmodified.
        MainTabControl.Enabled = MachinesComboBox.Text <> String.Empty
        blnChanged = False
        SaveButton.Enabled = False
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        Dim strNewPreset As String

        ' InputBox returns an empty string when cancelled.
        strNewPreset = InputBox(objLanguage.GetText("NewMachine.Text", "Enter Name"), objLanguage.GetText("NewMachine.Title", "Create new Machine"))
        ' Cancel leaves the form as it is.
        If strNewPreset = String.Empty Then Exit Sub
        If blnChanged Then
            If MsgBox(String.Format(objLanguage.GetText("SaveChanges.Text", "Save changes to '{0}'?"), MachinesComboBox.Text), MsgBoxStyle.YesNo, objLanguage.GetText("MsgBoxCaption.Text", "Save changes")) = MsgBoxResult.Yes Then
                SaveMachine(MachinesComboBox.Text)
            End If
        End If

        If strNewPreset <> String.Empty Then
            ' File.WriteAllText overwrites any existing file, so entering the name of an existing
            ' preset resets that preset to only this header.
            System.IO.File.WriteAllText(frmMain.SettingsPath & Global.StringTable.Decode(-584131729) & strNewPreset & ".map", "[Paths]")
        End If

        FillMachines()
        ' Because the match is by prefix, the first listed name that begins with the new name is
        ' selected, which loads its values and clears the changed flag.
        SelectItem(MachinesComboBox, strNewPreset)

        ' The new preset is marked changed afterwards, so Save is available at once and leaving it
        ' prompts to store the current control values.
        blnChanged = True
        MainTabControl.Enabled = True
        SaveButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the preset controls to the named machine's file; it uses the same keys as the load in
    ''' cmbMachines_SelectedIndexChanged, minus the CncNet machine entry.
    ''' </summary>
    Private Sub SaveMachine(Machine As String)
        objSettings.Path = frmMain.SettingsPath & Global.StringTable.Decode(-584131729) & Machine & ".map"
        objSettings.SaveSetting(Global.StringTable.Decode(-584140522), PortComboBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584140484), BaudComboBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584140448), ControlComboBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584170363), SendPathTextBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584157986), RecPathTextBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584170266), RootPathTextBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584164501), UseRevisionsCheckBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584164513), LeadingZerosCheckBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584158004), SortNumericCheckBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584170331), FileExtensionTextBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584169647), FileExtensionsTextBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584143378), PreviewLanguageComboBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584169930), InchCheckBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584158053), AdjustWidthRadioButton, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584158078), UseFontRadioButton, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584158035), PrintIndexCheckBox, Global.StringTable.Decode(-584140454))
        objSettings.SaveSetting(Global.StringTable.Decode(-584157346), PrintFontDialog, Global.StringTable.Decode(-584140454))
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        SaveMachine(MachinesComboBox.Text)

        ' Language and CncNet ini path are global; the form translates itself only in Load, so a
        ' new language shows the next time the form opens.
        frmMain.Settings.WriteString(Global.StringTable.Decode(-584140454), "Language", LanguageComboBox.Text)
        frmMain.Settings.WriteString(Global.StringTable.Decode(-584163512), Global.StringTable.Decode(-584163469), CncNetIniTextBox.Text)
        ' objSettings.Path still points at the current preset from the SaveMachine call above, so
        ' the CncNet machine is stored in that preset's file.
        objSettings.SaveSetting(Global.StringTable.Decode(-584163459), CncNetMachineComboBox, Global.StringTable.Decode(-584163512))

        blnChanged = False
        SaveButton.Enabled = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        If blnChanged Then
            ' Only SaveMachine runs on this path, so the language and CncNet entries that
            ' btnSave_Click writes are not stored here.
            If MsgBox(String.Format(objLanguage.GetText("SaveChanges.Text", "Save changes to '{0}'?"), MachinesComboBox.Text), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                SaveMachine(MachinesComboBox.Text)
            End If
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Any edit in the listed controls marks the preset changed and enables Save, including the
    ''' language combo even though its value is stored globally.
    ''' </summary>
    Private Sub Control_changed(sender As Object, e As EventArgs) Handles PortComboBox.SelectedIndexChanged, BaudComboBox.SelectedIndexChanged, _
        ControlComboBox.SelectedIndexChanged, SendPathTextBox.TextChanged, RecPathTextBox.TextChanged, RootPathTextBox.TextChanged, _
        SortNumericCheckBox.Click, LeadingZerosCheckBox.Click, UseRevisionsCheckBox.Click, LanguageComboBox.SelectedIndexChanged, _
        PreviewLanguageComboBox.SelectedIndexChanged, UseFontRadioButton.CheckedChanged, AdjustWidthRadioButton.CheckedChanged, _
        PrintIndexCheckBox.CheckedChanged, InchCheckBox.CheckedChanged, FileExtensionTextBox.TextChanged, FileExtensionsTextBox.TextChanged, _
        CncNetIniTextBox.TextChanged, CncNetMachineComboBox.SelectedIndexChanged
        SaveButton.Enabled = True
        blnChanged = True
    End Sub

    Private Sub btnSearchSendFolder_Click(sender As Object, e As EventArgs) Handles SendBrowseButton.Click
        Using objFindFolder As New FolderBrowserDialog()
            objFindFolder.Description = objLanguage.GetText(Global.StringTable.Decode(-584157263), Global.StringTable.Decode(-584157608))
            ' The dialog starts at the folder currently typed; assigning the chosen path raises
            ' TextChanged, which marks the preset changed, but not Validating.
            objFindFolder.SelectedPath = SendPathTextBox.Text

            If objFindFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SendPathTextBox.Text = objFindFolder.SelectedPath
            End If
        End Using

    End Sub

    Private Sub btnSearchRecFolder_Click(sender As Object, e As EventArgs) Handles RecBrowseButton.Click
        Using objFindFolder As New FolderBrowserDialog()
            objFindFolder.Description = objLanguage.GetText(Global.StringTable.Decode(-584157216), Global.StringTable.Decode(-584157298))
            objFindFolder.SelectedPath = RecPathTextBox.Text

            If objFindFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RecPathTextBox.Text = objFindFolder.SelectedPath
            End If
        End Using

    End Sub

    Private Sub btnSearchRootFolder_Click(sender As Object, e As EventArgs) Handles RootBrowseButton.Click
        Using objFindFolder As New FolderBrowserDialog()
            objFindFolder.Description = objLanguage.GetText(Global.StringTable.Decode(-584157236), Global.StringTable.Decode(-584157189))
            objFindFolder.SelectedPath = RootPathTextBox.Text

            If objFindFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RootPathTextBox.Text = objFindFolder.SelectedPath
            End If
        End Using

    End Sub

    Private Sub btnFont_Click(sender As Object, e As EventArgs) Handles FontButton.Click
        If PrintFontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Choosing a font raises no handled control event, so the change handler is called
            ' directly to mark the preset changed.
            Control_changed(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A combo entry for a CncNet custom path; ToString returns the caption so the combo displays
    ''' it, and a new instance shows as a blank line.
    ''' </summary>
    Public NotInheritable Class PresetEntry
        Private strCaption As String = String.Empty
        Private strPath As String = String.Empty
        Public Overrides Function ToString() As String
            Return strCaption
        End Function

        Public Property Caption() As String
            Get
                Return strCaption
            End Get
            Set(ByVal value As String)
                strCaption = value
            End Set
        End Property

        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal value As String)
                strPath = value
            End Set
        End Property
    End Class


End Class
