Imports System.IO.Ports
Imports System.IO
Imports GARDENOR.Strings

Partial Public NotInheritable Class SerialTransferForm


    Private _remoteDevice As String = String.Empty
    Private strformlang As GARDENOR.cLanguage.CLanguage = New GARDENOR.cLanguage.CLanguage
    Private strfilename As String = String.Empty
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
    Private fullpath_irdadebug As String = String.Empty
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

    Public Sub New(ByVal file As String)
        InitializeComponent()
        ' Runs first. The settings file opened below uses strfilename as it stands after this
        ' call.
        LoadTransferFile(file)
        Dim language As String = AppContext.Current().Core().Settings.ReadString(StringTable.Decode(-584140454), StringTable.Decode(-584140472), String.Empty)
        ' Translation is skipped when the setting is empty or equals one excluded name, compared
        ' lower-cased.
        If language <> String.Empty And language.ToLower() <> StringTable.Decode(-584140417) Then
            strformlang.LanguageFile(Path.GetDirectoryName(Application.ExecutablePath) & StringTable.Decode(-584131729) & language & StringTable.Decode(-584140435))
            strformlang.Translate(Me)
        End If
        settings = New GARDENOR.cSettings(strfilename)
        settings.SetType = GARDENOR.cSettings.SettingsType.Ini
        Dim mode As String = settings.ReadString(StringTable.Decode(-584140454), StringTable.Decode(-584140448), StringTable.Decode(-584133199))
        ' Parsed into two fields. Both hold the same mode here but can be changed independently
        ' afterwards.
        rx = LanguageSession.ParseTransferMode(mode)
        pbiconmode = LanguageSession.ParseTransferMode(mode)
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
        spComm.DiscardNull = True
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

    Private Delegate Sub TextCallback(ByVal text As String)
    Private Delegate Sub LogCallback(ByVal text As String)
    Private Delegate Sub ImageCallback(ByVal image As Image)
    Private Delegate Sub ProgressCallback(ByVal value As Integer)
    Private Delegate Sub ColoredTextCallback(ByVal text As String, ByVal textcolor As Color)
    Private Delegate Sub StatusCallback(ByVal text As String)
    Private Delegate Sub MessageCallback(ByVal text As String)
End Class
