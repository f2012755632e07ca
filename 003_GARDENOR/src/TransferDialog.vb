Imports System.IO.Ports
Imports System.IO
Imports GARDENOR.Strings

Partial Public NotInheritable Class TransferDialog
    Public Outcome As TransferResult
    Private projectfile As String
    Public ResultPath As String
    Public TargetName As String
    Private toname As String
    Private fromname As String
    Private filename As String
    Private starttime As DateTime

    Public Sub New(ByVal file As String, ByVal target As String)
        InitializeComponent()
        ' Unless the lower-cased file name already matches, a fixed suffix is appended.
        ' projectfile and ResultPath both use the extended path.
        If Path.GetFileName(file).ToLower() <> StringTable.Decode(-584142259) Then
            file &= StringTable.Decode(-584142210)
        End If
        Dim ini As New GARDENOR.cIni(file)
        projectfile = file
        TargetName = target
        toname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142307), String.Empty)
        fromname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142332), String.Empty)
        ResultPath = GetOutputPath(projectfile, TargetName)
        ' The timer starts only after every field above is set.
        tmrTimer.Enabled = True
    End Sub
End Class
