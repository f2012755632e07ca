' Shows one file's comment and parsed items in a dialog, and lets the user rename it, move it to
' another folder or change its comment, or pick a name and folder for a file not yet saved. An
' empty TempFileName means a saved file at OrgFileName, and a non-empty one means an unsaved file;
' every handler branches on which applies. FormShown snapshots the name and comment so that
' SaveChanges can tell what was edited. MoveFolder and LocationChange only record a destination,
' and SaveChanges performs the rename, the move and the comment write. UpdateInfo and PreviewFile
' both repair the file into a temporary copy before detecting its mode and reading it.
Imports System.IO

Public Class frmInfo
#Region " Parametros "
    ''' <summary>
    ''' The getter rebuilds the path from the boxes on each read, so folder C:\Data with name part1
    ''' gives C:\Data\part1.mds. Values assigned to the property are discarded.
    ''' </summary>
    Public Property Filename() As String
        Get
            Return LocationBox.Text & "\" & FileNameBox.Text & ".mds"
        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    Dim _hasInput As Boolean = False  'Indica que se ha hecho un cambio en algun campo

    Dim _Started As Boolean = False

    ''' <summary>
    ''' These are captured once in FormShown. SaveChanges compares the boxes against them to decide
    ''' whether to rename the file or rewrite its comment.
    ''' </summary>
    Dim _OrgComment As String = String.Empty
    Dim _OrgFileName As String = String.Empty
    Dim _OrgDisplayName As String = String.Empty

    ''' <summary>
    ''' This is set when SaveChanges renames the file and whenever MoveFolder runs for a saved file.
    ''' </summary>
    Public Property HasChanged As Boolean = False

    Public TempFileName As String = String.Empty
    Public OrgFileName As String = String.Empty

    ''' <summary>
    ''' An empty value means no move was requested. Only MoveFolder sets it, and only for a saved
    ''' file whose folder actually differs.
    ''' </summary>
    Dim _CurrentLocation As String = String.Empty

    Private cParser As New LanguageSession(String.Empty)

    Dim objLang As New cLanguage.CLanguage

#End Region

#Region " Eventos "

    Sub CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FileCommentBox.TextChanged
        _hasInput = True
    End Sub

    Sub FormShown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        _hasInput = False
        _OrgComment = FileCommentBox.Text
        _OrgFileName = FileNameBox.Text
        _OrgDisplayName = FileNameBox.Text

        ' For a saved file, the comment box stays enabled only for the types FileCheck recognises
        ' here, and any other result disables it.
        If TempFileName = String.Empty Then
            Select Case FileCheck(OrgFileName)
                Case LicenseStatus.TypeText, LicenseStatus.TypeMazak, LicenseStatus.TypeZip, LicenseStatus.TypeMazakZip
                    FileCommentBox.Enabled = True
                Case LicenseStatus.TypeMfile
                    FileCommentBox.Enabled = True
                Case Else
                    FileCommentBox.Enabled = False
            End Select
        Else
            FileCommentBox.Enabled = True
            FileNameBox.SelectAll()
            FileNameBox.Focus()
        End If

        ' The title shows the original name as it was when the dialog opened.
        Me.Text = Me.Text & " [" & System.IO.Path.GetFileName(_OrgDisplayName)


        'Tooltip
        If FileNameBox.Enabled = True Then PrimaryToolTip.Show(objLang.GetText("NameChangeAllowed", "Cambiar Nombre del Archivo"), FileNameBox, 2500)
        If FileCommentBox.Enabled = True Then SecondaryToolTip.Show(objLang.GetText("CommentChangeAllowed", "Only first 32 chars of file comment can be modified externaly"), FileCommentBox, 2500)

    End Sub

    Sub SaveChanges(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        If TempFileName = String.Empty Then


            Dim NewName As String = String.Empty
            If _OrgFileName <> FileNameBox.Text Then

                'Obtenemos el nombre del archivo con el path
                Dim Ext As String = Path.GetExtension(OrgFileName)
                ' The new name keeps the original folder and extension, so C:\Prog\old.eia with
                ' the name box set to new becomes C:\Prog\new.eia.
                NewName = (Path.GetDirectoryName(OrgFileName) & "\" & FileNameBox.Text & Ext)

                'Renombramos el archivo
                System.IO.File.Move(OrgFileName, NewName)
                OrgFileName = NewName

                HasChanged = True

            End If

            'Movemos el archivo a un nuevo directorio
            If _CurrentLocation <> String.Empty Then
                ' After a rename the file is at NewName; otherwise it is still at OrgFileName
                ' under its unchanged name. Either way, its file name part is kept in the
                ' destination.
                If NewName <> String.Empty Then
                    File.Move(NewName, _CurrentLocation & "\" & Path.GetFileName(NewName))
                Else
                    Dim Ext As String = Path.GetExtension(OrgFileName)
                    File.Move(OrgFileName, _CurrentLocation & "\" & FileNameBox.Text & Ext)
                End If
                ' OrgFileName already reflects any rename, so its file name part is correct here.
                ' Continuing the example, a move to D:\Cnc gives D:\Cnc\new.eia.
                OrgFileName = _CurrentLocation & "\" & Path.GetFileName(OrgFileName)

            End If

            'Comentario
            If _OrgComment <> FileCommentBox.Text Then

                Select Case FileCheck(OrgFileName)
                    ' For these types the user must confirm. The file is then copied to a .bak
                    ' beside it, overwriting any earlier backup, and repaired in place. A failed
                    ' repair is reported, but the comment is still written.
                    Case LicenseStatus.TypeMazak, LicenseStatus.TypeZip, LicenseStatus.TypeMazakZip, LicenseStatus.TypeMfile

                        If MsgBox(objLang.GetText("MazakCommentChange", "Esta a punto de realizar cambios en un archivo comprimido ¿Deseas continuar?"), MsgBoxStyle.Information Or MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                            File.Copy(OrgFileName, OrgFileName & ".bak", True)

                            If FileRepair(OrgFileName, OrgFileName) = False Then
                                MsgBox(objLang.GetText("FixFail", "Error al reparar el archivo"))
                            End If

                        Else
                            ' Cancel keeps the dialog open and the file's comment as it was.
                            Exit Sub
                        End If

                End Select

                ' The comment is written at the file's final path, after the rename and move above
                ' have already been carried out.
                FileComment(OrgFileName, FileCommentBox.Text)

            End If
        Else

            ' Choosing Yes falls through to close with OK. Choosing No returns and leaves the
            ' dialog open. No file is written in this branch; the destination is exposed through
            ' Filename.
            If File.Exists(LocationBox.Text & "\" & FileNameBox.Text & ".mds") Then
                If MsgBox(String.Format(objLang.GetText("FileExists", "El archivo {0} ya existe"), FileNameBox.Text), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Else
                    Exit Sub
                End If
            End If

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Sub InputOK(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FileCommentBox.Validating


    End Sub

    Sub InputFailure(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)


    End Sub
    ''' <summary>
    ''' Set started Flag
    ''' </summary>
    Sub _AppStarted(ByVal sender As Object, ByVal e As EventArgs)
        _Started = True
    End Sub

    ''' <summary>
    ''' Update File info
    ''' </summary>
    Sub UpdateInfo()
        ' A new file's target path is used if it already exists, otherwise the temp file. A saved
        ' file is always read from OrgFileName.
        Dim _Filename As String = LocationBox.Text & "\" & FileNameBox.Text & ".mds"
        If System.IO.File.Exists(_Filename) = False And TempFileName <> String.Empty Then
            _Filename = TempFileName
        End If
        ' A saved file is read under its own name, whatever its extension.
        If TempFileName = String.Empty Then _Filename = OrgFileName
        FileCommentBox.Text = FileComment(_Filename)

        Dim tmpFile As String = System.IO.Path.GetTempFileName

        ' Parsing runs on a repaired temporary copy, so the source file itself is not modified
        ' here. That copy is deleted once the items are read.
        FileRepair(_Filename, tmpFile)

        Dim MType As TransferMode = DetectMode(tmpFile)

        Dim itemTypes, itemTitles, itemValues, itemComments As String()

        ' Each array starts with one element before ReadItems fills it.
        ReDim itemTypes(0)
        ReDim itemTitles(0)
        ReDim itemValues(0)
        ReDim itemComments(0)


        cParser.ReadItems(tmpFile, MType, itemTypes, itemTitles, itemValues, itemComments)
        System.IO.File.Delete(tmpFile)

        DetailsList.Items.Clear()
        ' One row is added per entry of itemTypes, and the other three arrays are indexed
        ' alongside it. They therefore need at least as many entries as itemTypes.
        For i As Integer = 0 To itemTypes.Length - 1
            With DetailsList.Items.Add(itemTypes(i))
                .SubItems.Add(itemTitles(i))
                .SubItems.Add(itemValues(i))
                .SubItems.Add(itemComments(i))
            End With
        Next

    End Sub

    Sub LocationChange(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click

        Dim _fbrBrowse As New frmBrowse
        _fbrBrowse.Path = LocationBox.Text
        ' The browser starts at the current folder and name. On OK the extension is stripped back
        ' off for the name box, and the item list is re-read.
        _fbrBrowse.Filename = FileNameBox.Text & ".mds"

        If _fbrBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then

            LocationBox.Text = _fbrBrowse.Path
            FileNameBox.Text = Path.GetFileNameWithoutExtension(_fbrBrowse.Filename)
            UpdateInfo()

        End If

    End Sub

    Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Dim LangFile As String = frmMain.Settings.ReadString("Setting", "Language", String.Empty)

        ' Translation runs only for a non-empty setting other than spanish.ini, as the built-in
        ' texts are Spanish.
        If LangFile <> String.Empty And LangFile.ToLower <> "spanish.ini" Then


            objLang.LanguageFile(Path.GetDirectoryName(Application.ExecutablePath) & "\" & LangFile & "\messages.ini")
            objLang.Translate(Me)

            cParser.LoadLanguage(objLang.GetLanguageFile)


        End If


    End Sub
#End Region

#Region " Botones "

    Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Sub PreviewFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click, DetailsList.DoubleClick

        Dim frmView As New frmView
        Dim TheFile As String
        ' This temporary file is not deleted here, because the viewer is shown modelessly and may
        ' still be reading it. It is handed to frmMain.CleanupList instead.
        Dim tempFile As String = System.IO.Path.GetTempFileName

        Dim MType As TransferMode

        If Me.TempFileName <> String.Empty Then
            TheFile = TempFileName
        Else
            TheFile = OrgFileName
        End If

        If frmMain.Demo = True Then
            frmView.Chop = True
        End If

        ' The mode is detected on the repaired copy rather than on the source.
        FileRepair(TheFile, tempFile)
        MType = DetectMode(tempFile)


        FileComment(tempFile)

        ' For these three modes the viewer opens the source file itself. For all other modes it
        ' opens the repaired copy.
        If MType = TransferMode.GTX_ Or _
           MType = TransferMode.RMT_ Or _
           MType = TransferMode.VNC_ Then

            frmView.Filename = TheFile
        Else
            frmView.Filename = tempFile
        End If

        frmView.OrgFilename = LocationBox.Text & "\" & FileNameBox.Text & ".mds"

        'Variables
        frmView.MazakType = GetName(MType)
        frmView.FileComment = FileComment(TheFile)


        frmView.PreviewLanguage = frmMain.CurrentMachine.Setting("Language", String.Empty)

        'Show
        frmView.Show()

        'Add to Cleanup List
        frmMain.CleanupList.Add(tempFile)

    End Sub

    Sub MoveFolder(ByVal sender As Object, ByVal e As EventArgs) Handles MoveButton.Click

        'Permitir cambio de ubicación solo en archivos ya guardados
        If TempFileName = String.Empty Then


            'Descripcion
            MoveFolderDialog.Description = String.Format(objLang.GetText("SelectDir", "Seleccione la nueva ubicación del archivo {0}"), OrgFileName)


            'Directorio Inicial
            MoveFolderDialog.SelectedPath = Path.GetDirectoryName(OrgFileName) & "\"


            If MoveFolderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Combining the chosen folder with the name and taking the directory back yields
                ' the chosen folder. The case-insensitive comparison ensures that only a real
                ' change of folder is recorded.
                Dim NewFolder As String = Path.GetDirectoryName(Path.Combine(MoveFolderDialog.SelectedPath, FileNameBox.Text))

                If Path.GetDirectoryName(OrgFileName).ToLower <> NewFolder.ToLower Then
                    _CurrentLocation = MoveFolderDialog.SelectedPath
                    LocationBox.Text = MoveFolderDialog.SelectedPath
                End If
            End If
            ' This is set even if the folder dialog was cancelled or the same folder was chosen.
            HasChanged = True
        Else

            'Descripcion
            MoveFolderDialog.Description = objLang.GetText("NewFolder", "Seleccion Carpeta Destino")


            'Directorio Inicial
            MoveFolderDialog.SelectedPath = Path.GetDirectoryName(LocationBox.Text) & "\"

            ' For an unsaved file, the dialog starts at the parent of the folder shown in
            ' LocationBox. Only LocationBox is updated, and no file is moved.
            If MoveFolderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LocationBox.Text = MoveFolderDialog.SelectedPath
            End If


        End If

    End Sub
#End Region

End Class
