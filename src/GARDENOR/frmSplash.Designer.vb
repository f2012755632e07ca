<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.LogoBox = New System.Windows.Forms.PictureBox
        Me.IconBox = New System.Windows.Forms.PictureBox
        Me.FooterBox = New System.Windows.Forms.PictureBox
        Me.SplashTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CompanyLabel = New System.Windows.Forms.Label
        Me.LicenseNumberLabel = New System.Windows.Forms.Label
        Me.LicenseForLabel = New System.Windows.Forms.Label
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoBox
        '
        Me.LogoBox.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.LogoBox.Location = New System.Drawing.Point(170, 40)
        Me.LogoBox.Name = "PictureBox2"
        Me.LogoBox.Size = New System.Drawing.Size(192, 62)
        Me.LogoBox.TabIndex = 1
        Me.LogoBox.TabStop = False
        '
        'IconBox
        '
        Me.IconBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.IconBox.Location = New System.Drawing.Point(107, 40)
        Me.IconBox.Name = "PictureBox1"
        Me.IconBox.Size = New System.Drawing.Size(57, 54)
        Me.IconBox.TabIndex = 2
        Me.IconBox.TabStop = False
        '
        'FooterBox
        '
        Me.FooterBox.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.FooterBox.Location = New System.Drawing.Point(130, 190)
        Me.FooterBox.Name = "PictureBox3"
        Me.FooterBox.Size = New System.Drawing.Size(211, 47)
        Me.FooterBox.TabIndex = 3
        Me.FooterBox.TabStop = False
        '
        'SplashTimer
        '
        Me.SplashTimer.Interval = 1500
        '
        'CompanyLabel
        '
        Me.CompanyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyLabel.Location = New System.Drawing.Point(107, 133)
        Me.CompanyLabel.Name = "lblCompany"
        Me.CompanyLabel.Size = New System.Drawing.Size(255, 21)
        Me.CompanyLabel.TabIndex = 4
        Me.CompanyLabel.Text = "..."
        Me.CompanyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenseNumberLabel
        '
        Me.LicenseNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseNumberLabel.Location = New System.Drawing.Point(107, 154)
        Me.LicenseNumberLabel.Name = "lblLicNr"
        Me.LicenseNumberLabel.Size = New System.Drawing.Size(255, 21)
        Me.LicenseNumberLabel.TabIndex = 5
        Me.LicenseNumberLabel.Text = "..."
        Me.LicenseNumberLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenseForLabel
        '
        Me.LicenseForLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseForLabel.Location = New System.Drawing.Point(107, 112)
        Me.LicenseForLabel.Name = "lblLicenseFor"
        Me.LicenseForLabel.Size = New System.Drawing.Size(255, 21)
        Me.LicenseForLabel.TabIndex = 6
        Me.LicenseForLabel.Text = "License for:"
        Me.LicenseForLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(467, 251)
        Me.Controls.Add(Me.LicenseForLabel)
        Me.Controls.Add(Me.LicenseNumberLabel)
        Me.Controls.Add(Me.CompanyLabel)
        Me.Controls.Add(Me.FooterBox)
        Me.Controls.Add(Me.IconBox)
        Me.Controls.Add(Me.LogoBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplash"
        Me.TopMost = True
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend WithEvents FooterBox As System.Windows.Forms.PictureBox
    Friend WithEvents SplashTimer As System.Windows.Forms.Timer
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseNumberLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseForLabel As System.Windows.Forms.Label
End Class
