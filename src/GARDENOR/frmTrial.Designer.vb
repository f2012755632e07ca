<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrial
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnTry = New System.Windows.Forms.Button()
        Me.btnBuy = New System.Windows.Forms.Button()
        Me.btnEnterCode = New System.Windows.Forms.Button()
        Me.txtDaysLeft = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblThanks = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtInfo = New System.Windows.Forms.RichTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnTry
        '
        Me.btnTry.Location = New System.Drawing.Point(429, 104)
        Me.btnTry.Name = "btnTry"
        Me.btnTry.Size = New System.Drawing.Size(107, 23)
        Me.btnTry.TabIndex = 0
        Me.btnTry.Text = "Try"
        Me.btnTry.UseVisualStyleBackColor = True
        '
        'btnBuy
        '
        Me.btnBuy.Location = New System.Drawing.Point(429, 150)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(107, 23)
        Me.btnBuy.TabIndex = 1
        Me.btnBuy.Text = "Buy"
        Me.btnBuy.UseVisualStyleBackColor = True
        '
        'btnEnterCode
        '
        Me.btnEnterCode.Location = New System.Drawing.Point(429, 179)
        Me.btnEnterCode.Name = "btnEnterCode"
        Me.btnEnterCode.Size = New System.Drawing.Size(107, 23)
        Me.btnEnterCode.TabIndex = 2
        Me.btnEnterCode.Text = "Activation"
        Me.btnEnterCode.UseVisualStyleBackColor = True
        '
        'txtDaysLeft
        '
        Me.txtDaysLeft.BackColor = System.Drawing.Color.Yellow
        Me.txtDaysLeft.Location = New System.Drawing.Point(14, 217)
        Me.txtDaysLeft.Name = "txtDaysLeft"
        Me.txtDaysLeft.Size = New System.Drawing.Size(522, 21)
        Me.txtDaysLeft.TabIndex = 3
        Me.txtDaysLeft.Text = "Days left: 30"
        Me.txtDaysLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ImageResources.Favicon_Document
        Me.PictureBox1.Location = New System.Drawing.Point(459, 33)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'lblThanks
        '
        Me.lblThanks.AutoSize = True
        Me.lblThanks.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThanks.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblThanks.Location = New System.Drawing.Point(12, 12)
        Me.lblThanks.Name = "lblThanks"
        Me.lblThanks.Size = New System.Drawing.Size(257, 18)
        Me.lblThanks.TabIndex = 5
        Me.lblThanks.Text = "Thank you for using this application"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(14, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(411, 1)
        Me.Panel1.TabIndex = 6
        '
        'txtInfo
        '
        Me.txtInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInfo.Location = New System.Drawing.Point(12, 40)
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(413, 162)
        Me.txtInfo.TabIndex = 8
        Me.txtInfo.Text = "This is a free version trial. To use the full version you have to buy a activatio" & _
            "n file from support@softwarevendor.example (A file will be send to you within a few hours)."
        '
        'frmTrial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblThanks)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtDaysLeft)
        Me.Controls.Add(Me.btnEnterCode)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.btnTry)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trial"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnTry As System.Windows.Forms.Button
    Friend WithEvents btnBuy As System.Windows.Forms.Button
    Friend WithEvents btnEnterCode As System.Windows.Forms.Button
    Friend WithEvents txtDaysLeft As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblThanks As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtInfo As System.Windows.Forms.RichTextBox

End Class
