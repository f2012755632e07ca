Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Wraps one CLanguage instance; the language file is loaded in the constructor or by
''' LoadLanguage. Also the program-file tools: a program file is plain text in tape form, a `%`
''' line, blocks, a closing `%`; the first block's O word is the program number and the text in
''' parentheses on it is the file comment.
''' </summary>
Public NotInheritable Class LanguageSession
    Private currentfile As String = String.Empty
    Private language As GARDENOR.cLanguage.CLanguage = New GARDENOR.cLanguage.CLanguage

    ''' <summary>A program's mode; its name is its text.</summary>
    Public Enum TransferMode
        None
        Plain
        Text
        Ascii
        GTX_
        RMT_
        VNC_
    End Enum

    ''' <summary>The kind of a file, as FileCheck tells it.</summary>
    Public Enum LicenseStatus
        TypeOther
        TypeText
        TypeMazak
        TypeZip
        TypeMazakZip
        TypeMfile
        Avery
        Glabels
        lblTemplate
        Maco
        Posey
        Rill
        tlTemplate
    End Enum

    ' Program files are written without a byte order mark, which a machine would read as part of
    ' the program (Mono's Encoding.Default writes one).
    Private Shared ReadOnly FileEncoding As Encoding = New UTF8Encoding(False)
    Private Shared ReadOnly CommentRule As New Regex("\(([^)]*)\)?")
    Private Shared ReadOnly WordRule As New Regex("^[A-Za-z][-+.0-9]*")

    Public Sub New(Optional ByVal file As String = "")
        language.LanguageFile(file)
    End Sub

    ''' <summary>Loads a language file; its texts name the item types of each mode.</summary>
    Public Sub LoadLanguage(ByVal languageFile As String)
        language.LanguageFile(languageFile)
    End Sub

    ''' <summary>The mode a text names (a name such as "GTX_" or a number such as "4"), None when it names none.</summary>
    Public Shared Function LookupLanguage(ByVal text As String) As TransferMode
        Dim mode As TransferMode
        If [Enum].TryParse(Trim(text), True, mode) AndAlso [Enum].IsDefined(GetType(TransferMode), mode) Then Return mode
        Return TransferMode.None
    End Function

    Public Shared Function GetName(ByVal mode As TransferMode) As String
        Return mode.ToString()
    End Function

    ''' <summary>
    ''' A file shows its mode on its first line: None when the file is missing or empty; the mode
    ''' named after the `%` of a tape-form file ("%GTX_"), Plain when that names none; Text for a
    ''' file that does not start with a `%` line.
    ''' </summary>
    Public Shared Function DetectMode(ByVal file As String) As TransferMode
        If Not IO.File.Exists(file) Then Return TransferMode.None
        Dim first As String = IO.File.ReadLines(file, FileEncoding).Select(Function(l) l.Trim()).FirstOrDefault(Function(l) l <> String.Empty)
        If first Is Nothing Then Return TransferMode.None
        If Not first.StartsWith("%") Then Return TransferMode.Text
        Dim mode As TransferMode = LookupLanguage(first.Substring(1))
        Return If(mode = TransferMode.None, TransferMode.Plain, mode)
    End Function

    Public Function IsMode(ByVal file As String, ByVal mode As TransferMode) As Boolean
        Return DetectMode(file) = mode
    End Function

    ''' <summary>The program's first block, empty when it has none.</summary>
    Public Shared Function ReadBMPStr(ByVal file As String) As String
        Dim lines As List(Of String) = SplitLines(ReadText(file))
        Dim blocks As List(Of Integer) = BlockLines(lines)
        Return If(blocks.Count = 0, String.Empty, lines(blocks(0)).Trim())
    End Function

    ''' <summary>The file comment: the text in parentheses on the first block.</summary>
    Public Shared Function FileComment(ByVal file As String) As String
        Dim m As Match = CommentRule.Match(ReadBMPStr(file))
        Return If(m.Success, m.Groups(1).Value, String.Empty)
    End Function

    ''' <summary>
    ''' Writes the file comment, cut to 32 characters: replaces the text in parentheses on the first
    ''' block or adds it to the block, and keeps the rest of the file as it was.
    ''' </summary>
    Public Shared Sub FileComment(ByVal file As String, ByVal comment As String)
        Dim lines As List(Of String) = SplitLines(IO.File.ReadAllText(file, FileEncoding))
        Dim blocks As List(Of Integer) = BlockLines(lines)
        comment = Left(comment, 32)
        If blocks.Count = 0 Then
            If comment = String.Empty Then Return
            ' A file without blocks gets a comment block after its % line.
            Dim at As Integer = If(lines.Count > 0 AndAlso lines(0).Trim().StartsWith("%"), 1, 0)
            If at = 1 AndAlso Not lines(0).EndsWith(vbLf) AndAlso Not lines(0).EndsWith(vbCr) Then lines(0) &= vbCrLf
            lines.Insert(at, "(" & comment & ")" & vbCrLf)
        Else
            Dim line As String = lines(blocks(0))
            Dim body As String = line.TrimEnd(ChrW(13), ChrW(10))
            Dim m As Match = CommentRule.Match(body)
            If m.Success Then
                body = body.Remove(m.Groups(1).Index, m.Groups(1).Length).Insert(m.Groups(1).Index, comment)
            ElseIf comment <> String.Empty Then
                body = body.TrimEnd() & " (" & comment & ")"
            End If
            lines(blocks(0)) = body & line.Substring(line.TrimEnd(ChrW(13), ChrW(10)).Length)
        End If
        IO.File.WriteAllText(file, String.Join(String.Empty, lines), FileEncoding)
    End Sub

    ''' <summary>
    ''' Writes the program of source to target in tape form: CR LF line ends, a `%` line added at
    ''' the start and the end where missing. Source is left as it is unless it is the target.
    ''' False when source cannot be read or target cannot be written.
    ''' </summary>
    Public Shared Function FileRepair(ByVal source As String, ByVal target As String) As Boolean
        Try
            Dim text As String = IO.File.ReadAllText(source, FileEncoding).Trim(ChrW(13), ChrW(10))
            Dim lines As New List(Of String)
            If text <> String.Empty Then lines.AddRange(Regex.Split(text, "\r\n|\n|\r"))
            If lines.Count = 0 OrElse Not lines(0).StartsWith("%") Then lines.Insert(0, "%")
            If lines.Count = 1 OrElse Not lines(lines.Count - 1).StartsWith("%") Then lines.Add("%")
            IO.File.WriteAllText(target, String.Join(vbCrLf, lines) & vbCrLf, FileEncoding)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The items of a program: its blocks that carry a comment, as the block's address letter (named
    ''' by the language text of the mode, when there is one), its first word, the rest of the block
    ''' and the comment. The four arrays come back the same length; with no items they keep one empty
    ''' element, as the callers size them (AnalyzeFile writes index 0 of a .bmp program).
    ''' </summary>
    Public Sub ReadItems(ByVal file As String, ByVal mode As TransferMode, ByRef types As String(), ByRef titles As String(), ByRef values As String(), ByRef comments As String())
        Dim t As New List(Of String), ti As New List(Of String), v As New List(Of String), c As New List(Of String)
        Dim lines As List(Of String) = SplitLines(ReadText(file))
        For Each i As Integer In BlockLines(lines)
            Dim m As Match = CommentRule.Match(lines(i))
            If m.Success Then
                Dim rest As String = lines(i).Remove(m.Index, m.Length).Trim()
                Dim word As String = WordRule.Match(rest).Value
                t.Add(If(word = String.Empty, String.Empty, language.GetText(GetName(mode), Left(word, 1), Left(word, 1))))
                ti.Add(word)
                v.Add(rest.Substring(word.Length).Trim())
                c.Add(m.Groups(1).Value)
            End If
        Next
        If t.Count = 0 Then t.Add("") : ti.Add("") : v.Add("") : c.Add("")
        types = t.ToArray() : titles = ti.ToArray() : values = v.ToArray() : comments = c.ToArray()
    End Sub

    ''' <summary>
    ''' The kind of a file: a zip archive (".amz" or another extension) by its contents, a text program
    ''' when it holds text only, otherwise TypeOther (also for a missing or empty file).
    ''' </summary>
    Public Shared Function FileCheck(ByVal path As String) As LicenseStatus
        If Not IO.File.Exists(path) Then Return LicenseStatus.TypeOther
        Dim bytes As Byte() = IO.File.ReadAllBytes(path)
        If bytes.Length >= 4 AndAlso bytes(0) = &H50 AndAlso bytes(1) = &H4B AndAlso bytes(2) = 3 AndAlso bytes(3) = 4 Then
            Return If(IO.Path.GetExtension(path).ToLower() = ".amz", LicenseStatus.TypeMazakZip, LicenseStatus.TypeZip)
        End If
        If bytes.Length = 0 OrElse bytes.Any(Function(b) b < 32 AndAlso b <> 9 AndAlso b <> 10 AndAlso b <> 13) Then Return LicenseStatus.TypeOther
        Return LicenseStatus.TypeText
    End Function

    ''' <summary>A file name built from the machine name and the date, e.g. "Mill_19740101".</summary>
    Public Shared Function DefaultFileName(ByVal machine As String, ByVal day As Date) As String
        Return machine & "_" & day.ToString("yyyyMMdd")
    End Function

    ''' <summary>Whether the file can be opened for writing (a missing file can), trying that many times.</summary>
    Public Shared Function CanWrite(ByVal file As String, ByVal tries As Integer) As Boolean
        For i As Integer = 1 To tries
            Try
                If Not IO.File.Exists(file) Then Return True
                IO.File.Open(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                Return True
            Catch ex As Exception
                Threading.Thread.Sleep(200)
            End Try
        Next
        Return False
    End Function

    Private Shared Function ReadText(ByVal file As String) As String
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file, FileEncoding), String.Empty)
    End Function

    ''' <summary>The lines of a text, each with its own line end.</summary>
    Private Shared Function SplitLines(ByVal text As String) As List(Of String)
        Return (From m As Match In Regex.Matches(text, "[^\r\n]*(\r\n|\n|\r)|[^\r\n]+$") Select m.Value).ToList()
    End Function

    ''' <summary>Indexes of the blocks: the non-empty lines after the opening % line, up to the closing %.</summary>
    Private Shared Function BlockLines(ByVal lines As List(Of String)) As List(Of Integer)
        Dim blocks As New List(Of Integer)
        Dim opened As Boolean = False
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("%") Then
                If opened OrElse blocks.Count > 0 Then Exit For
                opened = True
            ElseIf s <> String.Empty Then
                blocks.Add(i)
            End If
        Next
        Return blocks
    End Function
End Class
