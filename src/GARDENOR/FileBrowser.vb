Option Strict On
Option Explicit On

Partial Public NotInheritable Class FileBrowser

#Region "Standard Procedures"

    Private Declare Function FindClose Lib "kernel32" (ByVal hFindFile As IntPtr) As Boolean
    ''' <summary>
    ''' Bound to the W entry point, so file names marshal as UTF-16. Every handle returned here must
    ''' be released with FindClose.
    ''' </summary>
    Private Declare Auto Function FindFirstFile Lib "kernel32" Alias "FindFirstFileW" (ByVal lpFileName _
    As String, ByRef lpFindFileData As FindData) As IntPtr
    Private Declare Function FindNextFile Lib "kernel32" Alias _
    "FindNextFileW" (ByVal hFindFile As IntPtr, ByRef lpFindFileDat As FindData) As Boolean

    ''' <summary>
    ''' Windows FILETIME: two 32-bit halves of one 64-bit count of 100-nanosecond intervals since
    ''' 1601, combined as High * 2^32 + Low.
    ''' </summary>
    Private Structure FileTime
        Dim LowDateTime As UInteger
        Dim HighDateTime As UInteger
    End Structure
    ''' <summary>
    ''' Field order and sequential layout must match WIN32_FIND_DATA. Reordering or inserting a
    ''' field shifts every later offset.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, _
   CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Structure FindData
        Dim Attributes As Integer
        Dim CreationTime As FileTime
        Dim LastAccessTime As FileTime
        Dim LastWriteTime As FileTime
        ''' <summary>
        ''' File size is SizeHigh * 2^32 + SizeLow; for example, high 1 and low 0 is 4,294,967,296
        ''' bytes. Both halves are declared signed, so read them as unsigned before combining.
        ''' </summary>
        Dim SizeHigh As Integer
        Dim SizeLow As Integer
        Dim Reserved0 As Integer
        Dim Reserved1 As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, _
       SizeConst:=260)> _
        Public FileName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, _
       SizeConst:=14)> _
        Public AlternateFileName As String
    End Structure

#End Region

#Region "Variable Declarations"

    Private timerdelayedmessages As System.Threading.Timer = Nothing

    Private listing As Boolean = False
    Private _folder As String = String.Empty
    Private _filter As String = "*.*"
    Private showallfiles As Boolean = True 'Show all filetypes by default

    Private enableddragdrop As Boolean = False
    ''' <summary>
    ''' -1 means no item has been clicked yet.
    ''' </summary>
    Private lastclickedindex As Integer = -1
    Private wantedforcedelete As Boolean = False
    Private dragboxfrom As Point

    ''' <summary>
    ''' Starts as a one-element array rather than Nothing, so Length is 1 before any drag.
    ''' </summary>
    Private ddfiles() As String = New String() {""}
    Private filescopied As Integer = 0
    Private filesdeleted As Integer = 0

    Private wantedfrom As String = String.Empty
    Private wantedto As String = String.Empty

    Private newfont As Font = New Font("tahoma", 10)
    Private lastdisplayedindex As Integer = 0


    Private currentlyselecteditems As String = String.Empty
    Private currentfilename As String
    Private sortcolumn As ColumnHeader
    Private lastfolder As String

#End Region

#Region "Public Events"

    Public Delegate Sub ItemCallback(ByVal sender As Object)
    Public Delegate Sub CompletedCallback(ByVal sender As Object)
    Public Delegate Sub ItemAddedCallback(ByVal item As ListViewItem, ByVal servername As String, ByVal showsmessage As Boolean)
    Public Delegate Sub DragEnterCallback(ByVal sender As Object, ByVal e As DragEventArgs)
    Public Delegate Sub DragDropCallback(ByVal sender As Object, ByVal e As DragEventArgs)
    Public Delegate Sub ClickCallback(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub DragOverCallback(ByVal sender As Object, ByVal e As DragEventArgs)
    Public Delegate Sub MouseCallback(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Delegate Sub PathCallback(ByVal filename As String)
    Public Delegate Sub NoticeCallback(ByVal message As String)
    Public Delegate Sub LoadedCallback(ByVal sender As Object, ByVal e As EventArgs)

    Public Event FolderLoaded As LoadedCallback
    Public Event UserSelection As PathCallback
    Public Event ListViewMouseDown As MouseCallback
    Public Event MessageNotice As NoticeCallback
    Public Event lvFoldersDroppedInThis As ItemCallback
    Public Event ListViewDragEnter As DragEnterCallback
    Public Event ListViewDragDrop As DragDropCallback
    Public Event ListViewSelectedItemChanged As ClickCallback
    Public Event ListViewDragOver As DragOverCallback

#End Region

    Public Sub New()
        ' Runs before InitializeComponent, so every designer-created control is still Nothing at
        ' this point.
        Me.SetFolder(String.Empty)
        Me.InitializeComponent()
    End Sub

#Region "Public Members"

    ' Extensions listed besides the machine's program extension held in _filter.
    Private _extensions As String = String.Empty
    Private sortorder As SortOrder = SortOrder.Ascending
    ' A folder typed in the address box, listed by the next refresh.
    Private _typedfolder As String

    ''' <summary>
    ''' Stores the folder without listing it. Both separators are accepted, as frmMain joins paths
    ''' with "\".
    ''' </summary>
    Public Sub SetFolder(ByVal folder As String)
        _typedfolder = Nothing
        _folder = folder.Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim trimmed As String = _folder.TrimEnd(IO.Path.DirectorySeparatorChar)
        If trimmed <> String.Empty AndAlso Not trimmed.EndsWith(":") Then _folder = trimmed
    End Sub

    ''' <summary>
    ''' The address box passes the typed folder on every key; it is listed by the next refresh, and
    ''' until then the file commands go on naming the files of the folder that is shown.
    ''' </summary>
    Public Sub SetSelectPath(ByVal folder As String)
        _typedfolder = folder
    End Sub

    Public Sub SetRoot(ByVal folder As String)
        Me.SetFolder(folder)
        Me.RefreshFiles(False)
    End Sub

    Public ReadOnly Property RootPath() As String
        Get
            Return _folder
        End Get
    End Property

    Public Function GetCurrentPath() As String
        Return _folder
    End Function

    ''' <summary>
    ''' The selected file's full path, as used by the machine commands.
    ''' </summary>
    Public ReadOnly Property CurrentPath() As String
        Get
            Return Me.SelectedFile()
        End Get
    End Property

    ''' <summary>
    ''' The machine's program extension (".nc", "*.nc" or "nc"; several may be separated by ";", ","
    ''' or spaces). Applied by the next refresh.
    ''' </summary>
    Public Sub SetProgramExtension(ByVal extension As String)
        _filter = extension
    End Sub

    ''' <summary>
    ''' Further extensions of the machine that are listed too, written as for SetProgramExtension.
    ''' </summary>
    Public Sub SetOtherExtensions(ByVal extensions As String)
        _extensions = extensions
    End Sub

    ''' <summary>
    ''' Files can be dragged out of the list and dropped onto it.
    ''' </summary>
    Public Sub AllowDragDrop(ByVal allow As Boolean)
        enableddragdrop = allow
        ListView1.AllowDrop = allow
    End Sub

    Public Sub SetShowAllFiles(ByVal showall As Boolean)
        showallfiles = showall
        Me.RefreshFiles(True)
    End Sub

    ''' <summary>
    ''' The grid lines of the list.
    ''' </summary>
    Public Sub ShowGridLines(ByVal showgrid As Boolean)
        ListView1.GridLines = showgrid
    End Sub

    Public Sub SelectedFile(ByVal name As String)
        Me.SelectFile(name)
    End Sub

    ''' <summary>
    ''' Full path of the first selected file, or an empty string.
    ''' </summary>
    Public Function SelectedFile() As String
        If ListView1.SelectedItems.Count = 0 Then Return String.Empty
        Return IO.Path.Combine(_folder, ListView1.SelectedItems(0).Text)
    End Function

    ''' <summary>
    ''' Kind of the selected file (a TransferMode name), None when nothing is selected.
    ''' </summary>
    Public Function FileType() As String
        If ListView1.SelectedItems.Count = 0 Then Return LanguageSession.GetName(LanguageSession.TransferMode.None)
        Return ListView1.SelectedItems(0).SubItems(3).Text
    End Function

    Public ReadOnly Property SelectedMode() As String
        Get
            Return Me.FileType()
        End Get
    End Property

    Public Property Filename() As String
        Get
            Return currentfilename
        End Get
        Set(ByVal value As String)
            Me.SelectFile(value)
        End Set
    End Property

    ''' <summary>
    ''' Selects the file of that name (a full path or a name) alone and remembers it, so a later
    ''' refresh that keeps the selection selects it once it is listed.
    ''' </summary>
    Public Sub SelectFile(ByVal name As String)
        name = NameOfPath(name)
        For Each item As ListViewItem In ListView1.Items
            item.Selected = String.Equals(item.Text, name, StringComparison.OrdinalIgnoreCase)
            If item.Selected Then
                item.Focused = True
                item.EnsureVisible()
            End If
        Next
        currentfilename = name
    End Sub

    Public Function SelectedFiles() As String()
        Dim files As New List(Of String)
        For Each item As ListViewItem In ListView1.SelectedItems
            files.Add(IO.Path.Combine(_folder, item.Text))
        Next
        Return files.ToArray()
    End Function

    Public Function GetSelectedFilenames() As String()
        Return Me.SelectedFiles()
    End Function

    Public Function SelectedCount() As Integer
        Return ListView1.SelectedItems.Count
    End Function

    Public Function SelectedItem() As ListViewItem
        If ListView1.SelectedItems.Count = 0 Then Return Nothing
        Return ListView1.SelectedItems(0)
    End Function

    Public Function GetSelectedItem() As ListViewItem
        Return Me.SelectedItem()
    End Function

    ''' <summary>
    ''' Files of the folder changed on disk: it is listed again, keeping the selection only when
    ''' asked.
    ''' </summary>
    Public Sub SetChanged(ByVal keepselection As Boolean)
        Me.RefreshFiles(keepselection)
    End Sub

    Public Sub Reload(ByVal keepselection As Boolean)
        Me.RefreshFiles(keepselection)
    End Sub

    Public Sub RefreshList()
        Me.RefreshFiles(True)
    End Sub

    ''' <summary>
    ''' Empties the list before a new folder is loaded.
    ''' </summary>
    Public Sub ClearItems()
        ListView1.Items.Clear()
    End Sub

    Public Sub ClearList()
        ListView1.Items.Clear()
        currentfilename = String.Empty
    End Sub

    ''' <summary>
    ''' The list holds nothing to keep between runs: frmMain saves the options it passes in.
    ''' </summary>
    Public Sub SaveState()
    End Sub

    ''' <summary>
    ''' Lists the folder's files that match the machine's extensions (every file while "show all"
    ''' is on), sorted by the last clicked column. Without keepselection nothing stays selected.
    ''' </summary>
    Public Sub RefreshFiles(ByVal keepselection As Boolean)
        If _typedfolder IsNot Nothing Then Me.SetFolder(_typedfolder)
        Dim keep As New List(Of String)
        If keepselection Then
            For Each item As ListViewItem In ListView1.SelectedItems
                keep.Add(item.Text.ToLower())
            Next
            keep.Add(LCase(currentfilename))
        Else
            currentfilename = String.Empty
        End If
        listing = True
        pnlWait.Visible = True
        pnlWait.Refresh()
        ListView1.BeginUpdate()
        ListView1.ListViewItemSorter = Nothing
        ListView1.Items.Clear()
        Try
            If _folder <> String.Empty Then
                Dim patterns() As String = ListedPatterns()
                For Each file As String In IO.Directory.GetFiles(_folder)
                    Dim info As New IO.FileInfo(file)
                    If showallfiles OrElse patterns.Any(Function(pattern) info.Name.ToLower() Like pattern) Then
                        Dim item As ListViewItem = ListView1.Items.Add(info.Name)
                        item.SubItems.Add(info.Length.ToString())
                        item.SubItems.Add(info.Extension.TrimStart("."c).ToUpper())
                        item.SubItems.Add(LanguageSession.GetName(LanguageSession.DetectMode(file)))
                        item.SubItems.Add(info.LastWriteTime.ToString())
                        item.Selected = keep.Contains(info.Name.ToLower())
                    End If
                Next
            End If
        Catch ex As Exception
            RaiseEvent MessageNotice(ex.Message)
        Finally
            Me.SortList()
            ListView1.EndUpdate()
            pnlWait.Visible = False
            listing = False
        End Try
        RaiseEvent FolderLoaded(Me, EventArgs.Empty)
        RaiseEvent ListViewSelectedItemChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Deletes the selected files and lists the folder again; a file that cannot be deleted is
    ''' reported and the others are still deleted.
    ''' </summary>
    Public Sub DeleteSelectedFiles()
        For Each file As String In Me.SelectedFiles()
            Try
                IO.File.Delete(file)
            Catch ex As Exception
                RaiseEvent MessageNotice(ex.Message)
            End Try
        Next
        Me.RefreshFiles(False)
    End Sub

    ''' <summary>
    ''' The lower-case patterns of the machine's extensions, made once for a listing.
    ''' </summary>
    Private Function ListedPatterns() As String()
        Dim patterns As New List(Of String)
        For Each pattern As String In (_filter & ";" & _extensions).Split(New Char() {";"c, ","c, " "c, "|"c}, StringSplitOptions.RemoveEmptyEntries)
            If Not pattern.Contains("*") AndAlso Not pattern.Contains("?") Then pattern = "*." & pattern.TrimStart("."c)
            patterns.Add(pattern.ToLower())
        Next
        Return patterns.ToArray()
    End Function

    Private Shared Function NameOfPath(ByVal path As String) As String
        Return path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
    End Function

    ''' <summary>
    ''' Sorts by the last clicked column, by name at first. Names are put in number order when the
    ''' current machine's numeric sort setting is on.
    ''' </summary>
    Private Sub SortList()
        Dim main As frmMain = TryCast(Me.FindForm(), frmMain)
        Dim numeric As Boolean = True
        If main IsNot Nothing AndAlso main.CurrentMachine IsNot Nothing Then numeric = main.CurrentMachine.ReadBool(StringTable.GetString(-584140454), StringTable.GetString(-584158004), True)
        If sortcolumn Is Nothing Then sortcolumn = ListView1.Columns(0)
        ListView1.ListViewItemSorter = New ColumnSorter(sortcolumn.Index, sortorder, numeric)
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        If sortcolumn Is ListView1.Columns(e.Column) AndAlso sortorder = SortOrder.Ascending Then
            sortorder = SortOrder.Descending
        Else
            sortorder = SortOrder.Ascending
        End If
        sortcolumn = ListView1.Columns(e.Column)
        Me.SortList()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        If listing Then Return
        If ListView1.SelectedItems.Count > 0 Then
            currentfilename = ListView1.SelectedItems(0).Text
            RaiseEvent UserSelection(Me.SelectedFile())
        End If
        RaiseEvent ListViewSelectedItemChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Passes on the second press of a double click on a file (frmMain opens its viewer there).
    ''' </summary>
    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView1.MouseDown
        If e.Clicks > 1 AndAlso ListView1.GetItemAt(e.X, e.Y) IsNot Nothing Then RaiseEvent ListViewMouseDown(Me, e)
    End Sub

    ''' <summary>
    ''' Drags the selected files out as a file drop list. While it lasts, ddfiles holds them, and
    ''' drops back onto this list are not passed on.
    ''' </summary>
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles ListView1.ItemDrag
        If Not enableddragdrop Then Return
        ddfiles = Me.SelectedFiles()
        Try
            ListView1.DoDragDrop(New DataObject(DataFormats.FileDrop, ddfiles), DragDropEffects.Copy Or DragDropEffects.Move)
        Finally
            ddfiles = New String() {""}
        End Try
    End Sub

    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListView1.DragEnter
        If ddfiles(0) = String.Empty Then RaiseEvent ListViewDragEnter(Me, e)
    End Sub

    Private Sub ListView1_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListView1.DragOver
        If ddfiles(0) = String.Empty Then RaiseEvent ListViewDragOver(Me, e)
    End Sub

    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListView1.DragDrop
        If ddfiles(0) <> String.Empty Then Return
        RaiseEvent ListViewDragDrop(Me, e)
        RaiseEvent lvFoldersDroppedInThis(Me)
    End Sub

    ''' <summary>
    ''' The list fills the control, so it carries the control's context menu.
    ''' </summary>
    Protected Overrides Sub OnContextMenuStripChanged(ByVal e As EventArgs)
        ListView1.ContextMenuStrip = Me.ContextMenuStrip
        MyBase.OnContextMenuStripChanged(e)
    End Sub

#End Region

    ''' <summary>
    ''' IComparer for ListView rows by one column. Descending order is the ascending comparison with
    ''' its arguments swapped.
    ''' </summary>
    Private NotInheritable Class ColumnSorter
        Implements IComparer
        Private SortCol As Integer
        Private SortOrder As SortOrder
        Private NumericalSort As Boolean = False
        Public Sub New(ByVal column As Integer, ByVal order As SortOrder, ByVal useNumericLogic As Boolean)
            Me.SortCol = column
            Me.SortOrder = order
            Me.NumericalSort = useNumericLogic
        End Sub


        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' A row without the sort column compares equal to anything, which also avoids indexing
            ' past SubItems.
            If CType(x, ListViewItem).SubItems.Count <= SortCol Then Return 0
            If CType(y, ListViewItem).SubItems.Count <= SortCol Then Return 0
            Dim xtext As String = CType(x, ListViewItem).SubItems(SortCol).Text
            Dim ytext As String = CType(y, ListViewItem).SubItems(SortCol).Text
            If SortOrder = Windows.Forms.SortOrder.Ascending Then
                Select Case SortCol
                    Case 0
                        'Name
                        If Me.NumericalSort Then
                            ' Numeric order applies only when both base names are numbers, so
                            ' "9.nc" comes before "10.nc". If either is not a number, ordinal
                            ' order puts "10.nc" first.
                            If IsNumeric(System.IO.Path.GetFileNameWithoutExtension(xtext)) And IsNumeric(System.IO.Path.GetFileNameWithoutExtension(ytext)) Then
                                Return Val(System.IO.Path.GetFileNameWithoutExtension(xtext)).CompareTo(Val(System.IO.Path.GetFileNameWithoutExtension(ytext)))
                            Else
                                ' Ordinal comparison is case-sensitive: all uppercase letters sort
                                ' before lowercase ones.
                                Return String.CompareOrdinal(xtext, ytext)
                            End If

                        Else
                            Return String.CompareOrdinal(xtext, ytext)
                        End If
                    ' Val reads only leading numeric characters, so the size text must be a plain
                    ' number; "1,024" reads as 1.
                    Case 1
                        'Bytes
                        Return Val(xtext).CompareTo(Val(ytext))
                    Case 2
                        'type
                        Return String.CompareOrdinal(xtext, ytext)
                    Case 3
                        'Kind
                        Return String.CompareOrdinal(xtext, ytext)
                    ' DateTime.Parse uses the current culture. Text it cannot parse throws
                    ' FormatException out of Compare and out of the sort.
                    Case 4
                        'Modified
                        Return DateTime.Parse(xtext).CompareTo(DateTime.Parse(ytext))
                End Select
            Else
                ' Mirrors the ascending branch with x and y swapped in every comparison.
                Select Case SortCol
                    Case 0
                        'Name
                        If Me.NumericalSort Then
                            If IsNumeric(System.IO.Path.GetFileNameWithoutExtension(ytext)) And IsNumeric(System.IO.Path.GetFileNameWithoutExtension(xtext)) Then
                                Return Val(System.IO.Path.GetFileNameWithoutExtension(ytext)).CompareTo(Val(System.IO.Path.GetFileNameWithoutExtension(xtext)))
                            Else
                                Return String.CompareOrdinal(ytext, xtext)
                            End If

                        Else
                            Return String.CompareOrdinal(ytext, xtext)
                        End If

                    Case 1
                        'Bytes
                        Return Val(ytext).CompareTo(Val(xtext))
                    Case 2
                        'type
                        Return String.CompareOrdinal(ytext, xtext)
                    Case 3
                        'Kind
                        Return String.CompareOrdinal(ytext, xtext)
                    Case 4
                        'Modified
                        Return DateTime.Parse(ytext).CompareTo(DateTime.Parse(xtext))
                End Select
            End If
            ' Columns other than 0 to 4 reach here and compare equal.
            Return 0
        End Function

    End Class

End Class
