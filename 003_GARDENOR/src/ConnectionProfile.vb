Public NotInheritable Class ConnectionProfile
    Private portname As String
    Private protocol As String
    Private profilename As String
    Private address As String
    Private remark As String = String.Empty
    Private connected As Boolean
    Private baudrate As Integer
    Private sourcefile As String
    Private destfile As String
    Private extension As String
    Private machine As Integer = -1

    ''' <summary>
    ''' Only the profile name is set here; port, protocol, address and baud rate keep their type
    ''' defaults until assigned.
    ''' </summary>
    Public Sub New(Optional ByVal name As String = "?")
        profilename = name
    End Sub

    Public Sub setSourceFileName(ByVal file As String)
        sourcefile = file
    End Sub

    Public Sub setDestFileName(ByVal file As String)
        destfile = file
    End Sub

    ''' <summary>
    ''' The index of a machine among the .map files in the profile's folder (as frmSelectMazak lists
    ''' them), -1 for none; protocol takes that machine's type.
    ''' </summary>
    Public Sub setCurrentMachine(ByVal index As Integer)
        machine = index
        If index >= 0 Then protocol = New cSettings(frmSelectMazak.Machines(profilename)(index)).Setting(StringTable.GetString(-584140448), LanguageSession.GetName(LanguageSession.TransferMode.None))
    End Sub

    Public Sub setExtension(ByVal ext As String)
        extension = ext
    End Sub

    ''' <summary>
    ''' Writes the source text program to the destination, its extension replaced by the program
    ''' extension, in tape form; a new opening % line names the machine's type, as DetectMode reads
    ''' it. Without a machine nothing is written.
    ''' </summary>
    Public Sub StartConvertAsciiToEsp()
        If machine < 0 Then Return
        Dim target As String = IO.Path.ChangeExtension(destfile, extension)
        LanguageSession.FileRepair(sourcefile, target)
        Dim mode As LanguageSession.TransferMode = LanguageSession.LookupLanguage(protocol)
        Dim text As String = IO.File.ReadAllText(target, System.Text.Encoding.Default)
        If mode <> LanguageSession.TransferMode.None AndAlso text.StartsWith("%" & vbCrLf) Then
            IO.File.WriteAllText(target, "%" & LanguageSession.GetName(mode) & text.Substring(1), System.Text.Encoding.Default)
        End If
    End Sub
End Class
