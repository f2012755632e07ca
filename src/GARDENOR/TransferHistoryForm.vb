Imports System.IO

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

    ''' <summary>
    ''' The chosen program's full path, set when OK closes the form.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return _filename
        End Get
    End Property

    ''' <summary>
    ''' The folder where the machine leaves its programs.
    ''' </summary>
    Private Function GetSourcePath(ByVal file As String, ByVal target As String) As String
        Return Path.Combine(GetOutputPath(file, target), fromname)
    End Function

    ''' <summary>
    ''' The folder where programs sent to the machine wait until it takes them.
    ''' </summary>
    Private Function GetTargetPath(ByVal file As String, ByVal target As String) As String
        Return Path.Combine(GetOutputPath(file, target), toname)
    End Function

    ''' <summary>
    ''' Transfers lists the programs the machine has left to be received; Log lists the programs
    ''' sent to it and not yet taken. A missing folder lists nothing.
    ''' </summary>
    Private Sub TransferHistoryForm_Shown(ByVal sender As Object, ByVal e As EventArgs)
        FillList(lvXfers, sourcepath)
        FillList(lvLog, targetpath)
    End Sub

    ' The lists follow the folders while the form is open; the selection is kept.
    Private Sub tmrTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrTimer.Tick
        TransferHistoryForm_Shown(sender, e)
    End Sub

    Private Sub FillList(ByVal lv As ListView, ByVal folder As String)
        Dim selected As String = If(lv.SelectedItems.Count > 0, CStr(lv.SelectedItems(0).Tag), String.Empty)
        lv.Items.Clear()
        If Not Directory.Exists(folder) Then Return
        For Each f As FileInfo In New DirectoryInfo(folder).GetFiles()
            Dim itm As ListViewItem = lv.Items.Add(f.Name)
            itm.Tag = f.FullName
            itm.SubItems.Add(f.LastWriteTime.ToString())
            If lv Is lvXfers Then itm.SubItems.Add(f.Length.ToString())
            itm.Selected = (f.FullName = selected)
        Next
    End Sub

    ''' <summary>
    ''' OK takes the program chosen on the tab shown; without a choice the form stays open.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        Dim lv As ListView = If(TabControl1.SelectedTabIndex = 0, lvXfers, lvLog)
        If lv.SelectedItems.Count = 0 Then Return
        _filename = CStr(lv.SelectedItems(0).Tag)
        DialogResult = DialogResult.OK
    End Sub
End Class
