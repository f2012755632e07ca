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
       SizeConst:=520)> _
        Public FileName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, _
       SizeConst:=28)> _
        Public AlternateFileName As String
    End Structure

#End Region

#Region "Variable Declarations"

    Private timerdelayedmessages As System.Threading.Timer = Nothing

    Private IsActive As Boolean = False
    Private _folder As String = String.Empty
    Private _filter As String = "*.*"
    Private showfiletypes As Boolean = True 'Show all filetypes by default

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
    Private headerclickedevent As ColumnHeader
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
            Dim result As Integer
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
            ' Columns other than 0 to 4 reach here and compare equal, since result is never
            ' assigned.
            Return result
        End Function

    End Class

End Class
