<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferDialog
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.lblMsg = New gLabel.gLabel()
        Me.slblTo = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.slblFrom = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.slblName = New System.Windows.Forms.Label()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbIcon)
        Me.Panel1.Controls.Add(Me.lblMsg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(384, 48)
        Me.pbIcon.Location = New System.Drawing.Point(8, 8)
        Me.pbIcon.Size = New System.Drawing.Size(32, 32)
        Me.lblMsg.Location = New System.Drawing.Point(48, 8)
        Me.lblMsg.Size = New System.Drawing.Size(328, 32)
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'slblTo, lblTo, slblFrom, lblFrom, slblName, lblFilename
        '
        Me.slblTo.Location = New System.Drawing.Point(8, 56)
        Me.slblTo.Size = New System.Drawing.Size(64, 20)
        Me.slblTo.Text = "To:"
        Me.lblTo.Location = New System.Drawing.Point(72, 56)
        Me.lblTo.Size = New System.Drawing.Size(304, 20)
        Me.slblFrom.Location = New System.Drawing.Point(8, 80)
        Me.slblFrom.Size = New System.Drawing.Size(64, 20)
        Me.slblFrom.Text = "From:"
        Me.lblFrom.Location = New System.Drawing.Point(72, 80)
        Me.lblFrom.Size = New System.Drawing.Size(304, 20)
        Me.slblName.Location = New System.Drawing.Point(8, 104)
        Me.slblName.Size = New System.Drawing.Size(64, 20)
        Me.slblName.Text = "Name:"
        Me.lblFilename.Location = New System.Drawing.Point(72, 104)
        Me.lblFilename.Size = New System.Drawing.Size(304, 20)
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(8, 132)
        Me.pbProgress.Maximum = 60
        Me.pbProgress.Size = New System.Drawing.Size(368, 16)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSend)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Size = New System.Drawing.Size(384, 40)
        Me.btnSend.Location = New System.Drawing.Point(208, 8)
        Me.btnSend.Size = New System.Drawing.Size(80, 24)
        Me.btnSend.Text = "Send"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(296, 8)
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.Text = "Cancel"
        '
        'tmrTimer
        '
        Me.tmrTimer.Interval = 1000
        '
        'TransferDialog
        '
        Me.AcceptButton = Me.btnSend
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 200)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.slblName)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.slblFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.slblTo)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents slblTo As System.Windows.Forms.Label
    Friend WithEvents slblFrom As System.Windows.Forms.Label
    Friend WithEvents slblName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As gLabel.gLabel
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents tmrTimer As System.Windows.Forms.Timer
    Friend WithEvents btnSend As System.Windows.Forms.Button
End Class
