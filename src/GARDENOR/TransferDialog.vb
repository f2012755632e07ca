Imports System.IO

Partial Public NotInheritable Class TransferDialog
    Public Outcome As TransferResult
    Private projectfile As String
    Public ResultPath As String
    Public TargetName As String
    Private toname As String
    Private fromname As String
    Private filename As String
    Private starttime As DateTime

    Public Sub New(ByVal file As String, ByVal target As String)
        InitializeComponent()
        ' Unless the lower-cased file name already matches, a fixed suffix is appended.
        ' projectfile and ResultPath both use the extended path.
        If Path.GetFileName(file).ToLower() <> StringTable.Decode(-584142259) Then
            file &= StringTable.Decode(-584142210)
        End If
        Dim ini As New GARDENOR.cIni(file)
        projectfile = file
        TargetName = target
        toname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142307), String.Empty)
        fromname = ini.GetString(StringTable.Decode(-584142232), StringTable.Decode(-584142332), String.Empty)
        ResultPath = GetOutputPath(projectfile, TargetName)
        ' The timer starts only after every field above is set.
        tmrTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' CreateMachine is the state frmMain opens the dialog in: nothing sent yet.
    ''' </summary>
    Public Enum TransferResult
        CreateMachine
        Sent
        Taken
        Cancelled
    End Enum

    ''' <summary>
    ''' The program to send; its folder and name are shown.
    ''' </summary>
    Public Sub SetProgram(ByVal file As String)
        filename = file
        lblFrom.Text = Path.GetDirectoryName(file)
        lblFilename.Text = Path.GetFileName(file)
    End Sub

    ''' <summary>
    ''' Copies the program into the target's folder for programs to the machine; ResultPath then
    ''' names the copy, which the machine removes when it takes it.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        ResultPath = Path.Combine(ResultPath, toname, Path.GetFileName(filename))
        File.Copy(filename, ResultPath, True)
        starttime = DateTime.Now
        Outcome = TransferResult.Sent
        btnSend.Enabled = False
        lblMsg.Text = "Waiting for the machine to take the program"
    End Sub

    Private Sub tmrTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrTimer.Tick
        If Outcome <> TransferResult.Sent Then Return
        If File.Exists(ResultPath) Then
            pbProgress.Value = CInt(DateTime.Now.Subtract(starttime).TotalSeconds) Mod (pbProgress.Maximum + 1)
        Else
            Outcome = TransferResult.Taken
            tmrTimer.Enabled = False
            pbProgress.Value = pbProgress.Maximum
            lblMsg.Text = "The machine has taken the program"
            btnCancel.Text = "Close"
        End If
    End Sub

    ''' <summary>
    ''' Stops waiting; a copy the machine has not taken yet is withdrawn from its folder.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        tmrTimer.Enabled = False
        If Outcome = TransferResult.Sent AndAlso File.Exists(ResultPath) Then
            File.Delete(ResultPath)
            Outcome = TransferResult.Cancelled
        End If
    End Sub
End Class

''' <summary>
''' Shared by TransferDialog and TransferHistoryForm: a target's folder lies beside the project ini
''' and is named after the target (a full path is taken as it is).
''' </summary>
Public Module TransferPaths
    Public Function GetOutputPath(ByVal projectfile As String, ByVal target As String) As String
        Return Path.Combine(Path.GetDirectoryName(projectfile), target)
    End Function
End Module
