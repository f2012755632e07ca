<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialTransferForm
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Me.components = New System.ComponentModel.Container
        Me.spComm = New System.IO.Ports.SerialPort(Me.components)
        Me.BlinkTimer = New System.Windows.Forms.Timer(Me.components)
        Me.sfdDebug = New System.Windows.Forms.SaveFileDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pbIcon = New System.Windows.Forms.PictureBox
        Me.lblMsg = New gLabel.gLabel
        Me.lblExtraInfo = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.slblName = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.slblFrom = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.slblTo = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblLTimeleft = New System.Windows.Forms.Label
        Me.lblTimeLeft = New System.Windows.Forms.Label
        Me.slblCurrent = New System.Windows.Forms.Label
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DebugPanel = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.DebugPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BlinkTimer
        '
        Me.BlinkTimer.Interval = 100
        '
        'sfdDebug
        '
        Me.sfdDebug.Filter = "All files (*.*)|*.*"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbIcon)
        Me.Panel1.Controls.Add(Me.lblMsg)
        Me.Panel1.Controls.Add(Me.lblExtraInfo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 44)
        '
        'pbIcon
        '
        Me.pbIcon.Location = New System.Drawing.Point(6, 6)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(48, 32)
        Me.pbIcon.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(60, 4)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(330, 18)
        Me.lblMsg.Text = "Waiting for the machine..."
        '
        'lblExtraInfo
        '
        Me.lblExtraInfo.Location = New System.Drawing.Point(60, 22)
        Me.lblExtraInfo.Name = "lblExtraInfo"
        Me.lblExtraInfo.Size = New System.Drawing.Size(330, 18)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.slblName)
        Me.Panel2.Controls.Add(Me.lblFilename)
        Me.Panel2.Controls.Add(Me.slblFrom)
        Me.Panel2.Controls.Add(Me.lblFrom)
        Me.Panel2.Controls.Add(Me.slblTo)
        Me.Panel2.Controls.Add(Me.lblTo)
        Me.Panel2.Controls.Add(Me.lblLTimeleft)
        Me.Panel2.Controls.Add(Me.lblTimeLeft)
        Me.Panel2.Controls.Add(Me.slblCurrent)
        Me.Panel2.Controls.Add(Me.pbProgress)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Name = "Panel2"
        '
        'slblName
        '
        Me.slblName.Location = New System.Drawing.Point(8, 8)
        Me.slblName.Name = "slblName"
        Me.slblName.Size = New System.Drawing.Size(80, 18)
        Me.slblName.Text = "Name:"
        '
        'lblFilename
        '
        Me.lblFilename.Location = New System.Drawing.Point(90, 8)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(300, 18)
        '
        'slblFrom
        '
        Me.slblFrom.Location = New System.Drawing.Point(8, 28)
        Me.slblFrom.Name = "slblFrom"
        Me.slblFrom.Size = New System.Drawing.Size(80, 18)
        Me.slblFrom.Text = "From:"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(90, 28)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(300, 18)
        '
        'slblTo
        '
        Me.slblTo.Location = New System.Drawing.Point(8, 48)
        Me.slblTo.Name = "slblTo"
        Me.slblTo.Size = New System.Drawing.Size(80, 18)
        Me.slblTo.Text = "To:"
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(90, 48)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(300, 18)
        '
        'lblLTimeleft
        '
        Me.lblLTimeleft.Location = New System.Drawing.Point(8, 68)
        Me.lblLTimeleft.Name = "lblLTimeleft"
        Me.lblLTimeleft.Size = New System.Drawing.Size(80, 18)
        Me.lblLTimeleft.Text = "Time left:"
        '
        'lblTimeLeft
        '
        Me.lblTimeLeft.Location = New System.Drawing.Point(90, 68)
        Me.lblTimeLeft.Name = "lblTimeLeft"
        Me.lblTimeLeft.Size = New System.Drawing.Size(300, 18)
        '
        'slblCurrent
        '
        Me.slblCurrent.Location = New System.Drawing.Point(8, 90)
        Me.slblCurrent.Name = "slblCurrent"
        Me.slblCurrent.Size = New System.Drawing.Size(80, 18)
        Me.slblCurrent.Text = "Progress:"
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(90, 88)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(300, 18)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(315, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        '
        'DebugPanel
        '
        Me.DebugPanel.Controls.Add(Me.Button1)
        Me.DebugPanel.Controls.Add(Me.Button2)
        Me.DebugPanel.Controls.Add(Me.Button3)
        Me.DebugPanel.Controls.Add(Me.Button4)
        Me.DebugPanel.Controls.Add(Me.Button5)
        Me.DebugPanel.Controls.Add(Me.Button6)
        Me.DebugPanel.Controls.Add(Me.Button7)
        Me.DebugPanel.Controls.Add(Me.Button8)
        Me.DebugPanel.Controls.Add(Me.Button9)
        Me.DebugPanel.Controls.Add(Me.Button10)
        Me.DebugPanel.Controls.Add(Me.Button11)
        Me.DebugPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DebugPanel.Name = "DebugPanel"
        Me.DebugPanel.Size = New System.Drawing.Size(400, 30)
        Me.DebugPanel.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 23)
        Me.Button1.Text = "1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(38, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 23)
        Me.Button2.Text = "2"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(74, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 23)
        Me.Button3.Text = "3"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(110, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 23)
        Me.Button4.Text = "4"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(146, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(34, 23)
        Me.Button5.Text = "5"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(182, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(34, 23)
        Me.Button6.Text = "6"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(218, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(34, 23)
        Me.Button7.Text = "7"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(254, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(34, 23)
        Me.Button8.Text = "8"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(290, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(34, 23)
        Me.Button9.Text = "9"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(326, 3)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(34, 23)
        Me.Button10.Text = "10"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(362, 3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(34, 23)
        Me.Button11.Text = "11"
        '
        'SerialTransferForm
        '
        Me.ClientSize = New System.Drawing.Size(400, 190)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DebugPanel)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialTransferForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer"
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.DebugPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents spComm As System.IO.Ports.SerialPort
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblExtraInfo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents slblName As System.Windows.Forms.Label
    Friend WithEvents slblFrom As System.Windows.Forms.Label
    Friend WithEvents slblTo As System.Windows.Forms.Label
    Friend WithEvents lblLTimeleft As System.Windows.Forms.Label
    Friend WithEvents slblCurrent As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblTimeLeft As System.Windows.Forms.Label
    Friend WithEvents sfdDebug As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DebugPanel As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents BlinkTimer As Timer
    Friend WithEvents lblMsg As gLabel.gLabel
End Class
