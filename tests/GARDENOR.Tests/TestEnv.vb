Imports System.Linq
Imports GARDENOR

''' <summary>
''' What a run of the main window needs: machine and settings files beside the executable (named
''' with the hidden-string stand-in's placeholders), the trial started, and the program's running
''' frmMain (its default instance, which frmTrial and frmSettings read).
''' </summary>
Public Module TestEnv

    Public Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gdn" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Public Function SettingsFile() As String
        Return frmMain.SettingsPath() & "-584131729" & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "-584164455"
    End Function

    ''' <summary>A machine listed in the combo (.map beside the executable) whose settings file names its root folder and extensions.</summary>
    Public Sub MakeMachine(ByVal name As String, ByVal root As String, Optional ByVal extensions As String = "*.nc", Optional ByVal dir As String = Nothing)
        dir = If(dir, frmMain.SettingsPath())
        File.WriteAllText(Path.Combine(dir, name & ".map"), "[Paths]" & vbLf)
        File.WriteAllText(dir & "-584131729" & name & "-584163616", String.Format(
            "[-584140454]{0}-584170266={1}{0}-584170363={1}{0}-584170331={2}{0}-584169647={2}{0}", vbLf, root, extensions))
    End Sub

    ''' <summary>Removes the machine files and the settings files (beside the executable's folder) of earlier runs.</summary>
    Public Sub ClearMachines(Optional ByVal dir As String = Nothing)
        dir = If(dir, frmMain.SettingsPath())
        For Each f As String In Directory.GetFiles(dir, "*.map").Concat(Directory.GetFiles(Path.GetDirectoryName(dir), Path.GetFileName(dir) & "-584131729*"))
            File.Delete(f)
        Next
    End Sub

    ''' <summary>The trial started today, so demo mode goes on.</summary>
    Public Sub StartTrial()
        Dim trialDate As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "mttrt")
        Directory.CreateDirectory(Path.GetDirectoryName(trialDate))
        File.WriteAllBytes(trialDate, BitConverter.GetBytes(Now.ToOADate()))
    End Sub

    ''' <summary>Shows the program's main form; the trial (started today) is answered with Try.</summary>
    Public Function ShowMain() As frmMain
        StartTrial()
        Using t As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If TypeOf f Is frmTrial Then DirectCast(f, frmTrial).btnTry.PerformClick()
                                   Next
                               End Sub
            t.Start()
            Dim m As frmMain = Global.GARDENOR.My.MyProject.Forms.frmMain
            m.Show()
            Application.DoEvents()
            Return m
        End Using
    End Function

    ''' <summary>Closes the running main form, so the next ShowMain starts a new one.</summary>
    Public Sub CloseMain()
        Global.GARDENOR.My.MyProject.Forms.frmMain.Close()
        Global.GARDENOR.My.MyProject.Forms.frmMain = Nothing
        Application.DoEvents()
    End Sub
End Module
