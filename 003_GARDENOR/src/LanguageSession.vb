''' <summary>
''' Wraps one CLanguage instance; the language file is loaded once, in the constructor.
''' </summary>
Public NotInheritable Class LanguageSession
    Private currentfile As String = String.Empty
    Private language As GARDENOR.cLanguage.CLanguage = New GARDENOR.cLanguage.CLanguage

    Public Sub New(Optional ByVal file As String = "")
        language.LanguageFile(file)
    End Sub
End Class
