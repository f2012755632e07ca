''' <summary>
''' Shows a logo splash form that closes when its timer ticks or when clicked, drawing a thin black
''' outline on each paint. On load it reads the chosen language from the settings file and, unless
''' that is empty or the default English, loads a matching .lang file beside the executable and
''' translates the form.
''' </summary>
Public Class frmSplash

    Dim Translator As New cLanguage.CLanguage

    Private Sub frmSplash_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim grafik As Graphics = e.Graphics
        ' One less than the size keeps the right and bottom edges inside the form; a
        ' 300-pixel-wide form draws x 0 to 299.
        Dim border As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        grafik.DrawRectangle(System.Drawing.Pens.Black, border)
    End Sub

    Private Sub SplashTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplashTimer.Tick
        Me.Close()
    End Sub

    Private Sub frmSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LogoBox.Image = ImageResources.SplashLogo()


        ' An executable named App.exe reads App.config from frmMain.SettingsPath.
        Dim Settings As New cSettings(frmMain.SettingsPath & "\" & _
                                System.IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath) & ".config")

        Dim sLanguage As String = Settings.ReadString("GARDENOR", "Language", String.Empty)

        ' ToLower makes the default-language check case-insensitive.
        If sLanguage <> String.Empty And Not sLanguage.ToLower() = "english(default)" Then
            ' The language file must be loaded before Translate runs.
            Translator.LanguageFile(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\" & sLanguage & ".lang")
            Translator.Translate(Me)
        End If

    End Sub
End Class
