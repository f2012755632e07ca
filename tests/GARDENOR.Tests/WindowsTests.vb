Imports System.ComponentModel
Imports System.Linq
Imports System.Net
Imports GARDENOR

''' <summary>Settings, update notice, trial and help windows, and the main window's exit and view toggle.</summary>
<Collection("MainForm")>
Public Class WindowsTests
    Implements IDisposable

    ''' <summary>
    ''' Serves as XDG_CONFIG_HOME for the test and holds app.ini, and is deleted in Dispose after
    ''' the variable has been restored.
    ''' </summary>
    Private ReadOnly temp As String = TestEnv.NewFolder()
    ''' <summary>
    ''' Captured before the constructor replaces it, so Dispose can put back the value the other
    ''' test classes expect.
    ''' </summary>
    Private ReadOnly config As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    ''' <summary>Files the tests put beside the executable (the hidden-string stand-in's placeholders in the names).</summary>
    Private Shared ReadOnly Made As String() = {"Mill.map", "Lathe.map", "Deutsch.lng", "german.ext", "-584131729Mill.map", "-584131729Lathe.map", "-584131729Router.map", "-584170294"}

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no machines, its own
    ''' config folder and a preset named Mill.
    ''' </summary>
    Public Sub New()
        TestEnv.ClearMachines()
        ' Under Mono, ApplicationData follows XDG_CONFIG_HOME: the trial file mttrt is the test's own.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", temp)
        ' Gives preset Mill a file holding only a [Paths] section, which OpenSettings then
        ' selects.
        File.WriteAllText(Path.Combine(frmMain.SettingsPath(), "Mill.map"), "[Paths]")
    End Sub

    ''' <summary>
    ''' Every name in Made is deleted both by plain concatenation and by Path.Combine, because the
    ''' code under test writes some of them one way and some the other; File.Delete does not throw
    ''' for a file that does not exist.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        TestEnv.CloseMain()
        TestEnv.ClearMachines()
        For Each f As String In Made
            File.Delete(Beside(f))
            File.Delete(Path.Combine(frmMain.SettingsPath(), f))
        Next
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        Directory.Delete(temp, True)
    End Sub

    ''' <summary>
    ''' Uses plain concatenation rather than Path.Combine, so it names the same file as
    ''' Path.Combine(SettingsPath(), name) only when SettingsPath() ends in a separator.
    ''' </summary>
    Private Shared Function Beside(ByVal name As String) As String
        Return frmMain.SettingsPath() & name
    End Function

    ''' <summary>Clicks the button of the open message box.</summary>
    Private Shared Sub Press(ByVal text As String)
        ' Ampersands are stripped because button captions carry them as mnemonic markers; First
        ' throws if no button matches, which fails the test.
        FileBrowserTests.Dialog().Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>The settings window on preset Mill; the program's settings in the test's own file.</summary>
    Private Function OpenSettings() As frmSettings
        ' The default main-form instance gets a cSettings on the test's app.ini, so Save writes
        ' there and a second window reads the same file.
        Global.GARDENOR.My.MyProject.Forms.frmMain.Settings = New cSettings(Path.Combine(temp, "app.ini"))
        Dim f As New frmSettings With {.SelectedMachine = "Mill"}
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' The order is fixed: index 0 is the preset, 7 the extension and 14 the language, the three
    ''' positions checked after reopening.
    ''' </summary>
    Private Shared Function Shown(ByVal f As frmSettings) As Object()
        Return {f.MachinesComboBox.Text, f.PortComboBox.Text, f.BaudComboBox.Text, f.ControlComboBox.Text, f.SendPathTextBox.Text, f.RecPathTextBox.Text,
                f.RootPathTextBox.Text, f.FileExtensionTextBox.Text, f.FileExtensionsTextBox.Text, f.LeadingZerosCheckBox.Checked, f.InchCheckBox.Checked,
                f.UseFontRadioButton.Checked, f.PrintFontDialog.Font.Name, f.PrintFontDialog.Font.Size, f.LanguageComboBox.Text}
    End Function

    <Fact>
    Public Sub PresetSettingsAreSavedAndShownAgainAndNewWritesPresetFile()
        ' Both files are empty; with them present, the preview language list holds exactly one
        ' entry, German.
        File.WriteAllText(Path.Combine(frmMain.SettingsPath(), "Deutsch.lng"), "")
        File.WriteAllText(Path.Combine(frmMain.SettingsPath(), "german.ext"), "")
        Dim f As frmSettings = OpenSettings()
        Assert.Equal({"German"}, f.PreviewLanguageComboBox.Items.Cast(Of String))
        f.PortComboBox.SelectedIndex = f.PortComboBox.Items.Count - 1
        f.BaudComboBox.SelectedIndex = 2
        f.ControlComboBox.SelectedIndex = 3
        f.SendPathTextBox.Text = temp
        f.RecPathTextBox.Text = temp
        f.RootPathTextBox.Text = temp
        f.FileExtensionTextBox.Text = "nc"
        f.FileExtensionsTextBox.Text = "*.nc;*.txt"
        f.LeadingZerosCheckBox.Checked = False
        f.InchCheckBox.Checked = True
        f.UseFontRadioButton.Checked = True
        f.PrintFontDialog.Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10)
        f.LanguageComboBox.SelectedItem = "Deutsch"
        ' The values are read back after Save, so the comparison below covers what the window
        ' showed against what a fresh window loads from app.ini.
        f.SaveButton.PerformClick()
        Dim saved As Object() = Shown(f)
        f.Close()

        f = OpenSettings()
        Assert.Equal(saved, Shown(f))
        Assert.Equal({"Mill", "nc", "Deutsch"}, {saved(0), saved(7), saved(14)})

        ' The first delegate answers the name prompt that the second one opens, typing Router and
        ' accepting it.
        FileBrowserTests.Answering(Sub()
                                       FileBrowserTests.Dialog().Controls.OfType(Of TextBox).First().Text = "Router"
                                       FileBrowserTests.Dialog().AcceptButton.PerformClick()
                                   End Sub, Sub() f.NewButton.PerformClick())
        ' The code names the file SettingsPath & separator & name & ".map"; under the stand-in's separator it is not in the list.
        Assert.Equal("[Paths]", File.ReadAllText(Beside("-584131729Router.map")))
        Assert.DoesNotContain("Router", f.MachinesComboBox.Items.Cast(Of String))
        f.Close()
    End Sub

    <Fact>
    Public Sub SwitchingPresetsSavesEditsIntoTheEditedPreset()
        File.WriteAllText(Path.Combine(frmMain.SettingsPath(), "Lathe.map"), "[Paths]")
        Dim f As frmSettings = OpenSettings()
        f.MachinesComboBox.SelectedItem = "Lathe"
        f.FileExtensionTextBox.Text = "eia"
        ' Leaving the edited Lathe preset asks whether to save; Yes must write the edit into
        ' Lathe's file, and no file is made for Mill.
        FileBrowserTests.Answering(Sub() Press("Yes"), Sub() f.MachinesComboBox.SelectedItem = "Mill")
        ' Reads back with the same section and key strings the settings window writes, through a
        ' new cSettings on the file.
        Assert.Equal("eia", New cSettings(Beside("-584131729Lathe.map")).ReadString("-584140454", "-584170331"))
        Assert.False(File.Exists(Beside("-584131729Mill.map")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MissingFolderIsCreatedOnlyWhenAccepted()
        Dim f As frmSettings = OpenSettings()
        ' Two levels under temp, neither of which exists yet.
        Dim folder As String = Path.Combine(temp, "new", "send")
        ' The other folder boxes exist and hold no focus, so the message box raises no second check.
        f.RecPathTextBox.Text = temp
        f.RootPathTextBox.Text = temp
        f.MachinesComboBox.Select()
        f.SendPathTextBox.Text = folder
        ' ValidateFolder is called directly with a fresh CancelEventArgs; No leaves the folder
        ' missing, and Yes then creates both levels.
        FileBrowserTests.Answering(Sub() Press("No"), Sub() f.ValidateFolder(f.SendPathTextBox, New CancelEventArgs()))
        Assert.False(Directory.Exists(folder))
        FileBrowserTests.Answering(Sub() Press("Yes"), Sub() f.ValidateFolder(f.SendPathTextBox, New CancelEventArgs()))
        Assert.True(Directory.Exists(folder))
        f.Close()
    End Sub

    <Fact>
    Public Sub UpdateNoticeShowsOncePerNewFileLengthAndDontShowIsWritten()
        ' The notice file's presence makes ShowMain open frmUpdate showing its rich-text content.
        File.WriteAllText(Beside("-584170294"), "{\rtf1 Version 2\par}")
        TestEnv.ShowMain()
        Dim u As frmUpdate = Application.OpenForms.OfType(Of frmUpdate).Single()
        Assert.Contains("Version 2", u.txtbox.Text)
        u.chkDontShow.Checked = True
        u.btnClose.PerformClick()
        ' The default True would satisfy a missing key only if the assertion expected True, so
        ' False proves the close button wrote the key.
        Assert.False(New cSettings(TestEnv.SettingsFile()).ReadBool("Settings", "DontShowUpdate", True))
        TestEnv.CloseMain()

        ' The same file again: no notice on the next start.
        TestEnv.ShowMain()
        Assert.Empty(Application.OpenForms.OfType(Of frmUpdate))
        TestEnv.CloseMain()

        ' Longer content than before, which brings the notice back on the next start.
        File.WriteAllText(Beside("-584170294"), "{\rtf1 Version 2.1\par}")
        TestEnv.ShowMain()
        Assert.Single(Application.OpenForms.OfType(Of frmUpdate))
    End Sub

    <Fact>
    Public Sub TrialShows30DaysRefusesCodeAndEndsProgramAfter30Days()
        Dim trialDate As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "mttrt")
        Dim days As String = Nothing
        Dim answer As Form = Nothing
        Dim stillOpen As Boolean
        Dim m As frmMain = Global.GARDENOR.My.MyProject.Forms.frmMain
        ' The outer delegate handles the trial window that m.Show brings up; the inner one answers
        ' the message raised by Enter Code, and the captured form shows it is not the trial window
        ' itself.
        FileBrowserTests.Answering(Sub()
                                       Dim t As frmTrial = Application.OpenForms.OfType(Of frmTrial).Single()
                                       days = t.txtDaysLeft.Text
                                       FileBrowserTests.Answering(Sub()
                                                                      answer = FileBrowserTests.Dialog()
                                                                      Press("OK")
                                                                  End Sub, Sub() t.btnEnterCode.PerformClick())
                                       stillOpen = t.Visible
                                       t.btnTry.PerformClick()
                                   End Sub, Sub() m.Show())
        Assert.Equal("Days left: 30", days)
        Assert.True(File.Exists(trialDate))
        Assert.IsNotType(Of frmTrial)(answer)
        Assert.True(stillOpen)
        Assert.True(m.Visible AndAlso m.Demo)
        TestEnv.CloseMain()

        ' 31 days on, Try ends the program (Application.Exit closes every window).
        File.WriteAllBytes(trialDate, BitConverter.GetBytes(Now.AddDays(-31).ToOADate()))
        ' The main window was closed above, so the settings object is set again before a bare
        ' frmTrial is shown on its own.
        Global.GARDENOR.My.MyProject.Forms.frmMain.Settings = New cSettings(Path.Combine(temp, "app.ini"))
        ' The extra form is open only so that its disposal proves Try ran Application.Exit.
        Dim ended As New frmTrial, other As New Form
        other.Show()
        FileBrowserTests.Answering(Sub()
                                       days = ended.txtDaysLeft.Text
                                       ended.btnTry.PerformClick()
                                   End Sub, Sub() ended.ShowDialog())
        Assert.Equal("Days left: 0", days)
        ' With no days left, the dialog ends with Cancel.
        Assert.Equal(DialogResult.Cancel, ended.DialogResult)
        Assert.True(other.IsDisposed)
    End Sub

    <Fact>
    Public Sub HelpTreeIsFilledFromHelpServersContentsTable()
        ' Walks up from the test binaries until a folder holding stubs/help/help_abi.zip is found;
        ' the loop runs until it finds one.
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(root, "stubs", "help", "help_abi.zip"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        ' The help host named in frmHelp resolves to 127.0.0.1 (hosts line); this listener is its web server.
        Using server As New HttpListener()
            ' The prefix matches the host and port the help window requests.
            server.Prefixes.Add("http://maz.htm:80/")
            server.Start()
            ' The background thread answers a single request with the file whose path matches the
            ' URL under stubs/help; any exception is swallowed, so a failure shows up in the tree
            ' assertions instead.
            Dim serve As New Threading.Thread(Sub()
                                                  Try
                                                      Dim c As HttpListenerContext = server.GetContext()
                                                      Dim data As Byte() = File.ReadAllBytes(Path.Combine(root, "stubs", "help", c.Request.Url.AbsolutePath.TrimStart("/"c)))
                                                      c.Response.OutputStream.Write(data, 0, data.Length)
                                                      c.Response.Close()
                                                  Catch ex As Exception
                                                  End Try
                                              End Sub) With {.IsBackground = True}
            serve.Start()
            Dim h As New frmHelp
            h.Show()
            ' Single fails the test unless exactly one top node was built from the contents table.
            Dim top As TreeNode = DirectCast(h.Controls.Find("tvHelpItems", True).Single(), TreeView).Nodes.Cast(Of TreeNode).Single()
            Dim texts = Function(n As TreeNode) n.Nodes.Cast(Of TreeNode).Select(Function(x) x.Text).ToArray()
            Assert.Equal("Abiinfo", top.Text)
            Assert.Equal({"Getting started", "Sending and receiving"}, texts(top))
            Assert.Equal({"Machines", "Program files"}, texts(top.Nodes(0)))
            h.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksBeforeClosingAndViewToggleShowsContentsPaneAndIsSaved()
        ' The contents pane starts collapsed; after the toggle and a restart it is still open,
        ' which shows the state is saved and read back.
        Dim m As frmMain = TestEnv.ShowMain()
        Assert.True(m.MainSplitContainer.Panel2Collapsed)
        m.ViewMenuItem.PerformClick()
        Assert.False(m.MainSplitContainer.Panel2Collapsed)
        TestEnv.CloseMain()
        m = TestEnv.ShowMain()
        Assert.False(m.MainSplitContainer.Panel2Collapsed)
        m.ViewMenuItem.PerformClick()
        Assert.True(m.MainSplitContainer.Panel2Collapsed)

        ' Run calls ConfirmExit; No leaves the window alive, and Yes closes and disposes it.
        FileBrowserTests.Answering(Sub() Press("No"), Sub() FileBrowserTests.Run(m, "ConfirmExit"))
        Assert.False(m.IsDisposed)
        FileBrowserTests.Answering(Sub() Press("Yes"), Sub() FileBrowserTests.Run(m, "ConfirmExit"))
        Assert.True(m.IsDisposed)
    End Sub
End Class
