Imports System.IO
Imports GARDENOR.Strings

Partial Public NotInheritable Class TransferHistoryForm
    Private projectfile As String
    Public OutputPath As String
    Public TargetName As String
    Private toname As String
    Private fromname As String
    Private sourcepath As String
    Private targetpath As String
    Private _filename As String
    Private starttime As DateTime

    Public Sub New(ByVal file As String, ByVal target As String)
        InitializeComponent()
        ' A fixed suffix is appended unless the lower-cased file name already matches. All three
        ' paths below are derived from the result.
        If Path.GetFileName(file).ToLower() <> StringTable.Decode(-584142259) Then
            file &= StringTable.Decode(-584142210)
        End If
        Dim ini As New cIni(file)
        projectfile = file
        TargetName = target
        toname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142307), String.Empty)
        fromname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142332), String.Empty)
        OutputPath = GetOutputPath(projectfile, TargetName)
        sourcepath = GetSourcePath(projectfile, TargetName)
        targetpath = GetTargetPath(projectfile, TargetName)
        tmrTimer.Enabled = True
        ' Wired here rather than with Handles, once per form instance.
        AddHandler Me.Shown, AddressOf TransferHistoryForm_Shown
    End Sub
End Class
