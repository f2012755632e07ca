Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Reflection
Imports GARDENOR

''' <summary>The viewer: preview from the main window, printing, demo cut, paging.</summary>
<Collection("MainForm")>
Public Class ViewerTests
    Implements IDisposable

    Private ReadOnly root As String = TestEnv.NewFolder()
    Private mainShown As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        If mainShown Then
            TestEnv.CloseMain()
            TestEnv.ClearMachines()
        End If
        Directory.Delete(root, True)
    End Sub

    ''' <summary>A program of n numbered blocks between % lines.</summary>
    Private Function Program(ByVal n As Integer) As String
        Dim f As String = Path.Combine(root, "p" & n & ".nc")
        File.WriteAllLines(f, {"%", "O0100 (P" & n & ")"}.Concat(Enumerable.Range(1, n).Select(Function(i) "N" & i & " G01 X" & i)).Concat({"%"}))
        Return f
    End Function

    Private Shared Function Viewer(ByVal file As String, Optional ByVal chop As Boolean = False) As TextViewer
        Dim v As New TextViewer With {.OpenFilename = file, .DisplayTitle = "TITLE", .DisplayFooter = "FOOT", .MazakType = "Mazak", .ChopCode = chop, .ShowChop = True}
        v.DoOpen()
        Return v
    End Function

    ''' <summary>Prints through the document's own BeginPrint/PrintPage wiring onto bitmaps; returns the pages.</summary>
    Private Shared Function PrintPages(ByVal v As TextViewer, ByVal margins As Rectangle) As List(Of Bitmap)
        Dim raise = Sub(name As String, e As EventArgs) GetType(PrintDocument).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v.ToPrint, {e})
        Dim pages As New List(Of Bitmap)
        Dim more As Boolean = True
        raise("OnBeginPrint", New PrintEventArgs())
        While more
            Dim bmp As New Bitmap(612, 792)
            bmp.SetResolution(72, 72)
            Using g As Graphics = Graphics.FromImage(bmp)
                Dim e As New PrintPageEventArgs(g, margins, New Rectangle(0, 0, 850, 1100), Nothing)
                raise("OnPrintPage", e)
                more = e.HasMorePages
            End Using
            pages.Add(bmp)
        End While
        Return pages
    End Function

    ''' <summary>Whether anything is drawn in the rows top..bottom right of left (points; the pages are 72 dpi).</summary>
    Private Shared Function Inked(ByVal bmp As Bitmap, ByVal top As Integer, ByVal bottom As Integer, Optional ByVal left As Integer = 0) As Boolean
        For y As Integer = Math.Max(0, top) To Math.Min(bmp.Height - 1, bottom)
            For x As Integer = left To bmp.Width - 1 Step 2
                If bmp.GetPixel(x, y).A <> 0 Then Return True
            Next
        Next
        Return False
    End Function

    ' The preview command opens frmView on the selected program.
    <Fact>
    Public Sub Job1_PreviewOpensViewerWithNameTextAndComment()
        Dim f As String = Program(3)
        TestEnv.ClearMachines()
        TestEnv.MakeMachine("Mill", root)
        mainShown = True
        Dim m As frmMain = TestEnv.ShowMain()
        m.EditorPanel.SetRoot(root)
        m.EditorPanel.SelectFile("p3.nc")
        GetType(frmMain).GetMethod("OpenViewer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {m, EventArgs.Empty})
        Dim view As frmView = Application.OpenForms.OfType(Of frmView)().Last()
        Application.DoEvents()
        Dim v As TextViewer = view.Controls.OfType(Of TextViewer)().Single()
        Assert.Contains(f, view.Text)
        Assert.Equal(File.ReadAllLines(view.Filename), v.MainTextBox.Lines.Where(Function(l) l <> "").ToArray())
        Assert.Contains("N3 G01 X3", v.MainTextBox.Text)
        Assert.Equal("P3", v.DisplayTitle)
        Assert.Equal(f, v.DisplayFooter)
        view.Close()
    End Sub

    ' Printing draws title, program and footer on every page, and starts again at page 1.
    <Fact>
    Public Sub Job2_PrintPageDrawsHeaderBodyFooterAndRestarts()
        Dim v As TextViewer = Viewer(Program(3))
        Dim margins As New Rectangle(100, 100, 650, 900)
        Dim pages As List(Of Bitmap) = PrintPages(v, margins)
        Assert.Equal(1, pages.Count)
        ' The margins are 72 to 720 points from the top: title and type there, footer and page
        ' number here, the type and the number on the right half.
        Assert.True(Inked(pages(0), 72, 84))
        Assert.True(Inked(pages(0), 72, 84, 306))
        Assert.True(Inked(pages(0), 708, 720))
        Assert.True(Inked(pages(0), 708, 720, 306))
        Assert.False(Inked(pages(0), 0, 70))
        Assert.False(Inked(pages(0), 730, 791))
        ' Printing again starts from the first line.
        Assert.True(Inked(PrintPages(v, margins)(0), 110, 180))
    End Sub

    ' Paging: every page but the last is full, the lines left over go on the last one.
    <Fact>
    Public Sub Paging_SplitsLongProgramOverPages()
        Dim v As TextViewer = Viewer(Program(200))
        Dim margins As New Rectangle(100, 100, 650, 900)
        Dim perPage As Integer
        Using g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            g.PageUnit = GraphicsUnit.Point
            perPage = CInt(Math.Floor(900 * 0.72F / v.OpenFont.GetHeight(g))) - 6
        End Using
        Dim pages As List(Of Bitmap) = PrintPages(v, margins)
        Assert.Equal(CInt(Math.Ceiling(203 / perPage)), pages.Count)
        ' The title, footer and page number are on the last page too.
        Assert.True(Inked(pages.Last(), 72, 84))
        Assert.True(Inked(pages.Last(), 708, 720))
    End Sub

    ' In demo mode only the start is shown, followed by the notice; a short
    ' program or a machine with the cut turned off shows everything.
    <Fact>
    Public Sub Job3_DemoShowsStartAndNoticeOnly()
        Dim f As String = Program(50)
        Dim cut As String() = Viewer(f, True).MainTextBox.Lines.Where(Function(l) l <> "").ToArray()
        Assert.Equal(File.ReadAllLines(f).Take(20), cut.Take(20))
        Assert.Equal({"(Demo version: the rest of the program is cut.)"}, cut.Skip(20))
        Assert.Equal(1, PrintPages(Viewer(f, True), New Rectangle(100, 100, 650, 900)).Count)
        Dim v As New TextViewer With {.OpenFilename = f, .ChopCode = True, .ShowChop = False}
        v.DoOpen()
        Assert.Equal(File.ReadAllLines(f), v.MainTextBox.Lines.Where(Function(l) l <> "").ToArray())
        Dim g As String = Program(10)
        Assert.Equal(File.ReadAllLines(g), Viewer(g, True).MainTextBox.Lines.Where(Function(l) l <> "").ToArray())
    End Sub

    ' The page follows the machine's units: Letter when both inch options are on, A4 otherwise.
    <Fact>
    Public Sub Paper_FollowsInchOptions()
        Dim f As String = Program(1)
        For Each c In {New With {.Show = True, .Inch = True, .Paper = "Letter"}, New With {.Show = True, .Inch = False, .Paper = "A4"}, New With {.Show = False, .Inch = True, .Paper = "A4"}}
            Dim v As New TextViewer With {.OpenFilename = f, .ShowInch = c.Show, .ViewInch = c.Inch}
            v.DoOpen()
            ' Read from the field: the property refuses to answer without an installed printer.
            Dim paper = GetType(PageSettings).GetField("paperSize", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v.ToPrint.DefaultPageSettings)
            Assert.Equal(c.Paper, DirectCast(paper, PaperSize).PaperName)
        Next
    End Sub
End Class
