Option Strict On
Option Explicit On
Imports GARDENOR.Strings

Partial Public NotInheritable Class TextViewer

    Private loadedcontent As Boolean = False
    Private strformlang As CLanguage.CLanguage
    Private cFile As String
    Private cd As LanguageSession.TransferMode
    Private cPath As String = String.Empty
    Public DisplayTitle As String
    Public DisplayFooter As String

    Private stackcountpage As Integer = 0 'the index of the current page.
    Private stackcount As Integer = 0
    Private myfont As Font
    Private nfontsize As Boolean = True

    Private despaginated As Boolean
    Private closedocwhendone As Boolean = False
    Private pagingsize As Integer = 3

    Private portrait As Boolean = False

    Private gui As LanguageSession = New LanguageSession

    Public Sub New()
        InitializeComponent()
        myfont = New Font("tahoma", 10)
        ' This is a separate CLanguage from the one held inside gui. A file loaded into either
        ' does not reach the other.
        strformlang = New CLanguage.CLanguage
    End Sub
End Class
