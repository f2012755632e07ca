''' <summary>
''' Asks which machine a program is converted for. The machines are the .map files beside the
''' executable, in name order, as ConnectionProfile finds them again by index.
''' </summary>
Public Class frmSelectMazak
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstMachines As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lstMachines = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstMachines.Location = New System.Drawing.Point(8, 8)
        Me.lstMachines.Size = New System.Drawing.Size(248, 160)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(88, 176)
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(176, 176)
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(264, 208)
        Me.Controls.Add(Me.lstMachines)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectMazak"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Machine"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The machine files in a folder, sorted by name.
    ''' </summary>
    Public Shared Function Machines(ByVal folder As String) As String()
        Dim files() As String = IO.Directory.GetFiles(folder, "*.map")
        Array.Sort(files, StringComparer.OrdinalIgnoreCase)
        Return files
    End Function

    ''' <summary>
    ''' The index of the chosen machine, or -1 when cancelled or nothing was chosen.
    ''' </summary>
    Public Function ChooseMachine() As Integer
        For Each f As String In Machines(frmMain.SettingsPath())
            lstMachines.Items.Add(IO.Path.GetFileNameWithoutExtension(f))
        Next
        If lstMachines.Items.Count > 0 Then lstMachines.SelectedIndex = 0
        If ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return -1
        Return lstMachines.SelectedIndex
    End Function
End Class
