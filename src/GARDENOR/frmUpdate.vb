''' <summary>
''' Closes the dialog, first writing a DontShowUpdate value through Settings when the checkbox is
''' ticked; the caller must assign Settings beforehand.
''' </summary>
Public Class frmUpdate
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Settings As cSettings

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        If Me.chkDontShow.Checked = True Then
            Settings.WriteBool("Settings", "DontShowUpdate", False)
        End If

        Me.Close()
    End Sub

End Class
