<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ribMain = New DevComponents.DotNetBar.RibbonControl()
        Me.ribDocuments = New DevComponents.DotNetBar.RibbonTabItem()
        Me.DocumentPanel = New DevComponents.DotNetBar.RibbonPanel()
        Me.bmain = New DevComponents.DotNetBar.RibbonBar()
        Me.cmdSelectMachine = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdSetups = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdConfigure = New DevComponents.DotNetBar.ButtonItem()
        Me.SecondaryButton = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.bGeneral = New DevComponents.DotNetBar.RibbonBar()
        Me.cOpenFileMain = New DevComponents.DotNetBar.ButtonItem()
        Me.BtnInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRemoveFiles = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonItem()
        Me.bNc = New DevComponents.DotNetBar.RibbonBar()
        Me.VoorbeeldMaken = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrintFile = New DevComponents.DotNetBar.ButtonItem()
        Me.MainRibbonBar = New DevComponents.DotNetBar.RibbonBar()
        Me.btnExportEditor = New DevComponents.DotNetBar.ButtonItem()
        Me.btnExportFile = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImportFile = New DevComponents.DotNetBar.ButtonItem()
        Me.btnExternalTool = New DevComponents.DotNetBar.ButtonItem()
        Me.SecondaryRibbonBar = New DevComponents.DotNetBar.RibbonBar()
        Me.PrintButton = New DevComponents.DotNetBar.ButtonItem()
        Me.HelpButton = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHints = New DevComponents.DotNetBar.ButtonItem()
        Me.btnWebsite = New DevComponents.DotNetBar.ButtonItem()
        Me.btnExit = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainerNc2 = New DevComponents.DotNetBar.ItemContainer()
        Me.FilterTextBox = New DevComponents.DotNetBar.TextBoxItem()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewContextMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.contMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FindMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoldButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewFolderMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToLineMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditorContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyHereMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveHereMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDropMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbdMainFormDirectory = New System.Windows.Forms.ToolTip(Me.components)
        Me.fdMainFormOpenFile = New System.Windows.Forms.ToolTip(Me.components)
        Me.fdMainFormDuplicate = New System.Windows.Forms.ToolTip(Me.components)
        Me.opfCboMachines = New System.Windows.Forms.ToolTip(Me.components)
        Me.fbdfbMainFormDirectory = New System.Windows.Forms.ToolTip(Me.components)
        Me.MachinePanel = New System.Windows.Forms.Panel()
        Me.MachineLabel = New System.Windows.Forms.Label()
        Me.cboCurrentMachine = New System.Windows.Forms.ComboBox()
        Me.ShowRulerCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowGridCheckBox = New System.Windows.Forms.CheckBox()
        Me.WordWrapCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TreeSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.GARDENORDirectoryTree1 = New ExpTreeLib.ExpTree()
        Me.EditorPanel = New FileBrowser()
        Me.lvwPreviewPages = New System.Windows.Forms.ListView()
        Me.ItemColumn = New System.Windows.Forms.ColumnHeader()
        Me.WordColumn = New System.Windows.Forms.ColumnHeader()
        Me.BlockColumn = New System.Windows.Forms.ColumnHeader()
        Me.CommentColumn = New System.Windows.Forms.ColumnHeader()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.statusbardocuments = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SuspendLayout()
        '
        'ribMain
        '
        Me.ribMain.Controls.Add(Me.DocumentPanel)
        Me.ribMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.ribMain.Items.Add(Me.ribDocuments)
        Me.ribMain.Name = "ribMain"
        Me.ribMain.Size = New System.Drawing.Size(1100, 122)
        '
        'ribDocuments
        '
        Me.ribDocuments.Name = "ribDocuments"
        Me.ribDocuments.Panel = Me.DocumentPanel
        Me.ribDocuments.Text = "Documents"
        '
        'DocumentPanel
        '
        Me.DocumentPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.SecondaryRibbonBar, Me.MainRibbonBar, Me.bNc, Me.bGeneral, Me.bmain})
        Me.DocumentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentPanel.Name = "DocumentPanel"
        '
        'bmain
        '
        Me.bmain.Location = New System.Drawing.Point(0, 0)
        Me.bmain.Size = New System.Drawing.Size(410, 46)
        Me.bmain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdSelectMachine, Me.cmdSetups, Me.cmdConfigure, Me.SecondaryButton, Me.btnSettings})
        Me.bmain.Name = "bmain"
        Me.bmain.Text = "Machine"
        Me.cmdSelectMachine.Name = "cmdSelectMachine"
        Me.cmdSelectMachine.Text = "Machine"
        Me.cmdSetups.Name = "cmdSetups"
        Me.cmdSetups.Text = "Setups"
        Me.cmdConfigure.Name = "cmdConfigure"
        Me.cmdConfigure.Text = "Receive"
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.SecondaryButton.Text = "Send"
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Text = "Settings"
        '
        'bGeneral
        '
        Me.bGeneral.Location = New System.Drawing.Point(410, 0)
        Me.bGeneral.Size = New System.Drawing.Size(330, 46)
        Me.bGeneral.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cOpenFileMain, Me.BtnInfo, Me.btnRemoveFiles, Me.btnRefresh})
        Me.bGeneral.Name = "bGeneral"
        Me.bGeneral.Text = "File"
        Me.cOpenFileMain.Name = "cOpenFileMain"
        Me.cOpenFileMain.Text = "Open"
        Me.BtnInfo.Name = "BtnInfo"
        Me.BtnInfo.Text = "Info"
        Me.btnRemoveFiles.Name = "btnRemoveFiles"
        Me.btnRemoveFiles.Text = "Delete"
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'bNc
        '
        Me.bNc.Location = New System.Drawing.Point(740, 0)
        Me.bNc.Size = New System.Drawing.Size(340, 46)
        Me.bNc.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerNc2, Me.FilterTextBox})
        Me.bNc.Name = "bNc"
        Me.bNc.Text = "View"
        Me.VoorbeeldMaken.Name = "VoorbeeldMaken"
        Me.VoorbeeldMaken.Text = "Preview"
        Me.btnPrintFile.Name = "btnPrintFile"
        Me.btnPrintFile.Text = "Print"
        '
        'MainRibbonBar
        '
        Me.MainRibbonBar.Location = New System.Drawing.Point(0, 46)
        Me.MainRibbonBar.Size = New System.Drawing.Size(410, 46)
        Me.MainRibbonBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnExportEditor, Me.btnExportFile, Me.btnImportFile, Me.btnExternalTool})
        Me.MainRibbonBar.Name = "MainRibbonBar"
        Me.MainRibbonBar.Text = "Editor"
        Me.btnExportEditor.Name = "btnExportEditor"
        Me.btnExportEditor.Text = "Export"
        Me.btnExportFile.Name = "btnExportFile"
        Me.btnExportFile.Text = "Export to file"
        Me.btnImportFile.Name = "btnImportFile"
        Me.btnImportFile.Text = "Import"
        Me.btnExternalTool.Name = "btnExternalTool"
        Me.btnExternalTool.Text = "Tool"
        '
        'SecondaryRibbonBar
        '
        Me.SecondaryRibbonBar.Location = New System.Drawing.Point(410, 46)
        Me.SecondaryRibbonBar.Size = New System.Drawing.Size(410, 46)
        Me.SecondaryRibbonBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.PrintButton, Me.HelpButton, Me.btnHints, Me.btnWebsite, Me.btnExit})
        Me.SecondaryRibbonBar.Name = "SecondaryRibbonBar"
        Me.SecondaryRibbonBar.Text = "Program"
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Text = "Options"
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Text = "Help"
        Me.btnHints.Name = "btnHints"
        Me.btnHints.Text = "Hints"
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Text = "Website"
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        '
        'ItemContainerNc2
        '
        Me.ItemContainerNc2.Name = "ItemContainerNc2"
        Me.ItemContainerNc2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.VoorbeeldMaken, Me.btnPrintFile})
        Me.FilterTextBox.Name = "FilterTextBox"
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.EditMenu})
        Me.MainMenu.Name = "MainMenu"
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsMenuItem, Me.CloseMenuItem})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Text = "&File"
        Me.SaveAsMenuItem.Name = "SaveAsMenuItem"
        Me.SaveAsMenuItem.Text = "Show grid"
        Me.CloseMenuItem.Name = "CloseMenuItem"
        Me.CloseMenuItem.Text = "Close"
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenuItem, Me.HintMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Text = "&View"
        Me.ViewMenuItem.Name = "ViewMenuItem"
        Me.ViewMenuItem.Text = "Contents"
        Me.HintMenuItem.Name = "HintMenuItem"
        Me.HintMenuItem.Text = "Hide folder hint"
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.AboutMenuItem, Me.PrintPreviewContextMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Text = "&Edit"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Text = "&Properties"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.AboutMenuItem.Text = "&Delete"
        Me.PrintPreviewContextMenu.Name = "PrintPreviewContextMenu"
        Me.PrintPreviewContextMenu.Text = "&Clear list"
        '
        'contMain
        '
        Me.contMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindMenuItem, Me.SelectAllMenuItem, Me.ReplaceMenuItem, Me.BoldButton, Me.FindButton, Me.ExportButton, Me.NewButton, Me.OpenButton, Me.ThirdButton})
        Me.contMain.Name = "contMain"
        Me.FindMenuItem.Name = "FindMenuItem"
        Me.FindMenuItem.Text = "Copy"
        Me.SelectAllMenuItem.Name = "SelectAllMenuItem"
        Me.SelectAllMenuItem.Text = "Cut"
        Me.ReplaceMenuItem.Name = "ReplaceMenuItem"
        Me.ReplaceMenuItem.Text = "Paste"
        Me.BoldButton.Name = "BoldButton"
        Me.BoldButton.Text = "Delete"
        Me.FindButton.Name = "FindButton"
        Me.FindButton.Text = "Open"
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Text = "Properties"
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Text = "Preview"
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Text = "Send"
        Me.ThirdButton.Name = "ThirdButton"
        Me.ThirdButton.Text = "Refresh"
        '
        'TabContextMenu
        '
        Me.TabContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFolderMenuItem, Me.GoToLineMenuItem})
        Me.TabContextMenu.Name = "TabContextMenu"
        Me.NewFolderMenuItem.Name = "NewFolderMenuItem"
        Me.NewFolderMenuItem.Text = "New folder"
        Me.GoToLineMenuItem.Name = "GoToLineMenuItem"
        Me.GoToLineMenuItem.Text = "Paste"
        '
        'EditorContextMenu
        '
        Me.EditorContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyHereMenuItem, Me.MoveHereMenuItem, Me.CancelDropMenuItem})
        Me.EditorContextMenu.Name = "EditorContextMenu"
        Me.CopyHereMenuItem.Name = "CopyHereMenuItem"
        Me.CopyHereMenuItem.Text = "Copy here"
        Me.MoveHereMenuItem.Name = "MoveHereMenuItem"
        Me.MoveHereMenuItem.Text = "Move here"
        Me.CancelDropMenuItem.Name = "CancelDropMenuItem"
        Me.CancelDropMenuItem.Text = "Cancel"
        '
        'MachinePanel
        '
        Me.MachinePanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.MachineLabel, Me.cboCurrentMachine, Me.ShowRulerCheckBox, Me.ShowGridCheckBox, Me.WordWrapCheckBox})
        Me.MachinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.MachinePanel.Name = "MachinePanel"
        Me.MachinePanel.Size = New System.Drawing.Size(1100, 30)
        Me.MachineLabel.AutoSize = True
        Me.MachineLabel.Location = New System.Drawing.Point(6, 8)
        Me.MachineLabel.Name = "MachineLabel"
        Me.MachineLabel.Text = "Machine"
        Me.cboCurrentMachine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrentMachine.Location = New System.Drawing.Point(70, 4)
        Me.cboCurrentMachine.Name = "cboCurrentMachine"
        Me.cboCurrentMachine.Size = New System.Drawing.Size(200, 21)
        Me.ShowRulerCheckBox.AutoSize = True
        Me.ShowRulerCheckBox.Location = New System.Drawing.Point(290, 6)
        Me.ShowRulerCheckBox.Name = "ShowRulerCheckBox"
        Me.ShowRulerCheckBox.Text = "Contents"
        Me.ShowGridCheckBox.AutoSize = True
        Me.ShowGridCheckBox.Location = New System.Drawing.Point(410, 6)
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowGridCheckBox.Text = "Grid"
        Me.WordWrapCheckBox.AutoSize = True
        Me.WordWrapCheckBox.Location = New System.Drawing.Point(530, 6)
        Me.WordWrapCheckBox.Name = "WordWrapCheckBox"
        Me.WordWrapCheckBox.Text = "Show all files"
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.MainSplitContainer.Panel1.Controls.Add(Me.TreeSplitContainer)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.lvwPreviewPages)
        Me.MainSplitContainer.Size = New System.Drawing.Size(1000, 520)
        Me.MainSplitContainer.SplitterDistance = 360
        '
        'TreeSplitContainer
        '
        Me.TreeSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeSplitContainer.Name = "TreeSplitContainer"
        Me.TreeSplitContainer.Panel1.Controls.Add(Me.GARDENORDirectoryTree1)
        Me.TreeSplitContainer.Panel2.Controls.Add(Me.EditorPanel)
        Me.TreeSplitContainer.Size = New System.Drawing.Size(1000, 360)
        Me.TreeSplitContainer.SplitterDistance = 280
        Me.GARDENORDirectoryTree1.AllowDrop = True
        Me.GARDENORDirectoryTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GARDENORDirectoryTree1.Name = "GARDENORDirectoryTree1"
        Me.EditorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditorPanel.Name = "EditorPanel"
        '
        'lvwPreviewPages
        '
        Me.lvwPreviewPages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ItemColumn, Me.WordColumn, Me.BlockColumn, Me.CommentColumn})
        Me.lvwPreviewPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPreviewPages.FullRowSelect = True
        Me.lvwPreviewPages.Name = "lvwPreviewPages"
        Me.lvwPreviewPages.View = System.Windows.Forms.View.Details
        Me.ItemColumn.Text = "Item"
        Me.ItemColumn.Width = 60
        Me.WordColumn.Text = "Word"
        Me.WordColumn.Width = 100
        Me.BlockColumn.Text = "Block"
        Me.BlockColumn.Width = 400
        Me.CommentColumn.Text = "Comment"
        Me.CommentColumn.Width = 300
        '
        'StatusBar
        '
        Me.StatusBar.Items.Add(Me.statusbardocuments)
        Me.StatusBar.Name = "StatusBar"
        Me.statusbardocuments.Name = "statusbardocuments"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1100, 700)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MachinePanel)
        Me.Controls.Add(Me.ribMain)
        Me.Controls.Add(Me.MainMenu)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "frmMain"
        Me.Text = "GARDENOR"
        AddHandler Me.Load, AddressOf Me.LoadMainForm
        AddHandler Me.FormClosing, AddressOf Me.CleanupOnClosing
        AddHandler Me.KeyDown, AddressOf Me.MainFormKeyDown
        AddHandler Me.cboCurrentMachine.SelectedIndexChanged, AddressOf Me.ApplyMachineSettings
        AddHandler Me.GARDENORDirectoryTree1.ExpTreeNodeSelected, AddressOf Me.LoadLocation
        AddHandler Me.GARDENORDirectoryTree1.DragEnter, AddressOf Me.TreeDragEnter
        AddHandler Me.GARDENORDirectoryTree1.DragDrop, AddressOf Me.TreeDragDrop
        AddHandler Me.GARDENORDirectoryTree1.TreeView.MouseUp, AddressOf Me.ShowTreeContextMenu
        AddHandler Me.EditorPanel.UserSelection, AddressOf Me.AnalyzeFile
        AddHandler Me.EditorPanel.ListViewSelectedItemChanged, AddressOf Me.EnableSelectionCommands
        AddHandler Me.EditorPanel.ListViewMouseDown, AddressOf Me.UpdateSelectionButtons
        AddHandler Me.EditorPanel.ListView1.MouseDoubleClick, AddressOf Me.OpenPreviewOnMouse
        AddHandler Me.EditorPanel.ListViewDragEnter, AddressOf Me.ListDragEnter
        AddHandler Me.EditorPanel.ListViewDragDrop, AddressOf Me.ListDragDrop
        AddHandler Me.EditorPanel.lvFoldersDroppedInThis, AddressOf Me.RefreshStates
        AddHandler Me.EditorPanel.Leave, AddressOf Me.DisableCommandsWhenUnfocused
        AddHandler Me.lvwPreviewPages.MouseDoubleClick, AddressOf Me.ShowFileInfoOnMouse
        AddHandler Me.FilterTextBox.KeyUp, AddressOf Me.FilterKeyUp
        AddHandler Me.WordWrapCheckBox.Click, AddressOf Me.ToggleShowAllFiles
        AddHandler Me.ShowRulerCheckBox.Click, AddressOf Me.ToggleSplitPanel
        AddHandler Me.ShowGridCheckBox.Click, AddressOf Me.ToggleGrid
        AddHandler Me.contMain.Opening, AddressOf Me.ContextMenuOpening
        AddHandler Me.TabContextMenu.Opening, AddressOf Me.PasteMenuOpening
        AddHandler Me.EditorContextMenu.Closing, AddressOf Me.MenuClosing
        AddHandler Me.cmdConfigure.Click, AddressOf Me.OnReceiveClicked
        AddHandler Me.SecondaryButton.Click, AddressOf Me.OnSendClicked
        AddHandler Me.OpenButton.Click, AddressOf Me.OnSendClicked
        AddHandler Me.btnSettings.Click, AddressOf Me.OnSettingsClicked
        AddHandler Me.PrintButton.Click, AddressOf Me.ShowOptions
        AddHandler Me.cOpenFileMain.Click, AddressOf Me.OpenFileInDefaultApp
        AddHandler Me.FindButton.Click, AddressOf Me.OpenFileInDefaultApp
        AddHandler Me.BtnInfo.Click, AddressOf Me.ShowFileProperties
        AddHandler Me.HelpMenuItem.Click, AddressOf Me.ShowFileProperties
        AddHandler Me.ExportButton.Click, AddressOf Me.ShowFileProperties
        AddHandler Me.btnRemoveFiles.Click, AddressOf Me.DeleteSelectedFiles
        AddHandler Me.AboutMenuItem.Click, AddressOf Me.DeleteSelectedFiles
        AddHandler Me.btnRefresh.Click, AddressOf Me.RefreshFilesClick
        AddHandler Me.ThirdButton.Click, AddressOf Me.RefreshFilesClick
        AddHandler Me.VoorbeeldMaken.Click, AddressOf Me.OpenViewer
        AddHandler Me.btnPrintFile.Click, AddressOf Me.OpenViewer
        AddHandler Me.NewButton.Click, AddressOf Me.OpenViewer
        AddHandler Me.btnExportEditor.Click, AddressOf Me.ExportMachineData
        AddHandler Me.btnExportFile.Click, AddressOf Me.ExportToFile
        AddHandler Me.btnImportFile.Click, AddressOf Me.ImportFromFile
        AddHandler Me.btnExternalTool.Click, AddressOf Me.LaunchExternalTool
        AddHandler Me.HelpButton.Click, AddressOf Me.ShowHelp
        AddHandler Me.btnHints.Click, AddressOf Me.ShowHelpBubbles
        AddHandler Me.btnWebsite.Click, AddressOf Me.OpenWebsite
        AddHandler Me.btnExit.Click, AddressOf Me.ConfirmExit
        AddHandler Me.CloseMenuItem.Click, AddressOf Me.CloseForm
        AddHandler Me.SaveAsMenuItem.Click, AddressOf Me.ToggleGrid
        AddHandler Me.ViewMenuItem.Click, AddressOf Me.ToggleSplitPanel
        AddHandler Me.HintMenuItem.Click, AddressOf Me.ClearHintFlag
        AddHandler Me.PrintPreviewContextMenu.Click, AddressOf Me.ClearFileList
        AddHandler Me.FindMenuItem.Click, AddressOf Me.CopyFilesToClipboard
        AddHandler Me.SelectAllMenuItem.Click, AddressOf Me.CutFilesToClipboard
        AddHandler Me.ReplaceMenuItem.Click, AddressOf Me.PasteFiles
        AddHandler Me.BoldButton.Click, AddressOf Me.DeleteFilesClick
        AddHandler Me.NewFolderMenuItem.Click, AddressOf Me.CreateFolderClick
        AddHandler Me.GoToLineMenuItem.Click, AddressOf Me.PasteFilesIntoFolder
        AddHandler Me.CopyHereMenuItem.Click, AddressOf Me.SetCopyMode
        AddHandler Me.MoveHereMenuItem.Click, AddressOf Me.SetMoveMode
        AddHandler Me.CancelDropMenuItem.Click, AddressOf Me.SetCancelMode
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ribMain As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents ribDocuments As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents DocumentPanel As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents bmain As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents cmdSelectMachine As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdSetups As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdConfigure As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SecondaryButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bGeneral As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents cOpenFileMain As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BtnInfo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRemoveFiles As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bNc As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents VoorbeeldMaken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrintFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MainRibbonBar As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnExportEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExportFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImportFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExternalTool As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SecondaryRibbonBar As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents PrintButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHints As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnWebsite As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainerNc2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewContextMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FindMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplaceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoldButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThirdButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToLineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyHereMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveHereMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelDropMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fbdMainFormDirectory As System.Windows.Forms.ToolTip
    Friend WithEvents fdMainFormOpenFile As System.Windows.Forms.ToolTip
    Friend WithEvents fdMainFormDuplicate As System.Windows.Forms.ToolTip
    Friend WithEvents opfCboMachines As System.Windows.Forms.ToolTip
    Friend WithEvents fbdfbMainFormDirectory As System.Windows.Forms.ToolTip
    Friend WithEvents MachinePanel As System.Windows.Forms.Panel
    Friend WithEvents MachineLabel As System.Windows.Forms.Label
    Friend WithEvents cboCurrentMachine As System.Windows.Forms.ComboBox
    Friend WithEvents ShowRulerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowGridCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WordWrapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents GARDENORDirectoryTree1 As ExpTreeLib.ExpTree
    Friend WithEvents EditorPanel As FileBrowser
    Friend WithEvents lvwPreviewPages As System.Windows.Forms.ListView
    Friend WithEvents ItemColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents WordColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlockColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CommentColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents statusbardocuments As System.Windows.Forms.ToolStripStatusLabel

End Class
