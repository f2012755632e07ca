Public NotInheritable Class ConnectionProfile
    Private portname As String
    Private protocol As String
    Private profilename As String
    Private address As String
    Private remark As String = String.Empty
    Private connected As Boolean
    Private baudrate As Integer

    ''' <summary>
    ''' Only the profile name is set here; port, protocol, address and baud rate keep their type
    ''' defaults until assigned.
    ''' </summary>
    Public Sub New(Optional ByVal name As String = "?")
        profilename = name
    End Sub
End Class
