' Shows a file in an embedded viewer/editor control and lets the user print it. The caller fills
' the public fields before showing the form. Load translates the form and hands the preview
' language and the inch and chop flags to the viewer. Shown then sets the title, footer, machine
' display options and font, and opens the file while a wait label is visible.
Imports System.IO
Public Class frmView
    Public OrgFilename As String
    Public Filename As String
    Public FileComment As String
    Public ShownFilename As String
    Public MazakType As String
    Public PreviewLanguage As String
    Public Inch As Boolean = False
    Private Language As New cLanguage.CLanguage
    Public Chop As Boolean = False
    Private Sub frmView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sLanguage As String = frmMain.Settings.ReadString("Global", "Language", String.Empty)
        ' Translation runs only when a language is set and it is not English; the file is read
        ' from the Languages folder beside the executable.
        If sLanguage <> String.Empty And sLanguage.ToLower <> "english" Then
            Language.LanguageFile(Path.GetDirectoryName(Application.ExecutablePath) & "\Languages\" & sLanguage & ".xml")
            Language.Translate(Me)
        End If
        MazFileView.ViewLanguage = PreviewLanguage
        MazFileView.ViewInch = Inch
        MazFileView.ChopCode = Chop
    End Sub
    Private Sub frmView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        lblPleaseWait.Show()
        ' Update paints the label now, because the UI thread cannot repaint during the blocking
        ' DoOpen call below.
        lblPleaseWait.Update()
        Me.Text = String.Format(Language.GetText("FileView", "File Viewer/Editor - {0}"), OrgFilename)
        MazFileView.OpenFilename = Filename
        MazFileView.DisplayTitle = FileComment
        MazFileView.DisplayFooter = OrgFilename
        MazFileView.MazakType = MazakType
        MazFileView.ShowInch = frmMain.CurrentMachine.ReadBool("Global", "ViewInch", True)
        MazFileView.ShowChop = frmMain.CurrentMachine.ReadBool("Global", "ViewChop", True)
        If frmMain.CurrentMachine.ReadBool("Global", "UseCustomFont", False) Then
            ' Only applies when UseCustomFont is true; if the keys are absent the font falls back
            ' to Arial 8.
            MazFileView.OpenFont = New Font(frmMain.CurrentMachine.ReadString("Global", "CustomFontName", "Arial"), frmMain.CurrentMachine.ReadInteger("Global", "CustomFontSize", 8))
        End If

        MazFileView.DoOpen()
        ' Puts the caret at the start of the opened text.
        MazFileView.MainTextBox.SelectionStart = 0
        lblPleaseWait.Hide()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintDialog1.Document = MazFileView.ToPrint
        ' Printing happens only when the user confirms with OK; cancelling prints nothing.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then MazFileView.DoPrint()
    End Sub
    Private Sub btnPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSetup.Click
        PageSetupDialog1.Document = MazFileView.ToPrint
        PageSetupDialog1.ShowDialog()
    End Sub
End Class
