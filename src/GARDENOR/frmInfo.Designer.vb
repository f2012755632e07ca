<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FileCommentBox = New System.Windows.Forms.TextBox()
        Me.FileCommentLabel = New System.Windows.Forms.Label()
        Me.DetailsList = New System.Windows.Forms.ListView()
        Me.DetailColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DetailColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DetailColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DetailColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileContentsLabel = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.FileNameLabel = New System.Windows.Forms.Label()
        Me.LocationLabel = New System.Windows.Forms.Label()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.LastModifiedLabel = New System.Windows.Forms.Label()
        Me.LastModifiedBox = New System.Windows.Forms.TextBox()
        Me.SizeBox = New System.Windows.Forms.TextBox()
        Me.LocationBox = New System.Windows.Forms.TextBox()
        Me.FileNameBox = New System.Windows.Forms.TextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SecondaryToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewButton = New System.Windows.Forms.Button()
        Me.MoveButton = New System.Windows.Forms.Button()
        Me.PrimaryToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MoveFolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'FileCommentBox
        '
        Me.FileCommentBox.Location = New System.Drawing.Point(139, 151)
        Me.FileCommentBox.Name = "txtFileComment"
        Me.FileCommentBox.Size = New System.Drawing.Size(367, 21)
        Me.FileCommentBox.TabIndex = 0
        Me.SecondaryToolTip.SetToolTip(Me.FileCommentBox, "Only first 32 chars of file comment can be modified externaly")
        '
        'FileCommentLabel
        '
        Me.FileCommentLabel.AutoSize = True
        Me.FileCommentLabel.Location = New System.Drawing.Point(31, 154)
        Me.FileCommentLabel.Name = "lblFileComment"
        Me.FileCommentLabel.Size = New System.Drawing.Size(90, 13)
        Me.FileCommentLabel.TabIndex = 1
        Me.FileCommentLabel.Text = "Comentario:"
        '
        'DetailsList
        '
        Me.DetailsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DetailColumnHeader1, Me.DetailColumnHeader2, Me.DetailColumnHeader3, Me.DetailColumnHeader4})
        Me.DetailsList.FullRowSelect = True
        Me.DetailsList.Location = New System.Drawing.Point(34, 210)
        Me.DetailsList.MultiSelect = False
        Me.DetailsList.Name = "lvDetails"
        Me.DetailsList.Size = New System.Drawing.Size(472, 136)
        Me.DetailsList.TabIndex = 2
        Me.DetailsList.UseCompatibleStateImageBehavior = False
        Me.DetailsList.View = System.Windows.Forms.View.Details
        '
        'DetailColumnHeader1
        '
        Me.DetailColumnHeader1.Text = "Tipo"
        Me.DetailColumnHeader1.Width = 88
        '
        'DetailColumnHeader2
        '
        Me.DetailColumnHeader2.Text = "Titulo"
        Me.DetailColumnHeader2.Width = 198
        '
        'DetailColumnHeader3
        '
        Me.DetailColumnHeader3.Text = "Valor"
        Me.DetailColumnHeader3.Width = 67
        '
        'DetailColumnHeader4
        '
        Me.DetailColumnHeader4.Text = "Comment"
        Me.DetailColumnHeader4.Width = 70
        '
        'FileContentsLabel
        '
        Me.FileContentsLabel.AutoSize = True
        Me.FileContentsLabel.Location = New System.Drawing.Point(31, 194)
        Me.FileContentsLabel.Name = "lblFileContents"
        Me.FileContentsLabel.Size = New System.Drawing.Size(63, 13)
        Me.FileContentsLabel.TabIndex = 3
        Me.FileContentsLabel.Text = "Contenido"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(431, 357)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Guardar"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'FileNameLabel
        '
        Me.FileNameLabel.AutoSize = True
        Me.FileNameLabel.Location = New System.Drawing.Point(31, 30)
        Me.FileNameLabel.Name = "lblFileName"
        Me.FileNameLabel.Size = New System.Drawing.Size(56, 13)
        Me.FileNameLabel.TabIndex = 5
        Me.FileNameLabel.Text = "Archivo:"
        '
        'LocationLabel
        '
        Me.LocationLabel.AutoSize = True
        Me.LocationLabel.Location = New System.Drawing.Point(31, 58)
        Me.LocationLabel.Name = "lblLocation"
        Me.LocationLabel.Size = New System.Drawing.Size(39, 13)
        Me.LocationLabel.TabIndex = 6
        Me.LocationLabel.Text = "Ruta:"
        '
        'SizeLabel
        '
        Me.SizeLabel.AutoSize = True
        Me.SizeLabel.Location = New System.Drawing.Point(31, 86)
        Me.SizeLabel.Name = "lblSize"
        Me.SizeLabel.Size = New System.Drawing.Size(53, 13)
        Me.SizeLabel.TabIndex = 7
        Me.SizeLabel.Text = "Tamaño:"
        '
        'LastModifiedLabel
        '
        Me.LastModifiedLabel.AutoSize = True
        Me.LastModifiedLabel.Location = New System.Drawing.Point(31, 115)
        Me.LastModifiedLabel.Name = "lblLastModified"
        Me.LastModifiedLabel.Size = New System.Drawing.Size(102, 13)
        Me.LastModifiedLabel.TabIndex = 8
        Me.LastModifiedLabel.Text = "Ultima modificación:"
        '
        'LastModifiedBox
        '
        Me.LastModifiedBox.Enabled = False
        Me.LastModifiedBox.Location = New System.Drawing.Point(139, 112)
        Me.LastModifiedBox.Name = "txtLastModified"
        Me.LastModifiedBox.Size = New System.Drawing.Size(191, 21)
        Me.LastModifiedBox.TabIndex = 9
        '
        'SizeBox
        '
        Me.SizeBox.Enabled = False
        Me.SizeBox.Location = New System.Drawing.Point(139, 83)
        Me.SizeBox.Name = "txtSize"
        Me.SizeBox.Size = New System.Drawing.Size(191, 21)
        Me.SizeBox.TabIndex = 10
        '
        'LocationBox
        '
        Me.LocationBox.Enabled = False
        Me.LocationBox.Location = New System.Drawing.Point(139, 55)
        Me.LocationBox.Name = "txtLocation"
        Me.LocationBox.Size = New System.Drawing.Size(313, 21)
        Me.LocationBox.TabIndex = 11
        '
        'FileNameBox
        '
        Me.FileNameBox.Location = New System.Drawing.Point(139, 27)
        Me.FileNameBox.Name = "txtFileName"
        Me.FileNameBox.Size = New System.Drawing.Size(313, 21)
        Me.FileNameBox.TabIndex = 12
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(458, 27)
        Me.BrowseButton.Name = "btnBrowse"
        Me.BrowseButton.Size = New System.Drawing.Size(47, 20)
        Me.BrowseButton.TabIndex = 13
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "mds"
        Me.SaveFileDialog.Title = "Guardar Archivo"
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(350, 357)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 14
        Me.CancelButton.Text = "Cancelar"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SecondaryToolTip
        '
        Me.SecondaryToolTip.IsBalloon = True
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(34, 357)
        Me.PreviewButton.Name = "btnPreview"
        Me.PreviewButton.Size = New System.Drawing.Size(115, 23)
        Me.PreviewButton.TabIndex = 15
        Me.PreviewButton.Text = "Previsualizar Archivo"
        Me.PreviewButton.UseVisualStyleBackColor = True
        '
        'MoveButton
        '
        Me.MoveButton.Location = New System.Drawing.Point(458, 55)
        Me.MoveButton.Name = "btnMove"
        Me.MoveButton.Size = New System.Drawing.Size(47, 20)
        Me.MoveButton.TabIndex = 16
        Me.MoveButton.Text = "..."
        Me.MoveButton.UseVisualStyleBackColor = True
        '
        'PrimaryToolTip
        '
        Me.PrimaryToolTip.IsBalloon = True
        '
        'frmInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 405)
        Me.Controls.Add(Me.MoveButton)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.FileNameBox)
        Me.Controls.Add(Me.LocationBox)
        Me.Controls.Add(Me.SizeBox)
        Me.Controls.Add(Me.LastModifiedBox)
        Me.Controls.Add(Me.LastModifiedLabel)
        Me.Controls.Add(Me.SizeLabel)
        Me.Controls.Add(Me.LocationLabel)
        Me.Controls.Add(Me.FileNameLabel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.FileContentsLabel)
        Me.Controls.Add(Me.DetailsList)
        Me.Controls.Add(Me.FileCommentLabel)
        Me.Controls.Add(Me.FileCommentBox)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "|EditInfo|"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FileCommentBox As System.Windows.Forms.TextBox
    Friend WithEvents FileCommentLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsList As System.Windows.Forms.ListView
    Friend WithEvents DetailColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetailColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetailColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetailColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileContentsLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents LocationLabel As System.Windows.Forms.Label
    Friend WithEvents SizeLabel As System.Windows.Forms.Label
    Friend WithEvents LastModifiedLabel As System.Windows.Forms.Label
    Friend WithEvents LastModifiedBox As System.Windows.Forms.TextBox
    Friend WithEvents SizeBox As System.Windows.Forms.TextBox
    Friend WithEvents LocationBox As System.Windows.Forms.TextBox
    Friend WithEvents FileNameBox As System.Windows.Forms.TextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PreviewButton As System.Windows.Forms.Button
    Friend WithEvents MoveButton As System.Windows.Forms.Button
    Friend WithEvents PrimaryToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MoveFolderDialog As System.Windows.Forms.FolderBrowserDialog
End Class
