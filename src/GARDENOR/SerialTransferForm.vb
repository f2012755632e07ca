Imports System.IO.Ports
Imports System.IO

Partial Public NotInheritable Class SerialTransferForm


    Private _remoteDevice As String = String.Empty
    Private formlanguage As GARDENOR.cLanguage.CLanguage = New GARDENOR.cLanguage.CLanguage
    Private machinefile As String = String.Empty
    Private filename As String = String.Empty
    Private pbiconmode As LanguageSession.TransferMode = LanguageSession.TransferMode.None
    Private ExtraInfo As String = "Receiving"

    Private speed As Integer
    Private sending As Boolean
    Private sentfile As Boolean
    Private firstIteration As Boolean
    Private serialDispose As Boolean
    Private isbinarystring As String = String.Empty
    Private receivedata As Boolean = False
    Private gettingrxcount As Boolean = False

    Private rffilename As String        'filename we sending
    Private rffilesize As Integer       'filesize (bytes)
    Private nwcheckteim As DateTime
    Private rfto As String              'who we sending to
    Private rffrom As String            'who we sending from
    Private devicesname As String       'the name of the computer sending (displayed in this window)
    Private strfilename_from As String
    Private strfilename_to As String
    Private rx As LanguageSession.TransferMode
    Private sendername As String
    Private receivername As String
    Private transferinfo As String
    Private debugfile As String = String.Empty
    Private lasterror As String = String.Empty
    Private lastmessage As String = String.Empty

    Private percent As Integer = 0 'percentage transfered
    Private packetsize As Integer = 0       'size of frame data
    Private numframes As Integer = 0        'number of frames
    Private framesdone As Integer = 1       'number of frames done
    Private oldpercent As Double = 0
    Private lastdate As DateTime        'For speed! (time stamp)

    Private debug_isenabled_tosave As Boolean = False
    Private dontinvisible As Boolean = False

    Private gui As LanguageSession = New LanguageSession
    Private settings As GARDENOR.cSettings
    Private currentcolor As Color
    Private transferdata As New System.Text.StringBuilder   'what is sent, or what has come in

    Public Sub New(ByVal file As String)
        InitializeComponent()
        ' Runs first. The settings file opened below uses machinefile as it stands after this
        ' call.
        LoadTransferFile(file)
        Dim language As String = frmMain.Settings.ReadString(StringTable.Decode(-584140454), StringTable.Decode(-584140472), String.Empty)
        ' Translation is skipped when the setting is empty or equals one excluded name, compared
        ' lower-cased.
        If language <> String.Empty And language.ToLower() <> StringTable.Decode(-584140417) Then
            formlanguage.LanguageFile(Path.GetDirectoryName(Application.ExecutablePath) & StringTable.Decode(-584131729) & language & StringTable.Decode(-584140435))
            formlanguage.Translate(Me)
        End If
        settings = New GARDENOR.cSettings(machinefile)
        settings.SetType = GARDENOR.cSettings.SettingsType.Ini
        Dim mode As String = settings.ReadString(StringTable.Decode(-584140454), StringTable.Decode(-584140448), StringTable.Decode(-584133199))
        ' Parsed into two fields. Both hold the same mode here but can be changed independently
        ' afterwards.
        rx = LanguageSession.LookupLanguage(mode)
        pbiconmode = LanguageSession.LookupLanguage(mode)
        SetTransferIcon(pbiconmode)
        ' Encoding.Default is the system ANSI code page, so bytes above 127 decode differently on
        ' machines with other locales.
        spComm.Encoding = System.Text.Encoding.Default
        Try
            ' On an invalid port name the form is marked Abort and the constructor returns,
            ' skipping port setup, opening and the KeyUp handler.
            spComm.PortName = settings.ReadString(StringTable.Decode(-584140454), StringTable.Decode(-584140522), StringTable.Decode(-584140535))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.DialogResult = DialogResult.Abort
            Return
        End Try
        ' Uses 4800 baud when no rate is stored.
        spComm.BaudRate = settings.ReadInteger(StringTable.Decode(-584140454), StringTable.Decode(-584140484), 4800)
        ' Eight data bits, no parity and two stop bits make 11 bits per byte with the start bit;
        ' at 4800 baud that is about 436 bytes per second.
        spComm.Handshake = Handshake.None
        spComm.StopBits = StopBits.Two
        spComm.Parity = Parity.None
        spComm.DataBits = 8
        ' Received 0x00 bytes are dropped before they reach the read buffer, so they never appear
        ' in received data or counts.
        ' Mono does not implement DiscardNull and throws on it, so there it is skipped and the
        ' 0x00 bytes are dropped where the data is read.
        Try
            spComm.DiscardNull = True
        Catch ex As NotImplementedException
        End Try
        ' RTS and DTR are held high while the port is open, even though no handshaking is used.
        spComm.RtsEnable = True
        spComm.DtrEnable = True
        debug_isenabled_tosave = settings.ReadBool(StringTable.Decode(-584140454), StringTable.Decode(-584140493), False)
        dontinvisible = settings.ReadBool(StringTable.Decode(-584140454), StringTable.Decode(-584140505), False)
        Try
            spComm.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.DialogResult = DialogResult.Abort
        End Try
        AddHandler Me.KeyUp, AddressOf SerialTransferForm_KeyUp
    End Sub

    ''' <summary>
    ''' Takes the machine file whose port, speed and mode the constructor reads; its name is the
    ''' machine's.
    ''' </summary>
    Private Sub LoadTransferFile(ByVal file As String)
        machinefile = file
        _remoteDevice = Path.GetFileNameWithoutExtension(file)
        devicesname = Environment.MachineName
    End Sub

    Private Sub SetTransferIcon(ByVal mode As LanguageSession.TransferMode)
        pbiconmode = mode
        Dim img As New Bitmap(pbIcon.Width, pbIcon.Height)
        Using g As Graphics = Graphics.FromImage(img)
            g.DrawString(mode.ToString(), Me.Font, Brushes.Black, 0, 0)
        End Using
        pbIcon.Image = img
    End Sub

    ''' <summary>
    ''' Readies the form to send tempFile, the program in tape form that LanguageSession wrote
    ''' from sourceFile. False when the port is not open or there is nothing to send.
    ''' </summary>
    Public Function PrepareSend(ByVal tempFile As String, ByVal sourceFile As String) As Boolean
        sending = True
        filename = tempFile
        rffilename = Path.GetFileName(sourceFile)
        rffrom = devicesname
        rfto = _remoteDevice
        ExtraInfo = "Sending"
        If Not spComm.IsOpen OrElse Not File.Exists(tempFile) Then Return False
        transferdata.Append(File.ReadAllText(tempFile, spComm.Encoding))
        rffilesize = transferdata.Length
        ' One frame a tick, as much as the line carries in a tick (11 bits a byte, see above).
        speed = spComm.BaudRate \ 11
        packetsize = Math.Max(1, speed * BlinkTimer.Interval \ 1000)
        numframes = (rffilesize + packetsize - 1) \ packetsize
        Return rffilesize > 0
    End Function

    ''' <summary>
    ''' Readies the form to receive a program into tempFile. False when the port is not open.
    ''' </summary>
    Public Function Receive(ByVal tempFile As String, ByVal title As String) As Boolean
        sending = False
        filename = tempFile
        Me.Text = title
        rffrom = _remoteDevice
        rfto = devicesname
        Return spComm.IsOpen
    End Function

    ''' <summary>
    ''' The number of the received program (its O word), empty when its first block has none.
    ''' </summary>
    Public ReadOnly Property ReceivedFileName() As String
        Get
            Return rffilename
        End Get
    End Property

    Private Sub SerialTransferForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        lblFilename.Text = rffilename
        lblFrom.Text = rffrom
        lblTo.Text = rfto
        lblExtraInfo.Text = ExtraInfo
        lblMsg.Visible = Not sending
        lastdate = DateTime.Now
        BlinkTimer.Start()
    End Sub

    ' Mono raises no DataReceived, so each tick sends the next frame or reads what has arrived.
    Private Sub BlinkTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles BlinkTimer.Tick
        Try
            If sending Then SendFrame() Else ReceiveFrame()
        Catch ex As Exception
            BlinkTimer.Stop()
            lasterror = ex.Message
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.DialogResult = DialogResult.Abort
        End Try
    End Sub

    Private Sub SendFrame()
        If framesdone <= numframes Then
            Dim start As Integer = (framesdone - 1) * packetsize
            spComm.Write(transferdata.ToString(start, Math.Min(packetsize, rffilesize - start)))
            percent = framesdone * 100 \ numframes
            pbProgress.Value = percent
            lblExtraInfo.Text = ExtraInfo & " " & framesdone & " / " & numframes
            lblTimeLeft.Text = TimeSpan.FromSeconds(Math.Round((DateTime.Now - lastdate).TotalSeconds / framesdone * (numframes - framesdone))).ToString()
            framesdone += 1
        ElseIf spComm.BytesToWrite = 0 Then
            ' Done once the last frame has left the port.
            EndTransfer(DialogResult.OK)
        End If
    End Sub

    ''' <summary>
    ''' Keeps what comes from the first % to the closing % (the program in tape form) and takes
    ''' the program number from the O word of its first block.
    ''' </summary>
    Private Sub ReceiveFrame()
        If spComm.BytesToRead > 0 Then transferdata.Append(spComm.ReadExisting().Replace(ChrW(0), String.Empty))
        Dim first As Integer = transferdata.ToString().IndexOf("%"c)
        If first < 0 Then
            ' Still waiting for the machine; what comes before the first % is not kept.
            transferdata.Length = 0
            lblMsg.Visible = Not lblMsg.Visible
            Return
        End If
        transferdata.Remove(0, first)
        lblMsg.Visible = False
        pbProgress.Style = ProgressBarStyle.Marquee
        lblExtraInfo.Text = ExtraInfo & " " & transferdata.Length
        Dim last As Integer = transferdata.ToString().IndexOf("%"c, 1)
        If last < 0 Then Return
        transferdata.Length = last + 1
        File.WriteAllBytes(filename, spComm.Encoding.GetBytes(transferdata.ToString()))
        rffilename = System.Text.RegularExpressions.Regex.Match(LanguageSession.ReadBMPStr(filename), "^O(\d+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
        lblFilename.Text = rffilename
        EndTransfer(DialogResult.OK)
    End Sub

    Private Sub EndTransfer(ByVal result As DialogResult)
        BlinkTimer.Stop()
        sentfile = (result = DialogResult.OK)
        If sentfile AndAlso debug_isenabled_tosave AndAlso sfdDebug.ShowDialog() = DialogResult.OK Then
            debugfile = sfdDebug.FileName
            File.WriteAllBytes(debugfile, spComm.Encoding.GetBytes(transferdata.ToString()))
        End If
        Me.DialogResult = result
    End Sub

    ' Stops the transfer: what is still queued is not sent, a program coming in is not kept.
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If spComm.IsOpen Then spComm.DiscardOutBuffer()
        EndTransfer(DialogResult.Cancel)
    End Sub

    Private Sub SerialTransferForm_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub

    Private Sub SerialTransferForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        BlinkTimer.Stop()
        If spComm.IsOpen Then spComm.Close()
    End Sub

    Private Delegate Sub TextCallback(ByVal text As String)
    Private Delegate Sub LogCallback(ByVal text As String)
    Private Delegate Sub ImageCallback(ByVal image As Image)
    Private Delegate Sub ProgressCallback(ByVal value As Integer)
    Private Delegate Sub ColoredTextCallback(ByVal text As String, ByVal textcolor As Color)
    Private Delegate Sub StatusCallback(ByVal text As String)
    Private Delegate Sub MessageCallback(ByVal text As String)
End Class
