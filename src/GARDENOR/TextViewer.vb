Option Strict On
Option Explicit On

Partial Public NotInheritable Class TextViewer

    Private loadedcontent As Boolean = False
    Private formlanguage As CLanguage.CLanguage
    Private cFile As String
    Private cd As LanguageSession.TransferMode
    Private cPath As String = String.Empty
    Public DisplayTitle As String
    Public DisplayFooter As String

    Private pagenumber As Integer = 0 'the number of the page being printed.
    Private nextline As Integer = 0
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
        formlanguage = New CLanguage.CLanguage
    End Sub

    ' Demo mode shows and prints only this many lines from the start of the program.
    Private Const choplines As Integer = 20

    Public Property MazakType As String
    Public Property ShowInch As Boolean
    Public Property ShowChop As Boolean
    Public Property ViewInch As Boolean
    Public Property ChopCode As Boolean

    Public Property OpenFilename() As String
        Get
            Return cFile
        End Get
        Set(ByVal value As String)
            cFile = value
        End Set
    End Property

    Public Property OpenFont() As Font
        Get
            Return myfont
        End Get
        Set(ByVal value As Font)
            myfont = value
        End Set
    End Property

    ' The language for the viewer's own texts (page number, cut notice), named as frmView names
    ' its language files.
    Public WriteOnly Property ViewLanguage() As String
        Set(ByVal value As String)
            If value <> String.Empty AndAlso value.ToLower <> "english" Then
                formlanguage.LanguageFile(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Languages\" & value & ".xml")
            End If
        End Set
    End Property

    Public ReadOnly Property MainTextBox() As RichTextBox
        Get
            Return rtbDisplay
        End Get
    End Property

    Public ReadOnly Property ToPrint() As Printing.PrintDocument
        Get
            Return PrintDocument1
        End Get
    End Property

    Public Sub DoOpen()
        Dim lines() As String = IO.File.ReadAllLines(cFile)
        If ChopCode And ShowChop And lines.Length > choplines Then
            ReDim Preserve lines(choplines)
            lines(choplines) = formlanguage.GetText("ViewChop", "(Demo version: the rest of the program is cut.)")
        End If
        rtbDisplay.Font = myfont
        rtbDisplay.Lines = lines
        ' Inch machines print on US Letter, metric ones on A4; Print Setup can still change it.
        If ShowInch And ViewInch Then
            PrintDocument1.DefaultPageSettings.PaperSize = New Printing.PaperSize("Letter", 850, 1100)
        Else
            PrintDocument1.DefaultPageSettings.PaperSize = New Printing.PaperSize("A4", 827, 1169)
        End If
        PrintDocument1.DefaultPageSettings.Landscape = Not portrait
    End Sub

    Public Sub DoPrint()
        PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        nextline = 0
        pagenumber = 0
    End Sub

    ' Each page: DisplayTitle and the program type at the top, the next lines of the program, then
    ' DisplayFooter and the page number at the bottom. The header and footer take pagingsize lines.
    ' The page is laid out in points (Mono's PostScript printing places other units wrongly).
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim area As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
        Dim lineheight As Single = myfont.GetHeight(e.Graphics)
        Dim bodylines As Integer = Math.Max(1, CInt(Math.Floor(area.Height / lineheight)) - 2 * pagingsize)
        Dim lines() As String = rtbDisplay.Lines
        Dim y As Single = area.Top + pagingsize * lineheight
        pagenumber += 1
        e.Graphics.DrawString(DisplayTitle, myfont, Brushes.Black, area.Left, area.Top)
        e.Graphics.DrawString(MazakType, myfont, Brushes.Black, area.Right - e.Graphics.MeasureString(MazakType, myfont).Width, area.Top)
        Do While nextline < lines.Length And bodylines > 0
            e.Graphics.DrawString(lines(nextline), myfont, Brushes.Black, area.Left, y)
            y += lineheight
            nextline += 1
            bodylines -= 1
        Loop
        e.Graphics.DrawString(DisplayFooter, myfont, Brushes.Black, area.Left, area.Bottom - lineheight)
        Dim page As String = String.Format(formlanguage.GetText("ViewPage", "Page {0}"), pagenumber)
        e.Graphics.DrawString(page, myfont, Brushes.Black, area.Right - e.Graphics.MeasureString(page, myfont).Width, area.Bottom - lineheight)
        e.HasMorePages = nextline < lines.Length
    End Sub
End Class
