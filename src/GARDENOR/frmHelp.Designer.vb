<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
    Inherits System.Windows.Forms.Form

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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.tabControl1 = New DevComponents.DotNetBar.TabControl()
        Me.tabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tvHelpItems = New System.Windows.Forms.TreeView()
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.textBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblFind = New DevComponents.DotNetBar.LabelX()
        Me.tabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.panelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.webBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.lblTitle = New DevComponents.DotNetBar.LabelX()
        Me.splitter1 = New System.Windows.Forms.Splitter()
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.tabControlPanel1.SuspendLayout()
        Me.tabControlPanel2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.CanReorderTabs = True
        Me.tabControl1.Controls.Add(Me.tabControlPanel1)
        Me.tabControl1.Controls.Add(Me.tabControlPanel2)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedTabFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabControl1.SelectedTabIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(222, 526)
        Me.tabControl1.TabIndex = 3
        Me.tabControl1.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tabControl1.Tabs.Add(Me.tabItem1)
        Me.tabControl1.Tabs.Add(Me.tabItem2)
        Me.tabControl1.TabsVisible = False
        Me.tabControl1.Text = "tabControl1"
        '
        'tabControlPanel1
        '
        Me.tabControlPanel1.Controls.Add(Me.tvHelpItems)
        Me.tabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlPanel1.Location = New System.Drawing.Point(0, 26)
        Me.tabControlPanel1.Name = "tabControlPanel1"
        Me.tabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.tabControlPanel1.Size = New System.Drawing.Size(222, 500)
        Me.tabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tabControlPanel1.Style.GradientAngle = 90
        Me.tabControlPanel1.TabIndex = 1
        Me.tabControlPanel1.TabItem = Me.tabItem1
        '
        'tvHelpItems
        '
        Me.tvHelpItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHelpItems.ImageIndex = 0
        Me.tvHelpItems.ImageList = Me.ilIcons
        Me.tvHelpItems.Location = New System.Drawing.Point(1, 1)
        Me.tvHelpItems.Name = "tvHelpItems"
        Me.tvHelpItems.SelectedImageIndex = 0
        Me.tvHelpItems.Size = New System.Drawing.Size(220, 498)
        Me.tvHelpItems.TabIndex = 2
        '
        'ilIcons
        '
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcons.Images.SetKeyName(0, "ic0020.gif")
        Me.ilIcons.Images.SetKeyName(1, "ic0064.gif")
        Me.ilIcons.Images.SetKeyName(2, "ic0087.gif")
        '
        'tabItem1
        '
        Me.tabItem1.AttachedControl = Me.tabControlPanel1
        Me.tabItem1.Name = "tabItem1"
        Me.tabItem1.Text = "&Contents"
        '
        'tabControlPanel2
        '
        Me.tabControlPanel2.Controls.Add(Me.textBoxX2)
        Me.tabControlPanel2.Controls.Add(Me.lblFind)
        Me.tabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlPanel2.Location = New System.Drawing.Point(0, 26)
        Me.tabControlPanel2.Name = "tabControlPanel2"
        Me.tabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.tabControlPanel2.Size = New System.Drawing.Size(222, 500)
        Me.tabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tabControlPanel2.Style.GradientAngle = 90
        Me.tabControlPanel2.TabIndex = 2
        Me.tabControlPanel2.TabItem = Me.tabItem2
        '
        'textBoxX2
        '
        '
        '
        '
        Me.textBoxX2.Border.Class = "TextBoxBorder"
        Me.textBoxX2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.textBoxX2.Dock = System.Windows.Forms.DockStyle.Top
        Me.textBoxX2.Location = New System.Drawing.Point(1, 24)
        Me.textBoxX2.Name = "textBoxX2"
        Me.textBoxX2.Size = New System.Drawing.Size(220, 20)
        Me.textBoxX2.TabIndex = 2
        '
        'lblFind
        '
        Me.lblFind.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblFind.BackgroundStyle.Class = ""
        Me.lblFind.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFind.Location = New System.Drawing.Point(1, 1)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(220, 23)
        Me.lblFind.TabIndex = 3
        Me.lblFind.Text = "E&kteads:"
        '
        'tabItem2
        '
        Me.tabItem2.AttachedControl = Me.tabControlPanel2
        Me.tabItem2.Name = "tabItem2"
        Me.tabItem2.Text = "E&kteads:"
        '
        'panelEx1
        '
        Me.panelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panelEx1.Controls.Add(Me.webBrowser1)
        Me.panelEx1.Controls.Add(Me.lblTitle)
        Me.panelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelEx1.Location = New System.Drawing.Point(225, 0)
        Me.panelEx1.Name = "panelEx1"
        Me.panelEx1.Size = New System.Drawing.Size(791, 526)
        Me.panelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panelEx1.Style.GradientAngle = 90
        Me.panelEx1.TabIndex = 5
        Me.panelEx1.Text = "panelEx1"
        '
        'webBrowser1
        '
        Me.webBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBrowser1.Location = New System.Drawing.Point(0, 38)
        Me.webBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser1.Name = "webBrowser1"
        Me.webBrowser1.Size = New System.Drawing.Size(791, 488)
        Me.webBrowser1.TabIndex = 1
        '
        'lblTitle
        '
        '
        '
        '
        Me.lblTitle.BackgroundStyle.Class = ""
        Me.lblTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.PaddingBottom = 5
        Me.lblTitle.PaddingLeft = 10
        Me.lblTitle.PaddingRight = 5
        Me.lblTitle.PaddingTop = 5
        Me.lblTitle.Size = New System.Drawing.Size(791, 38)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Tere tulemast..."
        '
        'splitter1
        '
        Me.splitter1.Location = New System.Drawing.Point(222, 0)
        Me.splitter1.Name = "splitter1"
        Me.splitter1.Size = New System.Drawing.Size(3, 526)
        Me.splitter1.TabIndex = 4
        Me.splitter1.TabStop = False
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 526)
        Me.Controls.Add(Me.panelEx1)
        Me.Controls.Add(Me.splitter1)
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "frmHelp"
        Me.ShowIcon = False
        Me.Text = "Abiinfo"
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.tabControlPanel1.ResumeLayout(False)
        Me.tabControlPanel2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tabControl1 As DevComponents.DotNetBar.TabControl
    Private WithEvents tabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tvHelpItems As System.Windows.Forms.TreeView
    Private WithEvents ilIcons As System.Windows.Forms.ImageList
    Private WithEvents tabItem1 As DevComponents.DotNetBar.TabItem
    Private WithEvents tabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents textBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblFind As DevComponents.DotNetBar.LabelX
    Private WithEvents tabItem2 As DevComponents.DotNetBar.TabItem
    Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Private WithEvents webBrowser1 As System.Windows.Forms.WebBrowser
    Private WithEvents lblTitle As DevComponents.DotNetBar.LabelX
    Private WithEvents splitter1 As System.Windows.Forms.Splitter
End Class
