Public NotInheritable Class ConnectionProfile
    Private portname As String
    Private protocol As String
    Private machinefolder As String
    Private address As String
    Private remark As String = String.Empty
    Private connected As Boolean
    Private baudrate As Integer
    Private sourcefile As String
    Private destfile As String
    Private extension As String
    Private machine As Integer = -1

    ''' <summary>
    ''' Only the machine folder is set here; port, protocol, address and baud rate keep their type
    ''' defaults until assigned.
    ''' </summary>
    Public Sub New(Optional ByVal folder As String = "?")
        machinefolder = folder
    End Sub

    Public Sub setSourceFileName(ByVal file As String)
        sourcefile = file
    End Sub

    Public Sub setDestFileName(ByVal file As String)
        destfile = file
    End Sub

    ''' <summary>
    ''' The index of a machine among the .map files in the profile's folder (as frmSelectMazak lists
    ''' them), -1 for none; protocol takes that machine's type from its settings file, named as
    ''' frmMain names the current machine's.
    ''' </summary>
    Public Sub setCurrentMachine(ByVal index As Integer)
        machine = index
        If index < 0 Then Return
        Dim name As String = IO.Path.GetFileNameWithoutExtension(frmSelectMazak.Machines(machinefolder)(index))
        protocol = New cSettings(machinefolder & StringTable.GetString(-584131729) & name & StringTable.GetString(-584163616)).Setting(StringTable.GetString(-584140448), LanguageSession.GetName(LanguageSession.TransferMode.None))
    End Sub

    Public Sub setExtension(ByVal ext As String)
        extension = ext
    End Sub

    ''' <summary>
    ''' Writes the source text program to the destination, its extension replaced by the program
    ''' extension, in tape form; a bare opening % gets the machine's type after it, as DetectMode
    ''' reads it. Without a machine, or when the source cannot be read, nothing is written.
    ''' </summary>
    Public Sub StartConvertAsciiToEsp()
        If machine < 0 Then Return
        Dim target As String = IO.Path.ChangeExtension(destfile, extension)
        If Not LanguageSession.FileRepair(sourcefile, target) Then Return
        Dim mode As LanguageSession.TransferMode = LanguageSession.LookupLanguage(protocol)
        ' Edited as bytes, so the text keeps the encoding FileRepair wrote it in.
        Dim bytes As New List(Of Byte)(IO.File.ReadAllBytes(target))
        Dim at As Integer = bytes.IndexOf(CByte(AscW("%"c))) + 1
        If mode <> LanguageSession.TransferMode.None AndAlso bytes(at) = 13 Then
            bytes.InsertRange(at, System.Text.Encoding.ASCII.GetBytes(LanguageSession.GetName(mode)))
            IO.File.WriteAllBytes(target, bytes.ToArray())
        End If
    End Sub
End Class
