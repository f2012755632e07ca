<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.PortComboBox = New System.Windows.Forms.ComboBox()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.BaudRateLabel = New System.Windows.Forms.Label()
        Me.BaudComboBox = New System.Windows.Forms.ComboBox()
        Me.ControlLabel = New System.Windows.Forms.Label()
        Me.ControlComboBox = New System.Windows.Forms.ComboBox()
        Me.SendBrowseButton = New System.Windows.Forms.Button()
        Me.RecBrowseButton = New System.Windows.Forms.Button()
        Me.RootBrowseButton = New System.Windows.Forms.Button()
        Me.RootPathTextBox = New System.Windows.Forms.TextBox()
        Me.RootPathLabel = New System.Windows.Forms.Label()
        Me.SendPathTextBox = New System.Windows.Forms.TextBox()
        Me.RecPathTextBox = New System.Windows.Forms.TextBox()
        Me.SendPathLabel = New System.Windows.Forms.Label()
        Me.RecPathLabel = New System.Windows.Forms.Label()
        Me.FileExtensionsTextBox = New System.Windows.Forms.TextBox()
        Me.FileExtensionsLabel = New System.Windows.Forms.Label()
        Me.FileExtensionTextBox = New System.Windows.Forms.TextBox()
        Me.FileExtensionLabel = New System.Windows.Forms.Label()
        Me.InchCheckBox = New System.Windows.Forms.CheckBox()
        Me.PreviewLanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.PreviewLanguageLabel = New System.Windows.Forms.Label()
        Me.FontButton = New System.Windows.Forms.Button()
        Me.UseFontRadioButton = New System.Windows.Forms.RadioButton()
        Me.AdjustWidthRadioButton = New System.Windows.Forms.RadioButton()
        Me.PrintIndexCheckBox = New System.Windows.Forms.CheckBox()
        Me.LanguageLabel = New System.Windows.Forms.Label()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.UseRevisionsCheckBox = New System.Windows.Forms.CheckBox()
        Me.LeadingZerosCheckBox = New System.Windows.Forms.CheckBox()
        Me.SortNumericCheckBox = New System.Windows.Forms.CheckBox()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.MachinesComboBox = New System.Windows.Forms.ComboBox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.ActionPanel = New System.Windows.Forms.Panel()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PrintFontDialog = New System.Windows.Forms.FontDialog()
        Me.MainTabControl = New DevComponents.DotNetBar.SuperTabControl()
        Me.CommunicationTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.CommunicationPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CommunicationTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.CncNetTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.CncNetRemotePanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CncNetMachineLabel = New System.Windows.Forms.Label()
        Me.CncNetMachineComboBox = New System.Windows.Forms.ComboBox()
        Me.CncNetIniPathLabel = New System.Windows.Forms.Label()
        Me.CncNetIniTextBox = New System.Windows.Forms.TextBox()
        Me.CncNetIniBrowseButton = New System.Windows.Forms.Button()
        Me.CncNetTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.MiscTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.MiscPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.LanguagePanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.MiscTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.PrintTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.PrintPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PrintTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.ViewerTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.PreviewPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ViewerTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.FileExtensionsTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ExtensionsPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.FileExtensionsTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.PathsTabPanel = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.PathPanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PathsTab = New DevComponents.DotNetBar.SuperTabItem()
        Me.HeaderPanel = New DevComponents.DotNetBar.PanelEx()
        Me.PresetsLabel = New DevComponents.DotNetBar.LabelX()
        Me.ContentPanel = New DevComponents.DotNetBar.PanelEx()
        Me.BottomPanel.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabControl.SuspendLayout()
        Me.CommunicationTabPanel.SuspendLayout()
        Me.CommunicationPanel.SuspendLayout()
        Me.CncNetTabPanel.SuspendLayout()
        Me.CncNetRemotePanel.SuspendLayout()
        Me.MiscTabPanel.SuspendLayout()
        Me.MiscPanel.SuspendLayout()
        Me.LanguagePanel.SuspendLayout()
        Me.PrintTabPanel.SuspendLayout()
        Me.PrintPanel.SuspendLayout()
        Me.ViewerTabPanel.SuspendLayout()
        Me.PreviewPanel.SuspendLayout()
        Me.FileExtensionsTabPanel.SuspendLayout()
        Me.ExtensionsPanel.SuspendLayout()
        Me.PathsTabPanel.SuspendLayout()
        Me.PathPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PortComboBox
        '
        Me.PortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortComboBox.FormattingEnabled = True
        Me.PortComboBox.Items.AddRange(New Object() {Global.StringTable.Decode(-584134011), Global.StringTable.Decode(-584132596), Global.StringTable.Decode(-584132604), Global.StringTable.Decode(-584138519), Global.StringTable.Decode(-584132500), Global.StringTable.Decode(-584168192), Global.StringTable.Decode(-584132548), Global.StringTable.Decode(-584168136), Global.StringTable.Decode(-584132508), Global.StringTable.Decode(-584125883), Global.StringTable.Decode(-584149264), Global.StringTable.Decode(-584130413), Global.StringTable.Decode(-584125944), Global.StringTable.Decode(-584129574), Global.StringTable.Decode(-584129624), Global.StringTable.Decode(-584129985), Global.StringTable.Decode(-584150581)})
        Me.PortComboBox.Location = New System.Drawing.Point(22, 52)
        Me.PortComboBox.Name = Global.StringTable.Decode(-584168144)
        Me.PortComboBox.Size = New System.Drawing.Size(187, 21)
        Me.PortComboBox.TabIndex = 0
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.Location = New System.Drawing.Point(19, 36)
        Me.PortLabel.Name = Global.StringTable.Decode(-584168154)
        Me.PortLabel.Size = New System.Drawing.Size(66, 13)
        Me.PortLabel.TabIndex = 1
        Me.PortLabel.Text = Global.StringTable.Decode(-584167977)
        '
        'BaudRateLabel
        '
        Me.BaudRateLabel.AutoSize = True
        Me.BaudRateLabel.Location = New System.Drawing.Point(19, 76)
        Me.BaudRateLabel.Name = Global.StringTable.Decode(-584167993)
        Me.BaudRateLabel.Size = New System.Drawing.Size(64, 13)
        Me.BaudRateLabel.TabIndex = 3
        Me.BaudRateLabel.Text = Global.StringTable.Decode(-584167951)
        '
        'BaudComboBox
        '
        Me.BaudComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BaudComboBox.FormattingEnabled = True
        Me.BaudComboBox.Items.AddRange(New Object() {Global.StringTable.Decode(-584167967), Global.StringTable.Decode(-584168037), Global.StringTable.Decode(-584168051), Global.StringTable.Decode(-584168064), Global.StringTable.Decode(-584168005), Global.StringTable.Decode(-584168018), Global.StringTable.Decode(-584168031), Global.StringTable.Decode(-584168363), Global.StringTable.Decode(-584168375), Global.StringTable.Decode(-584168323)})
        Me.BaudComboBox.Location = New System.Drawing.Point(22, 92)
        Me.BaudComboBox.Name = Global.StringTable.Decode(-584168334)
        Me.BaudComboBox.Size = New System.Drawing.Size(140, 21)
        Me.BaudComboBox.TabIndex = 1
        '
        'ControlLabel
        '
        Me.ControlLabel.AutoSize = True
        Me.ControlLabel.Location = New System.Drawing.Point(19, 118)
        Me.ControlLabel.Name = Global.StringTable.Decode(-584168352)
        Me.ControlLabel.Size = New System.Drawing.Size(77, 13)
        Me.ControlLabel.TabIndex = 5
        Me.ControlLabel.Text = Global.StringTable.Decode(-584168431)
        '
        'ControlComboBox
        '
        Me.ControlComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ControlComboBox.FormattingEnabled = True
        Me.ControlComboBox.Items.AddRange(New Object() {Global.StringTable.Decode(-584133199), Global.StringTable.Decode(-584133331), Global.StringTable.Decode(-584133338), Global.StringTable.Decode(-584133153), Global.StringTable.Decode(-584133174), Global.StringTable.Decode(-584133168), Global.StringTable.Decode(-584133130), Global.StringTable.Decode(-584133181), Global.StringTable.Decode(-584133296), Global.StringTable.Decode(-584133303), Global.StringTable.Decode(-584126266), Global.StringTable.Decode(-584133310), Global.StringTable.Decode(-584133359), Global.StringTable.Decode(-584133346), Global.StringTable.Decode(-584133366)})
        Me.ControlComboBox.Location = New System.Drawing.Point(22, 134)
        Me.ControlComboBox.Name = Global.StringTable.Decode(-584168445)
        Me.ControlComboBox.Size = New System.Drawing.Size(140, 21)
        Me.ControlComboBox.TabIndex = 2
        '
        'SendBrowseButton
        '
        Me.SendBrowseButton.Location = New System.Drawing.Point(405, 163)
        Me.SendBrowseButton.Name = Global.StringTable.Decode(-584168404)
        Me.SendBrowseButton.Size = New System.Drawing.Size(28, 20)
        Me.SendBrowseButton.TabIndex = 5
        Me.SendBrowseButton.Text = Global.StringTable.Decode(-584146035)
        Me.SendBrowseButton.UseVisualStyleBackColor = True
        '
        'RecBrowseButton
        '
        Me.RecBrowseButton.Location = New System.Drawing.Point(405, 109)
        Me.RecBrowseButton.Name = Global.StringTable.Decode(-584168232)
        Me.RecBrowseButton.Size = New System.Drawing.Size(28, 20)
        Me.RecBrowseButton.TabIndex = 3
        Me.RecBrowseButton.Text = Global.StringTable.Decode(-584146035)
        Me.RecBrowseButton.UseVisualStyleBackColor = True
        '
        'RootBrowseButton
        '
        Me.RootBrowseButton.Location = New System.Drawing.Point(405, 58)
        Me.RootBrowseButton.Name = Global.StringTable.Decode(-584168245)
        Me.RootBrowseButton.Size = New System.Drawing.Size(28, 20)
        Me.RootBrowseButton.TabIndex = 1
        Me.RootBrowseButton.Text = Global.StringTable.Decode(-584146035)
        Me.RootBrowseButton.UseVisualStyleBackColor = True
        '
        'RootPathTextBox
        '
        Me.RootPathTextBox.Location = New System.Drawing.Point(16, 58)
        Me.RootPathTextBox.Name = Global.StringTable.Decode(-584168201)
        Me.RootPathTextBox.Size = New System.Drawing.Size(383, 21)
        Me.RootPathTextBox.TabIndex = 0
        '
        'RootPathLabel
        '
        Me.RootPathLabel.AutoSize = True
        Me.RootPathLabel.Location = New System.Drawing.Point(13, 42)
        Me.RootPathLabel.Name = Global.StringTable.Decode(-584168223)
        Me.RootPathLabel.Size = New System.Drawing.Size(88, 13)
        Me.RootPathLabel.TabIndex = 6
        Me.RootPathLabel.Text = Global.StringTable.Decode(-584168301)
        '
        'SendPathTextBox
        '
        Me.SendPathTextBox.Location = New System.Drawing.Point(16, 161)
        Me.SendPathTextBox.Name = Global.StringTable.Decode(-584168258)
        Me.SendPathTextBox.Size = New System.Drawing.Size(383, 21)
        Me.SendPathTextBox.TabIndex = 4
        '
        'RecPathTextBox
        '
        Me.RecPathTextBox.Location = New System.Drawing.Point(16, 108)
        Me.RecPathTextBox.Name = Global.StringTable.Decode(-584168280)
        Me.RecPathTextBox.Size = New System.Drawing.Size(383, 21)
        Me.RecPathTextBox.TabIndex = 2
        '
        'SendPathLabel
        '
        Me.SendPathLabel.AutoSize = True
        Me.SendPathLabel.Location = New System.Drawing.Point(13, 145)
        Me.SendPathLabel.Name = Global.StringTable.Decode(-584167591)
        Me.SendPathLabel.Size = New System.Drawing.Size(113, 13)
        Me.SendPathLabel.TabIndex = 3
        Me.SendPathLabel.Text = Global.StringTable.Decode(-584167605)
        '
        'RecPathLabel
        '
        Me.RecPathLabel.AutoSize = True
        Me.RecPathLabel.Location = New System.Drawing.Point(13, 92)
        Me.RecPathLabel.Name = Global.StringTable.Decode(-584167566)
        Me.RecPathLabel.Size = New System.Drawing.Size(112, 13)
        Me.RecPathLabel.TabIndex = 2
        Me.RecPathLabel.Text = Global.StringTable.Decode(-584167581)
        '
        'FileExtensionsTextBox
        '
        Me.FileExtensionsTextBox.Location = New System.Drawing.Point(23, 112)
        Me.FileExtensionsTextBox.Name = Global.StringTable.Decode(-584167670)
        Me.FileExtensionsTextBox.Size = New System.Drawing.Size(390, 21)
        Me.FileExtensionsTextBox.TabIndex = 1
        Me.FileExtensionsTextBox.Text = Global.StringTable.Decode(-584167630)
        '
        'FileExtensionsLabel
        '
        Me.FileExtensionsLabel.AutoSize = True
        Me.FileExtensionsLabel.Location = New System.Drawing.Point(20, 96)
        Me.FileExtensionsLabel.Name = Global.StringTable.Decode(-584167460)
        Me.FileExtensionsLabel.Size = New System.Drawing.Size(73, 13)
        Me.FileExtensionsLabel.TabIndex = 13
        Me.FileExtensionsLabel.Text = Global.StringTable.Decode(-584167484)
        '
        'FileExtensionTextBox
        '
        Me.FileExtensionTextBox.Location = New System.Drawing.Point(23, 63)
        Me.FileExtensionTextBox.Name = Global.StringTable.Decode(-584167433)
        Me.FileExtensionTextBox.Size = New System.Drawing.Size(100, 21)
        Me.FileExtensionTextBox.TabIndex = 0
        Me.FileExtensionTextBox.Text = Global.StringTable.Decode(-584130944)
        '
        'FileExtensionLabel
        '
        Me.FileExtensionLabel.AutoSize = True
        Me.FileExtensionLabel.Location = New System.Drawing.Point(20, 47)
        Me.FileExtensionLabel.Name = Global.StringTable.Decode(-584167522)
        Me.FileExtensionLabel.Size = New System.Drawing.Size(68, 13)
        Me.FileExtensionLabel.TabIndex = 11
        Me.FileExtensionLabel.Text = Global.StringTable.Decode(-584167547)
        '
        'InchCheckBox
        '
        Me.InchCheckBox.AutoSize = True
        Me.InchCheckBox.Location = New System.Drawing.Point(21, 109)
        Me.InchCheckBox.Name = Global.StringTable.Decode(-584167497)
        Me.InchCheckBox.Size = New System.Drawing.Size(137, 17)
        Me.InchCheckBox.TabIndex = 1
        Me.InchCheckBox.Text = Global.StringTable.Decode(-584167515)
        Me.InchCheckBox.UseVisualStyleBackColor = True
        '
        'PreviewLanguageComboBox
        '
        Me.PreviewLanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PreviewLanguageComboBox.FormattingEnabled = True
        Me.PreviewLanguageComboBox.Location = New System.Drawing.Point(21, 59)
        Me.PreviewLanguageComboBox.Name = Global.StringTable.Decode(-584167859)
        Me.PreviewLanguageComboBox.Size = New System.Drawing.Size(187, 21)
        Me.PreviewLanguageComboBox.TabIndex = 0
        '
        'PreviewLanguageLabel
        '
        Me.PreviewLanguageLabel.AutoSize = True
        Me.PreviewLanguageLabel.Location = New System.Drawing.Point(18, 43)
        Me.PreviewLanguageLabel.Name = Global.StringTable.Decode(-584167818)
        Me.PreviewLanguageLabel.Size = New System.Drawing.Size(46, 13)
        Me.PreviewLanguageLabel.TabIndex = 8
        Me.PreviewLanguageLabel.Text = Global.StringTable.Decode(-584167905)
        '
        'FontButton
        '
        Me.FontButton.Location = New System.Drawing.Point(219, 66)
        Me.FontButton.Name = Global.StringTable.Decode(-584167924)
        Me.FontButton.Size = New System.Drawing.Size(75, 23)
        Me.FontButton.TabIndex = 2
        Me.FontButton.Text = Global.StringTable.Decode(-584167934)
        Me.FontButton.UseVisualStyleBackColor = True
        '
        'UseFontRadioButton
        '
        Me.UseFontRadioButton.AutoSize = True
        Me.UseFontRadioButton.Location = New System.Drawing.Point(23, 69)
        Me.UseFontRadioButton.Name = Global.StringTable.Decode(-584167887)
        Me.UseFontRadioButton.Size = New System.Drawing.Size(152, 17)
        Me.UseFontRadioButton.TabIndex = 1
        Me.UseFontRadioButton.Text = Global.StringTable.Decode(-584167903)
        Me.UseFontRadioButton.UseVisualStyleBackColor = True
        '
        'AdjustWidthRadioButton
        '
        Me.AdjustWidthRadioButton.AutoSize = True
        Me.AdjustWidthRadioButton.Checked = True
        Me.AdjustWidthRadioButton.Location = New System.Drawing.Point(23, 46)
        Me.AdjustWidthRadioButton.Name = Global.StringTable.Decode(-584167738)
        Me.AdjustWidthRadioButton.Size = New System.Drawing.Size(200, 17)
        Me.AdjustWidthRadioButton.TabIndex = 0
        Me.AdjustWidthRadioButton.TabStop = True
        Me.AdjustWidthRadioButton.Text = Global.StringTable.Decode(-584167694)
        Me.AdjustWidthRadioButton.UseVisualStyleBackColor = True
        '
        'PrintIndexCheckBox
        '
        Me.PrintIndexCheckBox.AutoSize = True
        Me.PrintIndexCheckBox.Location = New System.Drawing.Point(23, 106)
        Me.PrintIndexCheckBox.Name = Global.StringTable.Decode(-584167800)
        Me.PrintIndexCheckBox.Size = New System.Drawing.Size(256, 17)
        Me.PrintIndexCheckBox.TabIndex = 3
        Me.PrintIndexCheckBox.Text = Global.StringTable.Decode(-584167756)
        Me.PrintIndexCheckBox.UseVisualStyleBackColor = True
        '
        'LanguageLabel
        '
        Me.LanguageLabel.AutoSize = True
        Me.LanguageLabel.Location = New System.Drawing.Point(22, 43)
        Me.LanguageLabel.Name = Global.StringTable.Decode(-584169142)
        Me.LanguageLabel.Size = New System.Drawing.Size(46, 13)
        Me.LanguageLabel.TabIndex = 8
        Me.LanguageLabel.Text = Global.StringTable.Decode(-584167905)
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageComboBox.FormattingEnabled = True
        Me.LanguageComboBox.Location = New System.Drawing.Point(25, 59)
        Me.LanguageComboBox.Name = Global.StringTable.Decode(-584169100)
        Me.LanguageComboBox.Size = New System.Drawing.Size(202, 21)
        Me.LanguageComboBox.TabIndex = 0
        '
        'UseRevisionsCheckBox
        '
        Me.UseRevisionsCheckBox.AutoSize = True
        Me.UseRevisionsCheckBox.Location = New System.Drawing.Point(15, 37)
        Me.UseRevisionsCheckBox.Name = Global.StringTable.Decode(-584169114)
        Me.UseRevisionsCheckBox.Size = New System.Drawing.Size(175, 17)
        Me.UseRevisionsCheckBox.TabIndex = 1
        Me.UseRevisionsCheckBox.Text = Global.StringTable.Decode(-584169204)
        Me.UseRevisionsCheckBox.UseVisualStyleBackColor = True
        '
        'LeadingZerosCheckBox
        '
        Me.LeadingZerosCheckBox.AutoSize = True
        Me.LeadingZerosCheckBox.Location = New System.Drawing.Point(15, 70)
        Me.LeadingZerosCheckBox.Name = Global.StringTable.Decode(-584169165)
        Me.LeadingZerosCheckBox.Size = New System.Drawing.Size(276, 17)
        Me.LeadingZerosCheckBox.TabIndex = 2
        Me.LeadingZerosCheckBox.Text = Global.StringTable.Decode(-584168999)
        Me.LeadingZerosCheckBox.UseVisualStyleBackColor = True
        '
        'SortNumericCheckBox
        '
        Me.SortNumericCheckBox.AutoSize = True
        Me.SortNumericCheckBox.Location = New System.Drawing.Point(15, 102)
        Me.SortNumericCheckBox.Name = Global.StringTable.Decode(-584168987)
        Me.SortNumericCheckBox.Size = New System.Drawing.Size(179, 17)
        Me.SortNumericCheckBox.TabIndex = 3
        Me.SortNumericCheckBox.Text = Global.StringTable.Decode(-584169070)
        Me.SortNumericCheckBox.UseVisualStyleBackColor = True
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(456, 18)
        Me.NewButton.Name = Global.StringTable.Decode(-584169043)
        Me.NewButton.Size = New System.Drawing.Size(75, 23)
        Me.NewButton.TabIndex = 1
        Me.NewButton.Text = Global.StringTable.Decode(-584169054)
        Me.NewButton.UseVisualStyleBackColor = True
        '
        'MachinesComboBox
        '
        Me.MachinesComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MachinesComboBox.FormattingEnabled = True
        Me.MachinesComboBox.Location = New System.Drawing.Point(130, 18)
        Me.MachinesComboBox.Name = Global.StringTable.Decode(-584143107)
        Me.MachinesComboBox.Size = New System.Drawing.Size(320, 21)
        Me.MachinesComboBox.TabIndex = 0
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ActionPanel)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(5, 444)
        Me.BottomPanel.Margin = New System.Windows.Forms.Padding(10)
        Me.BottomPanel.Name = Global.StringTable.Decode(-584142002)
        Me.BottomPanel.Size = New System.Drawing.Size(743, 33)
        Me.BottomPanel.TabIndex = 2
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.SaveButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ActionPanel.Location = New System.Drawing.Point(543, 0)
        Me.ActionPanel.Name = Global.StringTable.Decode(-584141982)
        Me.ActionPanel.Size = New System.Drawing.Size(200, 33)
        Me.ActionPanel.TabIndex = 2
        '
        'SaveButton
        '
        Me.SaveButton.Enabled = False
        Me.SaveButton.Location = New System.Drawing.Point(37, 6)
        Me.SaveButton.Name = Global.StringTable.Decode(-584146771)
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 0
        Me.SaveButton.Text = Global.StringTable.Decode(-584169386)
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(118, 6)
        Me.CloseButton.Name = Global.StringTable.Decode(-584169398)
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = Global.StringTable.Decode(-584142153)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PrintFontDialog
        '
        Me.PrintFontDialog.Color = System.Drawing.SystemColors.ControlText
        Me.PrintFontDialog.FixedPitchOnly = True
        Me.PrintFontDialog.Font = New System.Drawing.Font(Global.StringTable.Decode(-584132056), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintFontDialog.ShowEffects = False
        '
        'MainTabControl
        '
        '
        '
        '
        Me.MainTabControl.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.MainTabControl.ControlBox.MenuBox.Name = ""
        Me.MainTabControl.ControlBox.Name = ""
        Me.MainTabControl.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.MainTabControl.ControlBox.MenuBox, Me.MainTabControl.ControlBox.CloseBox})
        Me.MainTabControl.Controls.Add(Me.ViewerTabPanel)
        Me.MainTabControl.Controls.Add(Me.MiscTabPanel)
        Me.MainTabControl.Controls.Add(Me.CommunicationTabPanel)
        Me.MainTabControl.Controls.Add(Me.CncNetTabPanel)
        Me.MainTabControl.Controls.Add(Me.PrintTabPanel)
        Me.MainTabControl.Controls.Add(Me.FileExtensionsTabPanel)
        Me.MainTabControl.Controls.Add(Me.PathsTabPanel)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.FixedTabSize = New System.Drawing.Size(150, 0)
        Me.MainTabControl.Location = New System.Drawing.Point(0, 0)
        Me.MainTabControl.Name = Global.StringTable.Decode(-584169351)
        Me.MainTabControl.Padding = New System.Windows.Forms.Padding(1)
        Me.MainTabControl.ReorderTabsEnabled = True
        Me.MainTabControl.SelectedTabFont = New System.Drawing.Font(Global.StringTable.Decode(-584142694), 8.25!, System.Drawing.FontStyle.Bold)
        Me.MainTabControl.SelectedTabIndex = 6
        Me.MainTabControl.Size = New System.Drawing.Size(743, 381)
        Me.MainTabControl.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.MainTabControl.TabFont = New System.Drawing.Font(Global.StringTable.Decode(-584142694), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTabControl.TabIndex = 3
        Me.MainTabControl.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.CommunicationTab, Me.PathsTab, Me.FileExtensionsTab, Me.ViewerTab, Me.PrintTab, Me.MiscTab, Me.CncNetTab})
        '
        'CommunicationTabPanel
        '
        Me.CommunicationTabPanel.Controls.Add(Me.CommunicationPanel)
        Me.CommunicationTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommunicationTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.CommunicationTabPanel.Name = Global.StringTable.Decode(-584169372)
        Me.CommunicationTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.CommunicationTabPanel.TabIndex = 1
        Me.CommunicationTabPanel.TabItem = Me.CommunicationTab
        '
        'CommunicationPanel
        '
        Me.CommunicationPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.CommunicationPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CommunicationPanel.Controls.Add(Me.PortLabel)
        Me.CommunicationPanel.Controls.Add(Me.BaudRateLabel)
        Me.CommunicationPanel.Controls.Add(Me.ControlLabel)
        Me.CommunicationPanel.Controls.Add(Me.BaudComboBox)
        Me.CommunicationPanel.Controls.Add(Me.PortComboBox)
        Me.CommunicationPanel.Controls.Add(Me.ControlComboBox)
        Me.CommunicationPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CommunicationPanel.Location = New System.Drawing.Point(0, 0)
        Me.CommunicationPanel.Name = Global.StringTable.Decode(-584169454)
        Me.CommunicationPanel.Size = New System.Drawing.Size(591, 178)
        Me.CommunicationPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.CommunicationPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.CommunicationPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.CommunicationPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.CommunicationPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.CommunicationPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.CommunicationPanel.Style.GradientAngle = 90
        Me.CommunicationPanel.TabIndex = 0
        Me.CommunicationPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.CommunicationPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.CommunicationPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.CommunicationPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.CommunicationPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.CommunicationPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.CommunicationPanel.TitleStyle.GradientAngle = 90
        Me.CommunicationPanel.TitleText = Global.StringTable.Decode(-584139905)
        '
        'CommunicationTab
        '
        Me.CommunicationTab.AttachedControl = Me.CommunicationTabPanel
        Me.CommunicationTab.GlobalItem = False
        Me.CommunicationTab.Name = Global.StringTable.Decode(-584169415)
        Me.CommunicationTab.Text = Global.StringTable.Decode(-584139905)
        '
        'CncNetTabPanel
        '
        Me.CncNetTabPanel.Controls.Add(Me.CncNetRemotePanel)
        Me.CncNetTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CncNetTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.CncNetTabPanel.Name = Global.StringTable.Decode(-584169433)
        Me.CncNetTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.CncNetTabPanel.TabIndex = 0
        Me.CncNetTabPanel.TabItem = Me.CncNetTab
        '
        'CncNetRemotePanel
        '
        Me.CncNetRemotePanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.CncNetRemotePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CncNetRemotePanel.Controls.Add(Me.CncNetMachineLabel)
        Me.CncNetRemotePanel.Controls.Add(Me.CncNetMachineComboBox)
        Me.CncNetRemotePanel.Controls.Add(Me.CncNetIniPathLabel)
        Me.CncNetRemotePanel.Controls.Add(Me.CncNetIniTextBox)
        Me.CncNetRemotePanel.Controls.Add(Me.CncNetIniBrowseButton)
        Me.CncNetRemotePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CncNetRemotePanel.Location = New System.Drawing.Point(0, 0)
        Me.CncNetRemotePanel.Name = Global.StringTable.Decode(-584169258)
        Me.CncNetRemotePanel.Size = New System.Drawing.Size(591, 176)
        Me.CncNetRemotePanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.CncNetRemotePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.CncNetRemotePanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.CncNetRemotePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.CncNetRemotePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.CncNetRemotePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.CncNetRemotePanel.Style.GradientAngle = 90
        Me.CncNetRemotePanel.TabIndex = 0
        Me.CncNetRemotePanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.CncNetRemotePanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.CncNetRemotePanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.CncNetRemotePanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.CncNetRemotePanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.CncNetRemotePanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.CncNetRemotePanel.TitleStyle.GradientAngle = 90
        Me.CncNetRemotePanel.TitleText = Global.StringTable.Decode(-584169220)
        '
        'CncNetMachineLabel
        '
        Me.CncNetMachineLabel.AutoSize = True
        Me.CncNetMachineLabel.Location = New System.Drawing.Point(15, 96)
        Me.CncNetMachineLabel.Name = Global.StringTable.Decode(-584169238)
        Me.CncNetMachineLabel.Size = New System.Drawing.Size(91, 13)
        Me.CncNetMachineLabel.TabIndex = 11
        Me.CncNetMachineLabel.Text = Global.StringTable.Decode(-584169327)
        '
        'CncNetMachineComboBox
        '
        Me.CncNetMachineComboBox.FormattingEnabled = True
        Me.CncNetMachineComboBox.Location = New System.Drawing.Point(18, 112)
        Me.CncNetMachineComboBox.Name = Global.StringTable.Decode(-584169283)
        Me.CncNetMachineComboBox.Size = New System.Drawing.Size(332, 21)
        Me.CncNetMachineComboBox.TabIndex = 10
        '
        'CncNetIniPathLabel
        '
        Me.CncNetIniPathLabel.AutoSize = True
        Me.CncNetIniPathLabel.Location = New System.Drawing.Point(15, 43)
        Me.CncNetIniPathLabel.Name = Global.StringTable.Decode(-584169301)
        Me.CncNetIniPathLabel.Size = New System.Drawing.Size(134, 13)
        Me.CncNetIniPathLabel.TabIndex = 9
        Me.CncNetIniPathLabel.Text = Global.StringTable.Decode(-584168622)
        '
        'CncNetIniTextBox
        '
        Me.CncNetIniTextBox.Location = New System.Drawing.Point(18, 59)
        Me.CncNetIniTextBox.Name = Global.StringTable.Decode(-584168592)
        Me.CncNetIniTextBox.Size = New System.Drawing.Size(383, 21)
        Me.CncNetIniTextBox.TabIndex = 7
        '
        'CncNetIniBrowseButton
        '
        Me.CncNetIniBrowseButton.Location = New System.Drawing.Point(407, 59)
        Me.CncNetIniBrowseButton.Name = Global.StringTable.Decode(-584142724)
        Me.CncNetIniBrowseButton.Size = New System.Drawing.Size(28, 20)
        Me.CncNetIniBrowseButton.TabIndex = 8
        Me.CncNetIniBrowseButton.Text = Global.StringTable.Decode(-584146035)
        Me.CncNetIniBrowseButton.UseVisualStyleBackColor = True
        '
        'CncNetTab
        '
        Me.CncNetTab.AttachedControl = Me.CncNetTabPanel
        Me.CncNetTab.GlobalItem = False
        Me.CncNetTab.Name = Global.StringTable.Decode(-584168605)
        Me.CncNetTab.Text = Global.StringTable.Decode(-584163512)
        Me.CncNetTab.Visible = False
        '
        'MiscTabPanel
        '
        Me.MiscTabPanel.Controls.Add(Me.MiscPanel)
        Me.MiscTabPanel.Controls.Add(Me.LanguagePanel)
        Me.MiscTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MiscTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.MiscTabPanel.Name = Global.StringTable.Decode(-584168686)
        Me.MiscTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.MiscTabPanel.TabIndex = 0
        Me.MiscTabPanel.TabItem = Me.MiscTab
        '
        'MiscPanel
        '
        Me.MiscPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.MiscPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.MiscPanel.Controls.Add(Me.UseRevisionsCheckBox)
        Me.MiscPanel.Controls.Add(Me.LeadingZerosCheckBox)
        Me.MiscPanel.Controls.Add(Me.SortNumericCheckBox)
        Me.MiscPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.MiscPanel.Location = New System.Drawing.Point(0, 113)
        Me.MiscPanel.Name = Global.StringTable.Decode(-584168697)
        Me.MiscPanel.Size = New System.Drawing.Size(591, 137)
        Me.MiscPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.MiscPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.MiscPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.MiscPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.MiscPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.MiscPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.MiscPanel.Style.GradientAngle = 90
        Me.MiscPanel.TabIndex = 3
        Me.MiscPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.MiscPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.MiscPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.MiscPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.MiscPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.MiscPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.MiscPanel.TitleStyle.GradientAngle = 90
        Me.MiscPanel.TitleText = Global.StringTable.Decode(-584168651)
        '
        'LanguagePanel
        '
        Me.LanguagePanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.LanguagePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LanguagePanel.Controls.Add(Me.LanguageLabel)
        Me.LanguagePanel.Controls.Add(Me.LanguageComboBox)
        Me.LanguagePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.LanguagePanel.Location = New System.Drawing.Point(0, 0)
        Me.LanguagePanel.Name = Global.StringTable.Decode(-584168488)
        Me.LanguagePanel.Size = New System.Drawing.Size(591, 113)
        Me.LanguagePanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.LanguagePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.LanguagePanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.LanguagePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LanguagePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.LanguagePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.LanguagePanel.Style.GradientAngle = 90
        Me.LanguagePanel.TabIndex = 2
        Me.LanguagePanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.LanguagePanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.LanguagePanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.LanguagePanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.LanguagePanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.LanguagePanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.LanguagePanel.TitleStyle.GradientAngle = 90
        Me.LanguagePanel.TitleText = Global.StringTable.Decode(-584168502)
        '
        'MiscTab
        '
        Me.MiscTab.AttachedControl = Me.MiscTabPanel
        Me.MiscTab.GlobalItem = False
        Me.MiscTab.Name = Global.StringTable.Decode(-584168461)
        Me.MiscTab.Text = Global.StringTable.Decode(-584168480)
        '
        'PrintTabPanel
        '
        Me.PrintTabPanel.Controls.Add(Me.PrintPanel)
        Me.PrintTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.PrintTabPanel.Name = Global.StringTable.Decode(-584168555)
        Me.PrintTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.PrintTabPanel.TabIndex = 0
        Me.PrintTabPanel.TabItem = Me.PrintTab
        '
        'PrintPanel
        '
        Me.PrintPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.PrintPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PrintPanel.Controls.Add(Me.AdjustWidthRadioButton)
        Me.PrintPanel.Controls.Add(Me.FontButton)
        Me.PrintPanel.Controls.Add(Me.PrintIndexCheckBox)
        Me.PrintPanel.Controls.Add(Me.UseFontRadioButton)
        Me.PrintPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrintPanel.Location = New System.Drawing.Point(0, 0)
        Me.PrintPanel.Name = Global.StringTable.Decode(-584168565)
        Me.PrintPanel.Size = New System.Drawing.Size(591, 166)
        Me.PrintPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PrintPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PrintPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PrintPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PrintPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PrintPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PrintPanel.Style.GradientAngle = 90
        Me.PrintPanel.TabIndex = 4
        Me.PrintPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PrintPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PrintPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PrintPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PrintPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PrintPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PrintPanel.TitleStyle.GradientAngle = 90
        Me.PrintPanel.TitleText = Global.StringTable.Decode(-584168518)
        '
        'PrintTab
        '
        Me.PrintTab.AttachedControl = Me.PrintTabPanel
        Me.PrintTab.GlobalItem = False
        Me.PrintTab.Name = Global.StringTable.Decode(-584168535)
        Me.PrintTab.Text = Global.StringTable.Decode(-584168518)
        '
        'ViewerTabPanel
        '
        Me.ViewerTabPanel.Controls.Add(Me.PreviewPanel)
        Me.ViewerTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewerTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.ViewerTabPanel.Name = Global.StringTable.Decode(-584168865)
        Me.ViewerTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.ViewerTabPanel.TabIndex = 0
        Me.ViewerTabPanel.TabItem = Me.ViewerTab
        '
        'PreviewPanel
        '
        Me.PreviewPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.PreviewPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PreviewPanel.Controls.Add(Me.PreviewLanguageLabel)
        Me.PreviewPanel.Controls.Add(Me.InchCheckBox)
        Me.PreviewPanel.Controls.Add(Me.PreviewLanguageComboBox)
        Me.PreviewPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PreviewPanel.Location = New System.Drawing.Point(0, 0)
        Me.PreviewPanel.Name = Global.StringTable.Decode(-584168882)
        Me.PreviewPanel.Size = New System.Drawing.Size(591, 167)
        Me.PreviewPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PreviewPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PreviewPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PreviewPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PreviewPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PreviewPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PreviewPanel.Style.GradientAngle = 90
        Me.PreviewPanel.TabIndex = 9
        Me.PreviewPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PreviewPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PreviewPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PreviewPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PreviewPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PreviewPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PreviewPanel.TitleStyle.GradientAngle = 90
        Me.PreviewPanel.TitleText = Global.StringTable.Decode(-584168833)
        '
        'ViewerTab
        '
        Me.ViewerTab.AttachedControl = Me.ViewerTabPanel
        Me.ViewerTab.GlobalItem = False
        Me.ViewerTab.Name = Global.StringTable.Decode(-584168864)
        Me.ViewerTab.Text = Global.StringTable.Decode(-584168833)
        '
        'FileExtensionsTabPanel
        '
        Me.FileExtensionsTabPanel.Controls.Add(Me.ExtensionsPanel)
        Me.FileExtensionsTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileExtensionsTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.FileExtensionsTabPanel.Name = Global.StringTable.Decode(-584168937)
        Me.FileExtensionsTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.FileExtensionsTabPanel.TabIndex = 0
        Me.FileExtensionsTabPanel.TabItem = Me.FileExtensionsTab
        '
        'ExtensionsPanel
        '
        Me.ExtensionsPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExtensionsPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExtensionsPanel.Controls.Add(Me.FileExtensionLabel)
        Me.ExtensionsPanel.Controls.Add(Me.FileExtensionsTextBox)
        Me.ExtensionsPanel.Controls.Add(Me.FileExtensionTextBox)
        Me.ExtensionsPanel.Controls.Add(Me.FileExtensionsLabel)
        Me.ExtensionsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExtensionsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ExtensionsPanel.Name = Global.StringTable.Decode(-584168898)
        Me.ExtensionsPanel.Size = New System.Drawing.Size(591, 168)
        Me.ExtensionsPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExtensionsPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExtensionsPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExtensionsPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExtensionsPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExtensionsPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExtensionsPanel.Style.GradientAngle = 90
        Me.ExtensionsPanel.TabIndex = 14
        Me.ExtensionsPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExtensionsPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExtensionsPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExtensionsPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExtensionsPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExtensionsPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExtensionsPanel.TitleStyle.GradientAngle = 90
        Me.ExtensionsPanel.TitleText = Global.StringTable.Decode(-584168918)
        '
        'FileExtensionsTab
        '
        Me.FileExtensionsTab.AttachedControl = Me.FileExtensionsTabPanel
        Me.FileExtensionsTab.GlobalItem = False
        Me.FileExtensionsTab.Name = Global.StringTable.Decode(-584168748)
        Me.FileExtensionsTab.Text = Global.StringTable.Decode(-584168918)
        '
        'PathsTabPanel
        '
        Me.PathsTabPanel.Controls.Add(Me.PathPanel)
        Me.PathsTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PathsTabPanel.Location = New System.Drawing.Point(152, 0)
        Me.PathsTabPanel.Name = Global.StringTable.Decode(-584168765)
        Me.PathsTabPanel.Size = New System.Drawing.Size(591, 381)
        Me.PathsTabPanel.TabIndex = 0
        Me.PathsTabPanel.TabItem = Me.PathsTab
        '
        'PathPanel
        '
        Me.PathPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.PathPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PathPanel.Controls.Add(Me.RootPathLabel)
        Me.PathPanel.Controls.Add(Me.SendPathTextBox)
        Me.PathPanel.Controls.Add(Me.SendBrowseButton)
        Me.PathPanel.Controls.Add(Me.RootPathTextBox)
        Me.PathPanel.Controls.Add(Me.RecPathLabel)
        Me.PathPanel.Controls.Add(Me.RecPathTextBox)
        Me.PathPanel.Controls.Add(Me.RecBrowseButton)
        Me.PathPanel.Controls.Add(Me.RootBrowseButton)
        Me.PathPanel.Controls.Add(Me.SendPathLabel)
        Me.PathPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PathPanel.Location = New System.Drawing.Point(0, 0)
        Me.PathPanel.Name = Global.StringTable.Decode(-584168719)
        Me.PathPanel.Size = New System.Drawing.Size(591, 214)
        Me.PathPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PathPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PathPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PathPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PathPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PathPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PathPanel.Style.GradientAngle = 90
        Me.PathPanel.TabIndex = 7
        Me.PathPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PathPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PathPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PathPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PathPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PathPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PathPanel.TitleStyle.GradientAngle = 90
        Me.PathPanel.TitleText = Global.StringTable.Decode(-584168729)
        '
        'PathsTab
        '
        Me.PathsTab.AttachedControl = Me.PathsTabPanel
        Me.PathsTab.GlobalItem = False
        Me.PathsTab.Name = Global.StringTable.Decode(-584168810)
        Me.PathsTab.Text = Global.StringTable.Decode(-584168729)
        '
        'HeaderPanel
        '
        Me.HeaderPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.HeaderPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.HeaderPanel.Controls.Add(Me.PresetsLabel)
        Me.HeaderPanel.Controls.Add(Me.MachinesComboBox)
        Me.HeaderPanel.Controls.Add(Me.NewButton)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(5, 3)
        Me.HeaderPanel.Name = Global.StringTable.Decode(-584168828)
        Me.HeaderPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.HeaderPanel.Size = New System.Drawing.Size(743, 60)
        Me.HeaderPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.HeaderPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.HeaderPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.HeaderPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.HeaderPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.HeaderPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.HeaderPanel.Style.GradientAngle = 90
        Me.HeaderPanel.TabIndex = 4
        Me.HeaderPanel.Text = Global.StringTable.Decode(-584168828)
        '
        'PresetsLabel
        '
        '
        '
        '
        Me.PresetsLabel.BackgroundStyle.Class = ""
        Me.PresetsLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PresetsLabel.Location = New System.Drawing.Point(12, 18)
        Me.PresetsLabel.Name = Global.StringTable.Decode(-584168773)
        Me.PresetsLabel.Size = New System.Drawing.Size(112, 23)
        Me.PresetsLabel.TabIndex = 2
        Me.PresetsLabel.Text = Global.StringTable.Decode(-584168796)
        '
        'ContentPanel
        '
        Me.ContentPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.ContentPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ContentPanel.Controls.Add(Me.MainTabControl)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(5, 63)
        Me.ContentPanel.Name = Global.StringTable.Decode(-584157870)
        Me.ContentPanel.Size = New System.Drawing.Size(743, 381)
        Me.ContentPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ContentPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ContentPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ContentPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ContentPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ContentPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ContentPanel.Style.GradientAngle = 90
        Me.ContentPanel.TabIndex = 5
        Me.ContentPanel.Text = Global.StringTable.Decode(-584157870)
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 480)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font(Global.StringTable.Decode(-584142694), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject(Global.StringTable.Decode(-584142712)), System.Drawing.Icon)
        Me.Name = Global.StringTable.Decode(-584157887)
        Me.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Global.StringTable.Decode(-584166291)
        Me.BottomPanel.ResumeLayout(False)
        Me.ActionPanel.ResumeLayout(False)
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabControl.ResumeLayout(False)
        Me.CommunicationTabPanel.ResumeLayout(False)
        Me.CommunicationPanel.ResumeLayout(False)
        Me.CommunicationPanel.PerformLayout()
        Me.CncNetTabPanel.ResumeLayout(False)
        Me.CncNetRemotePanel.ResumeLayout(False)
        Me.CncNetRemotePanel.PerformLayout()
        Me.MiscTabPanel.ResumeLayout(False)
        Me.MiscPanel.ResumeLayout(False)
        Me.MiscPanel.PerformLayout()
        Me.LanguagePanel.ResumeLayout(False)
        Me.LanguagePanel.PerformLayout()
        Me.PrintTabPanel.ResumeLayout(False)
        Me.PrintPanel.ResumeLayout(False)
        Me.PrintPanel.PerformLayout()
        Me.ViewerTabPanel.ResumeLayout(False)
        Me.PreviewPanel.ResumeLayout(False)
        Me.PreviewPanel.PerformLayout()
        Me.FileExtensionsTabPanel.ResumeLayout(False)
        Me.ExtensionsPanel.ResumeLayout(False)
        Me.ExtensionsPanel.PerformLayout()
        Me.PathsTabPanel.ResumeLayout(False)
        Me.PathPanel.ResumeLayout(False)
        Me.PathPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents BaudRateLabel As System.Windows.Forms.Label
    Friend WithEvents BaudComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ControlLabel As System.Windows.Forms.Label
    Friend WithEvents ControlComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents MachinesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents RecPathLabel As System.Windows.Forms.Label
    Friend WithEvents SendPathLabel As System.Windows.Forms.Label
    Friend WithEvents SendPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RecPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RootPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RootPathLabel As System.Windows.Forms.Label
    Friend WithEvents RootBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SendBrowseButton As System.Windows.Forms.Button
    Friend WithEvents RecBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SortNumericCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LeadingZerosCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UseRevisionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LanguageLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewLanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PreviewLanguageLabel As System.Windows.Forms.Label
    Friend WithEvents FontButton As System.Windows.Forms.Button
    Friend WithEvents UseFontRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AdjustWidthRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PrintIndexCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PrintFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents InchCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FileExtensionsLabel As System.Windows.Forms.Label
    Friend WithEvents FileExtensionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileExtensionLabel As System.Windows.Forms.Label
    Friend WithEvents FileExtensionsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MainTabControl As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents CommunicationTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents CommunicationPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CommunicationTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents MiscTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents MiscTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents PrintTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents PrintTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents ViewerTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents ViewerTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents FileExtensionsTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents FileExtensionsTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents PathsTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents PathsTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents PathPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PrintPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PreviewPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExtensionsPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents MiscPanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents LanguagePanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderPanel As DevComponents.DotNetBar.PanelEx
    Friend WithEvents PresetsLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents CncNetTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents CncNetTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents CncNetRemotePanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CncNetIniPathLabel As System.Windows.Forms.Label
    Friend WithEvents CncNetIniTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CncNetIniBrowseButton As System.Windows.Forms.Button
    Friend WithEvents CncNetMachineLabel As System.Windows.Forms.Label
    Friend WithEvents CncNetMachineComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ContentPanel As DevComponents.DotNetBar.PanelEx
End Class
