''' <summary>
''' Picks a folder (Path) and a file name (Filename); both come back changed when the dialog
''' closes with OK.
''' </summary>
Public Class frmBrowse
    Inherits Form

    ''' <summary>
    ''' PathBox is the only store for the folder; Path reads and writes its text, so whatever the
    ''' user types here is returned too.
    ''' </summary>
    Friend WithEvents PathBox As New TextBox With {.Location = New Point(12, 12), .Width = 300}
    Friend WithEvents FolderButton As New Button With {.Location = New Point(318, 11), .Size = New Size(40, 22), .Text = "..."}
    Friend WithEvents FilenameBox As New TextBox With {.Location = New Point(12, 42), .Width = 346}
    ''' <summary>
    ''' Setting DialogResult on each button closes the dialog with that result on click, so neither
    ''' button needs a handler.
    ''' </summary>
    Friend WithEvents OKButton As New Button With {.Location = New Point(202, 74), .Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents CancelBrowseButton As New Button With {.Location = New Point(283, 74), .Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Friend FolderDialog As New FolderBrowserDialog

    Public Sub New()
        Controls.AddRange(New Control() {PathBox, FolderButton, FilenameBox, OKButton, CancelBrowseButton})
        ClientSize = New Size(370, 108)
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ' These two assignments make Enter act as OK and Escape act as Cancel.
        AcceptButton = OKButton
        CancelButton = CancelBrowseButton
    End Sub

    ''' <summary>
    ''' Path and Filename have no backing fields, so values set before ShowDialog appear as the
    ''' boxes' starting text.
    ''' </summary>
    Public Property Path() As String
        Get
            Return PathBox.Text
        End Get
        Set(ByVal value As String)
            PathBox.Text = value
        End Set
    End Property

    Public Property Filename() As String
        Get
            Return FilenameBox.Text
        End Get
        Set(ByVal value As String)
            FilenameBox.Text = value
        End Set
    End Property

    Private Sub PickFolder(ByVal sender As Object, ByVal e As EventArgs) Handles FolderButton.Click
        ' The picker opens at the typed folder; cancelling it leaves PathBox unchanged.
        FolderDialog.SelectedPath = PathBox.Text
        If FolderDialog.ShowDialog(Me) = DialogResult.OK Then PathBox.Text = FolderDialog.SelectedPath
    End Sub
End Class
