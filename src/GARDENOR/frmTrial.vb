''' <summary>
''' Runs a 30-day trial check, driven by a first-run timestamp file in the user's application data
''' folder, and reports how many days are left. The Load handler reads or creates that file, then
''' sets the shared expiry flag and day count. The Try button uses that flag either to close with OK
''' or to exit the application. Activation calls the native license library: it shows the library's
''' form, then XORs the check result with a hash and compares the outcome to a fixed value.
''' </summary>
Public Class frmTrial
    Dim trn As New cLanguage.CLanguage
    ''' <summary>
    ''' Set by the Load handler and read by btnTry_Click; it is also true when the timestamp file
    ''' cannot be read or written.
    ''' </summary>
    Dim IsTrilEnded As Boolean = False
    Dim Daysleft As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Declare Function OpenWebLicForm Lib "license.dll" (ByVal Param As Integer) As Integer
    Private Declare Function CheckWebLicIsOk Lib "license.dll" (ByVal Param As Integer) As Integer 'Проверка файла лицензии.
    Private Declare Function GetHash Lib "License.dll" () As Integer
    Private Declare Function GetLockNo Lib "License.dll" () As Integer

    ''' <summary>
    ''' Bitwise XOR, so applying the same key twice gives back the original code.
    ''' </summary>
    Private Function DecodeKey(Key As Integer, Code As Integer) As Integer
        'Результат - Разрешенный код.

        Return Code Xor Key

    End Function

    Private Function Key_DecodeLockCode(CryptCode As Integer) As Boolean
        'АктивныйКодЗащиты - Реальный код защиты, который преобразуется функцией DecodeKey.


        Dim Res As Integer
        Dim Active As Integer
        ' The library hash and the check result are XORed together; activation is accepted only
        ' when the combination equals the fixed constant.
        Active = GetHash()
        Res = CheckWebLicIsOk(CryptCode)
        Res = DecodeKey(Res, Active)

        If Res = -2043475937 Then
            Return True
        Else
            Return False
        End If


    End Function

    Private Sub frmCopyright_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The file holds the first launch time as eight bytes: one Double in OLE Automation date
        ' format.
        Dim filedate As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\mttrt"

        Dim infoMT As FileVersionInfo
        infoMT = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Me.Text = "Trial " & infoMT.FileVersion

        Dim lang As String = frmMain.Settings.ReadString("Settings", "Language", "")

        If lang <> "" And lang.ToLower <> "english" Then

            trn.LanguageFile(System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\language\" & lang & ".lng")
            trn.Translate(Me)

        End If


        Try
            If System.IO.File.Exists(filedate) Then
                Dim bytes As Byte() = System.IO.File.ReadAllBytes(filedate)
                Dim doubles As Double() = New Double(0) {0}
                ' Reinterprets the first eight bytes as a Double; a file shorter than eight bytes
                ' makes BlockCopy throw, which the Catch treats as expired.
                System.Buffer.BlockCopy(bytes, 0, doubles, 0, 8)
                Dim lastdate As Date = Date.FromOADate(doubles(0))

                ' Example: a first launch 10 days ago gives Daysleft = 30 - 10 = 20; once more
                ' than 30 days have passed, the trial has expired.
                If lastdate.AddDays(30) < Now Then
                    IsTrilEnded = True
                    Daysleft = 0
                Else
                    ' A stored date later than the current time also counts as expired.
                    If lastdate > Now Then
                        IsTrilEnded = True
                        Daysleft = 0
                    Else
                        IsTrilEnded = False
                        Daysleft = 30 - (Now - lastdate).Days
                    End If
                End If
            Else
                'Записываем время запуска
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(filedate))
                ' On first run the current time is stored and the full 30 days are granted.
                Dim bytes As Byte() = New Byte(7) {0, 0, 0, 0, 0, 0, 0, 0}
                Dim doubles As Double() = New Double(0) {0}
                doubles(0) = Now.ToOADate
                System.Buffer.BlockCopy(doubles, 0, bytes, 0, doubles.Length * 8)
                System.IO.File.WriteAllBytes(filedate, bytes)
                Daysleft = 30
            End If
        Catch ex As Exception
            ' Any read, write or format error ends the trial rather than granting time.
            IsTrilEnded = True
            Daysleft = 0
        End Try


        If IsTrilEnded = True Then
            Me.txtInfo.Text = "This version of trial has expired. Please activate your trial or buy the company registration program"
            btnTry.Text = "Get trials"
        Else
            Me.txtInfo.Text = "This is a free version trial. To use the full version you have to buy a activation file from sales@softwarevendor.example (A file will be send to you within a few hours)."
        End If

        ' The format string goes through the translator, so a translated text must keep the {0}
        ' placeholder.
        Me.txtDaysLeft.Text = String.Format(trn.GetText(, "Days left: {0}"), Daysleft)

    End Sub

    Private Sub btnTry_Click(sender As Object, e As EventArgs) Handles btnTry.Click
        ' Once expired, this button quits the whole application instead of returning to the
        ' caller.
        If IsTrilEnded = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Application.Exit()
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnBuy_Click(sender As Object, e As EventArgs) Handles btnBuy.Click
        System.Diagnostics.Process.Start("mailto:support@softwarevendor.example", String.Empty)
    End Sub

    Private Sub btnEnterCode_Click(sender As Object, e As EventArgs) Handles btnEnterCode.Click
        ' The license form is shown first, and its result is then verified with the same parameter
        ' value.
        OpenWebLicForm(54)
        If Key_DecodeLockCode(54) Then
            MsgBox("Thank you for buying our software!", MsgBoxStyle.Information)
            ' On success the application restarts.
            Application.Restart()
            Me.Close()
        Else
            MsgBox("The activtion is not correct. Code: 0x" & GetLockNo().ToString, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub txtInfo_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles txtInfo.LinkClicked
        ' Opens the clicked link with the system's default handler.
        System.Diagnostics.Process.Start(e.LinkText, String.Empty)
    End Sub
End Class
