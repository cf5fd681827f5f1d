' Keeps the program's configuration in cached fields, each loaded from a named value under the
' program's registry root in HKEY_LOCAL_MACHINE\Software when an instance is built, and written
' back whenever its property setter runs. Every setting has a read function that falls back to a
' built-in default when the subkey or value is missing or unreadable, and a write routine that
' creates the subkey if needed. SetDefaultSettingsValues and SetDefaultServerOptionsValues reset
' two groups of fields in memory only. ReReadSettingsValues and ReReadServerOptionsValues reload
' roughly the same two groups from the registry, so a reset followed by a reread brings the stored
' values back.
Option Compare Text
Imports Microsoft.Win32

''' <summary>
''' Every backing field below is filled by its own fRead function as part of construction, so
''' creating an instance performs one registry read per setting. The instance then works only from
''' its fields; a change another process or another instance makes in the registry shows up here
''' only after one of the ReRead methods runs or a new instance is built.
''' </summary>
Public Class clsBT
    '---
    Dim strAppPath As String = Application.StartupPath
    Public Enum eRecoveryType
        ''' <summary>
        ''' The members are stored in the registry by number (Low 0, Medium 1, High 2), not by name;
        ''' 0 is also what fReadRecoveryType yields when no value is stored, so Low is the effective
        ''' default.
        ''' </summary>
        Low
        Medium
        High
    End Enum
    Public Enum eProtectionLevel
        ''' <summary>
        ''' levelA is 0 and levelB is 1; WritteProtectionLevel receives the number, so reordering
        ''' these members would change the meaning of every stored value.
        ''' </summary>
        levelA
        levelB
    End Enum
    '
    '--------------------------- Properties  ---------------------------
    '----  InboxFolderPath --------------
    Private m_InboxFolderPath As String = fReadInboxFolderPath()
    ''' <summary>
    ''' Like every property in this class, the getter only returns the cached field and never
    ''' touches the registry. The setter changes the field first and writes second, so if the write
    ''' throws (for example when the process may not write to HKEY_LOCAL_MACHINE) the caller gets
    ''' the exception while the in-memory value has already changed.
    ''' </summary>
    Public Property InboxFolderPath() As String
        Get
            Return m_InboxFolderPath
        End Get
        Set(ByVal Value As String)
            m_InboxFolderPath = Value
            ' The text is stored unchanged; an empty string written here reads back as the Inbox
            ' folder under the start-up path at the next load, because the reader treats an empty
            ' value as unset.
            WritteInboxFolderPath(Value)
        End Set
    End Property
    '----  OutboxFolderPath --------------
    Private m_OutboxFolderPath As String = fReadOutboxFolderPath()
    Public Property OutboxFolderPath() As String
        Get
            Return m_OutboxFolderPath
        End Get
        Set(ByVal Value As String)
            m_OutboxFolderPath = Value
            ' Same order as the inbox path: field first, then registry, and an empty path reads
            ' back later as the default Outbox folder.
            WritteOutboxFolderPath(Value)
        End Set
    End Property
    '----  Discover devices timer --------------
    'Interval in miliseconds -> set in seconds but stored in miliseconds 
    Private m_DiscoverDevicesTimer As Integer = fReadDiscoverDevicesTimer()
    ''' <summary>
    ''' The setter expects seconds and the registry receives milliseconds: setting 60 stores 60000.
    ''' The field keeps the number exactly as passed, so the getter returns 60 until
    ''' ReReadServerOptionsValues or a new instance loads 60000 back. SetDefaultServerOptionsValues
    ''' puts 60000 straight into the field.
    ''' </summary>
    Public Property DiscoverDevicesTimer() As Integer
        Get
            Return m_DiscoverDevicesTimer
        End Get
        Set(ByVal Value As Integer)
            m_DiscoverDevicesTimer = Value
            WritteDiscoverDevicesTimer(Value)
        End Set
    End Property
    '----  Remember devices addresses timer --------------
    'Interval in miliseconds -> set in minutes but stored in miliseconds 
    Private m_RememberDevicesTimer As Long = fReadRememberDevicesTimer()
    ''' <summary>
    ''' Minutes in, milliseconds stored: setting 60 writes 60 × 60000 = 3600000, the reader's own
    ''' default. As with the discovery timer, the field holds the unconverted 60 until the value is
    ''' read back from the registry.
    ''' </summary>
    Public Property RememberDevicesTimer() As Long
        Get
            Return m_RememberDevicesTimer
        End Get
        Set(ByVal Value As Long)
            m_RememberDevicesTimer = Value
            WritteRememberDevicesTimer(Value)
        End Set
    End Property
    '----  Remember devices addresses  --------------
    Private m_RememberDevicesAddresses As Boolean = fReadRememberDevicesAddresses()
    ''' <summary>
    ''' Persisted under the Server subkey; missing or unreadable data gives False, which is also the
    ''' value SetDefaultServerOptionsValues assigns.
    ''' </summary>
    Public Property RememberDevicesAddresses() As Boolean
        Get
            Return m_RememberDevicesAddresses
        End Get
        Set(ByVal Value As Boolean)
            m_RememberDevicesAddresses = Value
            WritteRememberDevicesAddresses(Value)
        End Set
    End Property
    '----  Welcome file  --------------
    Private m_WelcomeFile As String = fReadWelcomeFile()
    ''' <summary>
    ''' The getter returns whatever path was last stored or set; nothing here checks that the file
    ''' exists.
    ''' </summary>
    Public Property WelcomeFile() As String
        Get
            Return m_WelcomeFile
        End Get
        Set(ByVal Value As String)
            m_WelcomeFile = Value
            WritteWelcomeFile(Value)
        End Set
    End Property
    '----  Ordering Files active --------------
    Private m_OrderingFilesActive As Boolean = fReadOrderingFilesActive()
    ''' <summary>
    ''' False by default in the reader and in SetDefaultServerOptionsValues; the flag is kept under
    ''' the Server subkey as True/False text.
    ''' </summary>
    Public Property OrderingFilesActive() As Boolean
        Get
            Return m_OrderingFilesActive
        End Get
        Set(ByVal Value As Boolean)
            m_OrderingFilesActive = Value
            WritteOrderingFilesActive(Value)
        End Set
    End Property
    'Used to remember if any RSS feeds are beeing send 
    '----  RSS feeds sending --------------
    Private m_RSSfeedsSending As Boolean = fReadRSSfeedsSending()
    ''' <summary>
    ''' The flag survives restarts because each change is written to the registry at once, and the
    ''' next instance starts from the stored state rather than from False.
    ''' </summary>
    Public Property RSSfeedsSending() As Boolean
        Get
            Return m_RSSfeedsSending
        End Get
        Set(ByVal Value As Boolean)
            m_RSSfeedsSending = Value
            WritteRSSfeedsSending(Value)
        End Set
    End Property
    'Used to remember when sending the next RSS feeds
    '----  RSS feeds timer (timer detect if a feed is ready) --------------
    'Interval in miliseconds -> set in minutes but stored in miliseconds 
    Private m_RSSfeedsTimer As Long = fReadRSSfeedsTimer()
    ''' <summary>
    ''' The setter multiplies by 1000 before storing, so setting 3600 writes 3600000, the same
    ''' figure as the reader's 60-minute default. Like the other timers, the field keeps the number
    ''' as passed until it is read back.
    ''' </summary>
    Public Property RSSfeedsTimer() As Long
        Get
            Return m_RSSfeedsTimer
        End Get
        Set(ByVal Value As Long)
            m_RSSfeedsTimer = Value
            WritteRSSfeedsTimer(Value)
        End Set
    End Property
    '----   Maximum file size server can receive(Kb) --------------
    Private m_ReceiveFileSizeMax As Long = fReadReceiveFileSizeMax()
    ''' <summary>
    ''' Stored unchanged; 0 is the fallback in the reader and the value
    ''' SetDefaultServerOptionsValues assigns, and the code's own comments mark that 0 as the
    ''' maximum.
    ''' </summary>
    Public Property ReceiveFileSizeMax() As Long
        Get
            Return m_ReceiveFileSizeMax
        End Get
        Set(ByVal Value As Long)
            m_ReceiveFileSizeMax = Value
            WritteReceiveFileSizeMax(Value)
        End Set
    End Property
    '----  Query Length (length of time to read a query to decide what to do) --------------
    Private m_QueryLength As TimeSpan = fReadQueryLength()
    ''' <summary>
    ''' Persisted as the TimeSpan's text, e.g. 00:00:16, and turned back into a TimeSpan with
    ''' TimeSpan.Parse on load; 16 seconds is used when nothing valid is stored.
    ''' </summary>
    Public Property QueryLength() As TimeSpan
        Get
            Return m_QueryLength
        End Get
        Set(ByVal Value As TimeSpan)
            m_QueryLength = Value
            WritteQueryLength(Value)
        End Set
    End Property
    '
    Public Enum eSendingType
        ''' <summary>
        ''' Values are persisted by number: SingleFile 0, MultiFile 1, Random 2, Smart 3,
        ''' SingleRandom 4. Inserting a member before the end would shift what existing stored
        ''' numbers mean.
        ''' </summary>
        SingleFile
        MultiFile
        Random
        Smart
        SingleRandom
    End Enum
    '----  Sending Type (type of file selection) --------------
    Private m_SendingType As eSendingType = fReadSendingType()
    ''' <summary>
    ''' WritteSendingType takes an Integer, so the enum reaches the registry as its number, and the
    ''' reader turns that number straight back into eSendingType.
    ''' </summary>
    Public Property SendingType() As eSendingType
        Get
            Return m_SendingType
        End Get
        Set(ByVal Value As eSendingType)
            m_SendingType = Value
            WritteSendingType(Value)
        End Set
    End Property
    '----  Show Help Hints (show info on ListViev rows mouse over) --------------
    Private m_ShowHelpHints As Boolean = fReadShowHelpHints()
    ''' <summary>
    ''' Defaults to True both when nothing is stored and when the Server subkey cannot be opened.
    ''' </summary>
    Public Property ShowHelpHints() As Boolean
        Get
            Return m_ShowHelpHints
        End Get
        Set(ByVal Value As Boolean)
            m_ShowHelpHints = Value
            WritteShowHelpHints(Value)
        End Set
    End Property
    '----  Connection timeout --------------
    Private m_ConnectionTimeout As Integer = fReadConnectionTimeout()
    ''' <summary>
    ''' The number is stored and returned without any unit conversion, unlike the timer properties
    ''' above; 50 is used when nothing is stored.
    ''' </summary>
    Public Property ConnectionTimeout() As Integer
        Get
            Return m_ConnectionTimeout
        End Get
        Set(ByVal Value As Integer)
            m_ConnectionTimeout = Value
            WritteConnectionTimeout(Value)
        End Set
    End Property
    '----  Discover devices until they are MAX --------------
    Private m_DiscoverMaxDevices As Boolean = fReadDiscoverMaxDevices()
    ''' <summary>
    ''' A plain True/False flag under the Server subkey, False unless stored otherwise.
    ''' </summary>
    Public Property DiscoverMaxDevices() As Boolean
        Get
            Return m_DiscoverMaxDevices
        End Get
        Set(ByVal Value As Boolean)
            m_DiscoverMaxDevices = Value
            WritteDiscoverMaxDevices(Value)
        End Set
    End Property


    '----  Discover devices number --------------
    Private m_DiscoverDevicesNo As Integer = fReadDiscoverDevicesNo()
    ''' <summary>
    ''' 99 is the fallback in the reader and in SetDefaultServerOptionsValues; the setter writes the
    ''' number unchanged.
    ''' </summary>
    Public Property DiscoverDevicesNo() As Integer
        Get
            Return m_DiscoverDevicesNo
        End Get
        Set(ByVal Value As Integer)
            m_DiscoverDevicesNo = Value
            WritteDiscoverDevicesNo(Value)
        End Set
    End Property
    '
    Public Enum eWorkingType
        ''' <summary>
        ''' StandAlone 0, Server 1, Client 2. WritteWorkingType compares with the literal 1, so
        ''' reordering these members would change which working type triggers its extra
        ''' database-path write.
        ''' </summary>
        StandAlone
        Server
        Client
    End Enum
    '----  The working state of the system --------------
    Private m_WorkingType As eWorkingType = fReadWorkingType()
    ''' <summary>
    ''' Setting this to Server also rewrites the stored database path (see WritteWorkingType), but
    ''' only in the registry; DatabasePath still returns its old field value until
    ''' ReReadSettingsValues runs.
    ''' </summary>
    Public Property WorkingType() As eWorkingType
        Get
            Return m_WorkingType
        End Get
        Set(ByVal Value As eWorkingType)
            m_WorkingType = Value
            WritteWorkingType(Value)
        End Set
    End Property
    '----  Database Path (Information is stored to a db) --------------
    Private m_DatabasePath As String = fReadDatabasePath()
    ''' <summary>
    ''' Stored under the Options subkey; besides this setter, WritteWorkingType also writes the same
    ''' registry value, and ReReadSettingsValues is the only method that reloads it into the field.
    ''' </summary>
    Public Property DatabasePath() As String
        Get
            Return m_DatabasePath
        End Get
        Set(ByVal Value As String)
            m_DatabasePath = Value
            WritteDatabasePath(Value)
        End Set
    End Property
    '----  Connections receive max --------------
    'How many devices can connect at the same time
    Private m_ConnsReceiveMax As Short = fReadConnsReceiveMax()
    ''' <summary>
    ''' Kept as a Short in the Server\Conns subkey; a stored number that does not fit in a Short
    ''' fails its conversion inside the reader's Try and comes back as the default 1.
    ''' </summary>
    Public Property ConnsReceiveMax() As Short
        Get
            Return m_ConnsReceiveMax
        End Get
        Set(ByVal Value As Short)
            m_ConnsReceiveMax = Value
            WritteConnsReceiveMax(Value)
        End Set
    End Property
    '----  Connections send max --------------
    'How many can we send at a time
    Private m_ConnsSendMax As Short = fReadConnsSendMax()
    ''' <summary>
    ''' Same subkey and conversion rules as ConnsReceiveMax, with 5 as the fallback.
    ''' </summary>
    Public Property ConnsSendMax() As Short
        Get
            Return m_ConnsSendMax
        End Get
        Set(ByVal Value As Short)
            m_ConnsSendMax = Value
            WritteConnsSendMax(Value)
        End Set
    End Property
    '----  Lottary ticket active  -------------- 
    Private m_LottaryTicketActive As Boolean = fReadLottaryTicketActive()
    ''' <summary>
    ''' False unless stored otherwise; reset to False by SetDefaultServerOptionsValues.
    ''' </summary>
    Public Property LottaryTicketActive() As Boolean
        Get
            Return m_LottaryTicketActive
        End Get
        Set(ByVal Value As Boolean)
            m_LottaryTicketActive = Value
            WritteLottaryTicketActive(Value)
        End Set
    End Property
    '----  Number of device discover until lottery ticket file is send --------------
    Private m_LottaryNoDevDisc As Integer = fReadLottaryNoDevDisc()
    ''' <summary>
    ''' The count is stored unchanged; 500 is both the reader's fallback and the value
    ''' SetDefaultServerOptionsValues assigns.
    ''' </summary>
    Public Property LottaryNoDevDisc() As Integer
        Get
            Return m_LottaryNoDevDisc
        End Get
        Set(ByVal Value As Integer)
            m_LottaryNoDevDisc = Value
            WritteLottaryNoDevDisc(Value)
        End Set
    End Property
    '----  Lottary win file  --------------
    Private m_LottaryWinFile As String = fReadLottaryWinFile()
    ''' <summary>
    ''' A missing or empty stored path gives GrandPrizeWinner.jpg in the start-up folder.
    ''' </summary>
    Public Property LottaryWinFile() As String
        Get
            Return m_LottaryWinFile
        End Get
        Set(ByVal Value As String)
            m_LottaryWinFile = Value
            WritteLottaryWinFile(Value)
        End Set
    End Property
    '----  Lottary Watermarked (if true the win file is first watermarketed) --------------
    Private m_LottaryWatermarked As Boolean = fReadLottaryWatermarked()
    ''' <summary>
    ''' A True/False flag under the Server subkey, False by default.
    ''' </summary>
    Public Property LottaryWatermarked() As Boolean
        Get
            Return m_LottaryWatermarked
        End Get
        Set(ByVal Value As Boolean)
            m_LottaryWatermarked = Value
            WritteLottaryWatermarked(Value)
        End Set
    End Property
    '----  Lottary Tickets MAX --------------
    Private m_LottaryTicketsMax As Integer = fReadLottaryTicketsMax()
    ''' <summary>
    ''' The reader falls back to 0 when nothing is stored, while SetDefaultServerOptionsValues
    ''' assigns 99, so the in-memory value after a reset differs from what a fresh instance shows on
    ''' an empty registry.
    ''' </summary>
    Public Property LottaryTicketsMax() As Integer
        Get
            Return m_LottaryTicketsMax
        End Get
        Set(ByVal Value As Integer)
            m_LottaryTicketsMax = Value
            WritteLottaryTicketsMax(Value)
        End Set
    End Property
    '----  Remote Host --------------
    Private m_RemoteHost As String = fReadRemoteHost()
    ''' <summary>
    ''' Kept under the Network subkey; an empty string set here is stored, but at the next load it
    ''' becomes 127.0.0.1.
    ''' </summary>
    Public Property RemoteHost() As String
        Get
            Return m_RemoteHost
        End Get
        Set(ByVal Value As String)
            m_RemoteHost = Value
            WritteRemoteHost(Value)
        End Set
    End Property
    '----  Remote Port --------------
    Private m_RemotePort As Integer = fReadRemotePort()
    ''' <summary>
    ''' Stored as a number under the Network subkey; 1501 when nothing is stored. No range check is
    ''' applied to the port.
    ''' </summary>
    Public Property RemotePort() As Integer
        Get
            Return m_RemotePort
        End Get
        Set(ByVal Value As Integer)
            m_RemotePort = Value
            WritteRemotePort(Value)
        End Set
    End Property
    '----  Local Port --------------
    Private m_LocalPort As Integer = fReadLocalPort()
    ''' <summary>
    ''' Stored as a number under the Network subkey; 1001 when nothing is stored.
    ''' </summary>
    Public Property LocalPort() As Integer
        Get
            Return m_LocalPort
        End Get
        Set(ByVal Value As Integer)
            m_LocalPort = Value
            WritteLocalPort(Value)
        End Set
    End Property
    '----  Network Start (Shows if the network it's on background or not) --------------
    Private m_NetworkStart As Boolean = fReadNetworkStart()
    ''' <summary>
    ''' Kept in the Network subkey under the bare value name Start, False by default.
    ''' </summary>
    Public Property NetworkStart() As Boolean
        Get
            Return m_NetworkStart
        End Get
        Set(ByVal Value As Boolean)
            m_NetworkStart = Value
            WritteNetworkStart(Value)
        End Set
    End Property
    '----  PIN --------------
    Private m_PIN As String = fReadPIN()
    ''' <summary>
    ''' Stored as text under the Server subkey; because the reader treats an empty value as unset,
    ''' setting an empty PIN makes the next load return 0000.
    ''' </summary>
    Public Property PIN() As String
        Get
            Return m_PIN
        End Get
        Set(ByVal Value As String)
            m_PIN = Value
            WrittePIN(Value)
        End Set
    End Property
    '----  PIN required  --------------
    Private m_PINrequest As Boolean = fReadPINrequest()
    ''' <summary>
    ''' True by default, so a fresh installation starts with the PIN requirement switched on.
    ''' </summary>
    Public Property PINrequest() As Boolean
        Get
            Return m_PINrequest
        End Get
        Set(ByVal Value As Boolean)
            m_PINrequest = Value
            WrittePINrequest(Value)
        End Set
    End Property
    '----  Auto recovery --------------
    Private m_AutoRecovery As Boolean = fReadAutoRecovery()
    ''' <summary>
    ''' False by default; kept under the Settings subkey.
    ''' </summary>
    Public Property AutoRecovery() As Boolean
        Get
            Return m_AutoRecovery
        End Get
        Set(ByVal Value As Boolean)
            m_AutoRecovery = Value
            WritteAutoRecovery(Value)
        End Set
    End Property
    '----  Recovery type --------------
    'If data corruption accurs, try a recovery

    Private m_RecoveryType As eRecoveryType = fReadRecoveryType()
    ''' <summary>
    ''' Persisted by number through WritteRecoveryType; a missing value reads back as Low.
    ''' </summary>
    Public Property RecoveryType() As eRecoveryType
        Get
            Return m_RecoveryType
        End Get
        Set(ByVal Value As eRecoveryType)
            m_RecoveryType = Value
            WritteRecoveryType(Value)
        End Set
    End Property
    '----  Unique Receiving --------------
    Private m_UniqueReceiving As Boolean = fReadUniqueReceiving()
    ''' <summary>
    ''' A True/False flag under the Settings subkey, False by default.
    ''' </summary>
    Public Property UniqueReceiving() As Boolean
        Get
            Return m_UniqueReceiving
        End Get
        Set(ByVal Value As Boolean)
            m_UniqueReceiving = Value
            WritteUniqueReceiving(Value)
        End Set
    End Property
    '----  Discover delay --------------
    Private m_DiscoverDelay As Boolean = fReadDiscoverDelay()
    ''' <summary>
    ''' Stored under the Server subkey with the value name Discovering delay, False by default.
    ''' </summary>
    Public Property DiscoverDelay() As Boolean
        Get
            Return m_DiscoverDelay
        End Get
        Set(ByVal Value As Boolean)
            m_DiscoverDelay = Value
            WritteDiscoverDelay(Value)
        End Set
    End Property
    '----  Predefined settings --------------
    'Predefined settings for PDA users special connection setting values
    Private m_PredefinedSettings As Short = fReadPredefinedSettings()
    ''' <summary>
    ''' Kept as a Short; 0 is both the reader's fallback and the reset value in
    ''' SetDefaultServerOptionsValues.
    ''' </summary>
    Public Property PredefinedSettings() As Short
        Get
            Return m_PredefinedSettings
        End Get
        Set(ByVal Value As Short)
            m_PredefinedSettings = Value
            WrittePredefinedSettings(Value)
        End Set
    End Property
    '----  Sound effects --------------
    Private m_SoundEffects As Boolean = fReadSoundEffects()
    ''' <summary>
    ''' False by default; kept with the other sound values under the Settings subkey.
    ''' </summary>
    Public Property SoundEffects() As Boolean
        Get
            Return m_SoundEffects
        End Get
        Set(ByVal Value As Boolean)
            m_SoundEffects = Value
            WritteSoundEffects(Value)
        End Set
    End Property
    '----  Sound Server On path --------------
    Private m_SoundServerOnPath As String = fReadSoundServerOnPath()

    ''' <summary>
    ''' A missing or empty stored path gives ServerON.wav in the start-up folder.
    ''' </summary>
    Public Property SoundServerOnPath() As String
        Get
            Return m_SoundServerOnPath
        End Get
        Set(ByVal Value As String)
            m_SoundServerOnPath = Value
            WritteSoundServerOnPath(Value)
        End Set
    End Property
    '----  Sound Server Off path --------------
    Private m_SoundServerOffPath As String = fReadSoundServerOffPath()
    ''' <summary>
    ''' A missing or empty stored path gives ServerOFF.wav in the start-up folder.
    ''' </summary>
    Public Property SoundServerOffPath() As String
        Get
            Return m_SoundServerOffPath
        End Get
        Set(ByVal Value As String)
            m_SoundServerOffPath = Value
            WritteSoundServerOffPath(Value)
        End Set
    End Property
    '----  Protection Level --------------
    'Whether Level A or Level B
    Private m_ProtectionLevel As eProtectionLevel = fReadProtectionLevel()
    ''' <summary>
    ''' Persisted by number under the Options subkey through WritteProtectionLevel, which takes an
    ''' Integer.
    ''' </summary>
    Public Property ProtectionLevel() As eProtectionLevel
        Get
            Return m_ProtectionLevel
        End Get
        Set(ByVal Value As eProtectionLevel)
            m_ProtectionLevel = Value
            WritteProtectionLevel(Value)
        End Set
    End Property
    '----  Personal sending  --------------
    Private m_PersonalSending As Boolean = fReadPersonalSending()
    ''' <summary>
    ''' A True/False flag under the Server subkey, False by default.
    ''' </summary>
    Public Property PersonalSending() As Boolean
        Get
            Return m_PersonalSending
        End Get
        Set(ByVal Value As Boolean)
            m_PersonalSending = Value
            WrittePersonalSending(Value)
        End Set
    End Property
    '----  Campaign sending  --------------
    Private m_CampaignSending As Boolean = fReadCampaignSending()
    ''' <summary>
    ''' A True/False flag under the Server subkey, False by default.
    ''' </summary>
    Public Property CampaignSending() As Boolean
        Get
            Return m_CampaignSending
        End Get
        Set(ByVal Value As Boolean)
            m_CampaignSending = Value
            WritteCampaignSending(Value)
        End Set
    End Property
    '----  Chat active  --------------
    Private m_ChatActive As Boolean = fReadChatActive()
    ''' <summary>
    ''' A True/False flag under the Server subkey, False by default.
    ''' </summary>
    Public Property ChatActive() As Boolean
        Get
            Return m_ChatActive
        End Get
        Set(ByVal Value As Boolean)
            m_ChatActive = Value
            WritteChatActive(Value)
        End Set
    End Property
    '----  Chat text  --------------
    Private m_ChatText As String = fReadChatText()
    ''' <summary>
    ''' An empty text set here is stored, but the next load turns it back into Chat, because the
    ''' reader treats empty as unset.
    ''' </summary>
    Public Property ChatText() As String
        Get
            Return m_ChatText
        End Get
        Set(ByVal Value As String)
            m_ChatText = Value
            WritteChatText(Value)
        End Set
    End Property
    '----  Bluetooth Initalization Delay  --------------
    Private m_BtInitalizationDelay As Integer = fReadBtInitalizationDelay()
    ''' <summary>
    ''' Stored under the Options subkey without conversion; 0 when nothing is stored.
    ''' </summary>
    Public Property BtInitalizationDelay() As Integer
        Get
            Return m_BtInitalizationDelay
        End Get
        Set(ByVal Value As Integer)
            m_BtInitalizationDelay = Value
            WritteBtInitalizationDelay(Value)
        End Set
    End Property
    '----  PPC active  --------------
    Private m_PPCActive As Boolean = fReadPPCActive()
    ''' <summary>
    ''' A True/False flag under the Server subkey, False by default.
    ''' </summary>
    Public Property PPCActive() As Boolean
        Get
            Return m_PPCActive
        End Get
        Set(ByVal Value As Boolean)
            m_PPCActive = Value
            WrittePPCActive(Value)
        End Set
    End Property
    '----  Start maximized  --------------
    Private m_StartMaximized As Boolean = fReadStartMaximized()
    ''' <summary>
    ''' Stored under the Options subkey, False by default; reset by SetDefaultSettingsValues.
    ''' </summary>
    Public Property StartMaximized() As Boolean
        Get
            Return m_StartMaximized
        End Get
        Set(ByVal Value As Boolean)
            m_StartMaximized = Value
            WritteStartMaximized(Value)
        End Set
    End Property
    '----  PPC admin address  --------------
    Private m_PPCAdminAddress As String = fReadPPCAdminAddress()
    ''' <summary>
    ''' Stored under the Settings subkey, yet ReReadServerOptionsValues is the method that reloads
    ''' it; SetDefaultSettingsValues leaves it unchanged.
    ''' </summary>
    Public Property PPCAdminAddress() As String
        Get
            Return m_PPCAdminAddress
        End Get
        Set(ByVal Value As String)
            m_PPCAdminAddress = Value
            WrittePPCAdminAddress(Value)
        End Set
    End Property
    '----  Server address  --------------
    Private m_ServerAddress As String = fReadServerAddress()
    ''' <summary>
    ''' The only setting kept under the Admin subkey. Neither ReRead method reloads it and neither
    ''' reset method clears it, so the field changes only through this setter or when a new instance
    ''' is built.
    ''' </summary>
    Public Property ServerAddress() As String
        Get
            Return m_ServerAddress
        End Get
        Set(ByVal Value As String)
            m_ServerAddress = Value
            WritteServerAddress(Value)
        End Set
    End Property
    '----  Hack prevention --------------
    Private m_HackPrevention As Boolean = fReadHackPrevention()
    ''' <summary>
    ''' Stored under the Options subkey, False by default.
    ''' </summary>
    Public Property HackPrevention() As Boolean
        Get
            Return m_HackPrevention
        End Get
        Set(ByVal Value As Boolean)
            m_HackPrevention = Value
            WritteHackPrevention(Value)
        End Set
    End Property
    '----  Hack file path --------------
    Private m_HackFilePath As String = fReadHackFilePath()
    ''' <summary>
    ''' A missing or empty stored path gives NoHacking.jpg in the start-up folder.
    ''' </summary>
    Public Property HackFilePath() As String
        Get
            Return m_HackFilePath
        End Get
        Set(ByVal Value As String)
            m_HackFilePath = Value
            WritteHackFilePath(Value)
        End Set
    End Property
    '
    '
    Public Enum eLotteryType
        ''' <summary>
        ''' on_NumberDiscovered is 0 and on_NumberSend is 1; a missing stored value converts to 0,
        ''' so on_NumberDiscovered is the effective default.
        ''' </summary>
        on_NumberDiscovered
        on_NumberSend
    End Enum
    '----  Lottery type --------------
    Private m_LotteryType As eLotteryType = fReadLotteryType()
    ''' <summary>
    ''' Persisted by number through WritteLotteryType under the Server subkey.
    ''' </summary>
    Public Property LotteryType() As eLotteryType
        Get
            Return m_LotteryType
        End Get
        Set(ByVal Value As eLotteryType)
            m_LotteryType = Value
            WritteLotteryType(Value)
        End Set
    End Property
    '----  Network Sync Host Name --------------
    Private m_NetSyncHostName As String = fReadNetSyncHostName()
    Public Property NetSyncHostName() As String
        Get
            Return m_NetSyncHostName
        End Get
        Set(ByVal Value As String)
            m_NetSyncHostName = Value
            WritteNetSyncHostName(Value)
        End Set
    End Property
    '----  Network Sync Remote Dir --------------
    Private m_NetSyncRemoteDir As String = fReadNetSyncRemoteDir()
    ''' <summary>
    ''' Missing or empty data gives /.
    ''' </summary>
    Public Property NetSyncRemoteDir() As String
        Get
            Return m_NetSyncRemoteDir
        End Get
        Set(ByVal Value As String)
            m_NetSyncRemoteDir = Value
            WritteNetSyncRemoteDir(Value)
        End Set
    End Property
    '----  Network Sync User Name --------------
    Private m_NetSyncUserName As String = fReadNetSyncUserName()
    ''' <summary>
    ''' Missing or empty data gives an empty string; the value is stored as plain text, unlike the
    ''' password.
    ''' </summary>
    Public Property NetSyncUserName() As String
        Get
            Return m_NetSyncUserName
        End Get
        Set(ByVal Value As String)
            m_NetSyncUserName = Value
            WritteNetSyncUserName(Value)
        End Set
    End Property
    '----  Network Sync Password --------------
    Private m_NetSyncPassword As String = fReadNetSyncPassword()
    ''' <summary>
    ''' The field and the getter hold the text exactly as it was passed in; only the registry copy
    ''' goes through PrivateKey.Encrypt, and loading passes it back through PrivateKey.Decrypt.
    ''' </summary>
    Public Property NetSyncPassword() As String
        Get
            Return m_NetSyncPassword
        End Get
        Set(ByVal Value As String)
            m_NetSyncPassword = Value
            WritteNetSyncPassword(Value)
        End Set
    End Property
    '----  Network Sync Option --------------
    Private m_NetSyncOption As Short = fReadNetSyncOption()
    ''' <summary>
    ''' Stored as a Short under the Network subkey; 1 when nothing is stored or the conversion
    ''' fails.
    ''' </summary>
    Public Property NetSyncOption() As Short
        Get
            Return m_NetSyncOption
        End Get
        Set(ByVal Value As Short)
            m_NetSyncOption = Value
            WritteNetSyncOption(Value)
        End Set
    End Property
    '----  Network Sync Start --------------
    Private m_NetSyncStart As Boolean = fReadNetSyncStart()
    ''' <summary>
    ''' A True/False flag under the Network subkey, False by default.
    ''' </summary>
    Public Property NetSyncStart() As Boolean
        Get
            Return m_NetSyncStart
        End Get
        Set(ByVal Value As Boolean)
            m_NetSyncStart = Value
            WritteNetSyncStart(Value)
        End Set
    End Property
    '----  Zip Backup --------------
    Private m_ZipBackup As Boolean = fReadZipBackup()
    ''' <summary>
    ''' Stored under the Settings subkey; neither reset method nor either ReRead method touches this
    ''' field after construction.
    ''' </summary>
    Public Property ZipBackup() As Boolean
        Get
            Return m_ZipBackup
        End Get
        Set(ByVal Value As Boolean)
            m_ZipBackup = Value
            WritteZipBackup(Value)
        End Set
    End Property
    '----  Zip Backup Latest --------------
    Private m_ZipBackupLatest As String = fReadZipBackupLatest()
    ''' <summary>
    ''' Holds whatever text was last stored, empty by default; like ZipBackup it is loaded only when
    ''' an instance is created.
    ''' </summary>
    Public Property ZipBackupLatest() As String
        Get
            Return m_ZipBackupLatest
        End Get
        Set(ByVal Value As String)
            m_ZipBackupLatest = Value
            WritteZipBackupLatest(Value)
        End Set
    End Property

    '----------------------------------------- Read / Write Functions -------------------------------------------------
    '                                                                                                                   
    '----  InboxFolderPath --------------
    Private Function fReadInboxFolderPath() As String
        ' Every reader starts from the HKEY_LOCAL_MACHINE root and swaps in the subkey; OpenSubKey
        ' opens it read-only and returns Nothing if it does not exist, in which case the GetValue
        ' call throws and the Catch supplies the default.
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            ' The subkey path is the contract with what has already been stored: the matching
            ' writer must use exactly the same path and value name, or the two would read and
            ' write different places.
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("InboxFolderPath")

            ' The value arrives as an Object and is compared late-bound with an empty string. A
            ' missing value is Nothing, which VB compares as equal to an empty string, so a
            ' missing and an empty value both fall to the default. A value stored as a number
            ' makes VB try to convert the empty string to a number, which throws, so the Catch
            ' returns the default too.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\Inbox"
            End If
        Catch
            ' The Catch takes every exception, so a registry problem in this reader cannot make
            ' construction of the class fail; it only produces the default folder.
            Return strAppPath & "\Inbox"
        End Try

    End Function
    Private Sub WritteInboxFolderPath(ByVal path As String)
        ' CreateSubKey opens the subkey for writing and creates any missing level of the path.
        ' Using closes the key handle as soon as the value is set.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            key.SetValue("InboxFolderPath", path)
        End Using
    End Sub
    '----  OutboxFolderPath --------------
    Private Function fReadOutboxFolderPath() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("OutboxFolderPath")

            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\Outbox"
            End If
        Catch
            Return strAppPath & "\Outbox"
        End Try
    End Function
    Private Sub WritteOutboxFolderPath(ByVal path As String)
        ' CreateSubKey needs write access to HKEY_LOCAL_MACHINE; without it the call throws, and
        ' the exception passes out through the property setter.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("OutboxFolderPath", path)
    End Sub
    '----  Discover devices timer --------------
    'Interval in miliseconds -> set in seconds but stored in miliseconds 
    Private Function fReadDiscoverDevicesTimer() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("DiscoverDevicesTimer")

            ' Unlike the string readers this one tests for Nothing, so a stored 0 is returned as 0
            ' rather than replaced. The Object is converted to Integer at the Return, inside the
            ' Try, so data that cannot convert also ends in the 60000 default.
            If value IsNot Nothing Then
                Return value
            Else
                Return 60000 ' 1 minute
            End If
        Catch
            ' Key was't present. Use default value
            Return 60000 ' 1 minute

        End Try
    End Function
    Private Sub WritteDiscoverDevicesTimer(ByVal period As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' The stored figure is seconds × 1000, e.g. 45 becomes 45000. The product is an Integer,
        ' so a period above 2147483 seconds overflows, and VB's default overflow check throws out
        ' of the setter after the field has already changed.
        key.SetValue("DiscoverDevicesTimer", period * 1000)
    End Sub

    '----  Remember devices addresses timer --------------
    'Interval in miliseconds -> set in minutes but stored in miliseconds 
    Private Function fReadRememberDevicesTimer() As Long
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("RememberDevicesTimer")

            If value IsNot Nothing Then
                Return value
            Else
                ' 3600000 is 60 minutes × 60 seconds × 1000 milliseconds.
                Return 3600000 ' 60 minute
            End If
        Catch
            ' Key was't present. Use default value
            Return 3600000 ' 60 minute

        End Try
    End Function
    Private Sub WritteRememberDevicesTimer(ByVal period As Long)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' The multiplication is done in Long, so 60 minutes becomes 3600000; SetValue writes a
        ' Long as its text, and the reader converts that text back to Long.
        key.SetValue("RememberDevicesTimer", period * 60000)
    End Sub

    '----  Remember devices addresses  --------------
    Private Function fReadRememberDevicesAddresses() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try

            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("RememberDevicesAddresses")
            ' A Boolean is not a registry data type, so the writer stores its text True or False;
            ' the reader gets that string back and VB converts it to Boolean at the Return.
            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteRememberDevicesAddresses(ByVal remember As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' Written as the text True or False, which fReadRememberDevicesAddresses converts back on
        ' load.
        key.SetValue("RememberDevicesAddresses", remember)
    End Sub

    '----  Welcome file  --------------
    Private Function fReadWelcomeFile() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("WelcomeFile")
            '
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\DORLALIA.jpg"
            End If
        Catch
            Return strAppPath & "\DORLALIA.jpg"
        End Try
    End Function
    Private Sub WritteWelcomeFile(ByVal filepath As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("WelcomeFile", filepath)
    End Sub

    'Used to remember if any RSS feeds are beeing send 
    '----  RSS feeds sending --------------
    Private Function fReadRSSfeedsSending() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            ' The value name contains spaces and differs from the property's name; reader and
            ' writer must keep the same literal for the flag to survive restarts.
            Dim value As Object = key.GetValue("RSS feeds sending")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteRSSfeedsSending(ByVal sending As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' Like the other flags, stored as True/False text.
        key.SetValue("RSS feeds sending", sending)
    End Sub

    'Used to remember when sending the next RSS feeds
    '----  RSS feeds timer (timer detect if a feed is ready) --------------
    'Interval in miliseconds -> set in minutes but stored in miliseconds 
    Private Function fReadRSSfeedsTimer() As Long
        Dim key As RegistryKey = Registry.LocalMachine
        Try

            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("RSSfeedsTimer")

            If value IsNot Nothing Then
                Return value
            Else
                Return 3600000 ' 60 minute
            End If
        Catch
            Return 3600000 ' 60 minute
        End Try
    End Function
    Private Sub WritteRSSfeedsTimer(ByVal period As Long)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' Multiplied by 1000 here, so passing 3600 writes 3600000, the 60-minute default; passing
        ' 60 would write 60000.
        key.SetValue("RSSfeedsTimer", period * 1000)
    End Sub

    '----   Maximum file size server can receive(Kb) --------------
    Private Function fReadReceiveFileSizeMax() As Long
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("ReceiveFileSizeMax")

            If value IsNot Nothing Then
                Return value
            Else
                ' 0 is returned both for a missing value and, through the Catch, for a missing
                ' subkey or an unconvertible value.
                Return 0
            End If
        Catch
            Return 0 ' MAX
        End Try
    End Function
    Private Sub WritteReceiveFileSizeMax(ByVal filesize As Long)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' Written unchanged; as a Long it is stored as text and converted back to Long by the
        ' reader.
        key.SetValue("ReceiveFileSizeMax", filesize)
    End Sub
    '
    '----  Ordering Files active --------------
    Private Function fReadOrderingFilesActive() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("OrderingFilesActive")
            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteOrderingFilesActive(ByVal ordering As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("OrderingFilesActive", ordering)
    End Sub
    '----  Query Length (length of time to read a query to decide what to do) --------------
    Private Function fReadQueryLength() As TimeSpan
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("QueryLength")

            If value IsNot Nothing Then
                ' The stored value is the TimeSpan's text, e.g. 00:00:16; text that TimeSpan.Parse
                ' cannot read throws a FormatException, which the Catch turns into 16 seconds.
                Return TimeSpan.Parse(value)
            Else
                Return TimeSpan.FromSeconds(16) ' 16 seconds
            End If
        Catch
            Return TimeSpan.FromSeconds(16)
        End Try
    End Function
    Private Sub WritteQueryLength(ByVal period As TimeSpan)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' SetValue stores a TimeSpan through its text form, which is what TimeSpan.Parse in
        ' fReadQueryLength expects on the way back.
        key.SetValue("QueryLength", period)
    End Sub
    '----  Sending Type (type of file selection) --------------
    Private Function fReadSendingType() As eSendingType
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            ' The Object is assigned straight to the enum with no Nothing test: a missing value
            ' converts from Nothing to 0, which is SingleFile, and a missing subkey throws and
            ' also gives SingleFile. A stored number outside 0–4 is returned as it is.
            Dim value As eSendingType = key.GetValue("Sending type")

            Return value
        Catch
            Return eSendingType.SingleFile
        End Try
    End Function
    ''' <summary>
    ''' The property passes its eSendingType and it arrives here as its number, which SetValue
    ''' stores as a DWORD.
    ''' </summary>
    Private Sub WritteSendingType(ByVal type As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Sending type", type)
    End Sub
    '----  Show Help Hints (show info on ListViev rows mouse over) --------------
    Private Function fReadShowHelpHints() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("ShowHelpHints")
            ' A stored False is returned as False; only a missing value or an unreadable key gives
            ' True.
            If value IsNot Nothing Then
                Return value
            Else
                Return True
            End If
        Catch
            Return True
        End Try
    End Function
    Private Sub WritteShowHelpHints(ByVal show As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("ShowHelpHints", show)
    End Sub
    '----  Connection timeout --------------
    Private Function fReadConnectionTimeout() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Connection Timeout")

            If value IsNot Nothing Then
                Return value
            Else
                ' 50 is used for a missing value; a value that cannot convert to Integer lands in
                ' the Catch and gives 50 as well.
                Return 50
            End If
        Catch
            Return 50
        End Try
    End Function
    Private Sub WritteConnectionTimeout(ByVal period As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Connection Timeout", period)
    End Sub

    '----  Discover devices until they are MAX --------------
    Private Function fReadDiscoverMaxDevices() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Discover Max Devices")

            ' Only a missing value or a failed read gives False; a stored False comes back as
            ' False.
            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteDiscoverMaxDevices(ByVal max As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Discover Max Devices", max)
    End Sub


    '----  Discover devices number --------------
    Private Function fReadDiscoverDevicesNo() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Discover Devices Number")

            If value IsNot Nothing Then
                Return value
            Else
                ' 99 when nothing is stored or the value cannot convert.
                Return 99
            End If
        Catch
            Return 99
        End Try
    End Function
    Private Sub WritteDiscoverDevicesNo(ByVal number As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Discover Devices Number", number)
    End Sub

    '----  The working state of the system --------------
    Private Function fReadWorkingType() As eWorkingType
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            ' Working type is kept under the Options subkey together with the database path it can
            ' rewrite.
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Working type")

            ' Unlike fReadSendingType, this reader tests for Nothing, so a missing value gives
            ' Server (1) rather than the 0 member StandAlone.
            If value IsNot Nothing Then
                Return value
            Else
                Return eWorkingType.Server
            End If
        Catch
            Return eWorkingType.Server
        End Try
    End Function
    Private Sub WritteWorkingType(ByVal workas As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        ' The enum arrives here as its number and is stored as a DWORD.
        key.SetValue("Working type", workas)
        'Writte also the database path
        If workas = 1 Then
            ' When the new type is 1, which is Server, the stored database path is reset to
            ' Database.mdb in the start-up folder, replacing any other path in the registry. Only
            ' the registry changes; m_DatabasePath keeps its value until ReReadSettingsValues
            ' reloads it.
            WritteDatabasePath(strAppPath & "\Database.mdb")
        End If
    End Sub

    '----  Database Path (Information is stored to a db) --------------
    Private Function fReadDatabasePath() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Database path")

            ' Missing or empty data gives Database.mdb in the start-up folder, the same path
            ' WritteWorkingType writes for Server.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\Database.mdb"
            End If
        Catch
            Return strAppPath & "\Database.mdb"
        End Try
    End Function
    Private Sub WritteDatabasePath(ByVal path As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        ' Also called from WritteWorkingType, so this registry value has two writers.
        key.SetValue("Database path", path)
    End Sub
    '----  Connections receive max --------------
    'How many devices can connect at the same time
    Private Function fReadConnsReceiveMax() As Short
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            ' The two connection limits live in their own Server\Conns subkey rather than in
            ' Server.
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server\Conns")
            Dim value As Object = key.GetValue("Connections receive max")
            If value IsNot Nothing Then
                ' The Object is converted to Short at the Return; a stored number above 32767
                ' overflows inside the Try and the Catch gives 1.
                Return value
            Else
                Return 1
            End If
        Catch
            Return 1
        End Try
    End Function
    Private Sub WritteConnsReceiveMax(ByVal conns As Short)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server\Conns")
        ' A Short is not a registry data type, so SetValue stores its text, which the reader
        ' converts back to Short.
        key.SetValue("Connections receive max", conns)
    End Sub
    '----  Connections send max --------------
    'How many can we send at a time
    Private Function fReadConnsSendMax() As Short
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server\Conns")
            Dim value As Object = key.GetValue("Connections send max")
            If value IsNot Nothing Then
                Return value
            Else
                ' 5 when nothing is stored or the stored value cannot become a Short.
                Return 5
            End If
        Catch
            Return 5
        End Try
    End Function
    Private Sub WritteConnsSendMax(ByVal conns As Short)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server\Conns")
        key.SetValue("Connections send max", conns)
    End Sub

    '----  Lottary ticket active  -------------- 
    Private Function fReadLottaryTicketActive() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            ' Reader and writer use the same literal value name; changing one without the other
            ' makes the reader fall back to False on every load.
            Dim value As Object = key.GetValue("Lottary ticket active")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteLottaryTicketActive(ByVal active As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Lottary ticket active", active)
    End Sub

    '----  Number of device discover until lottery ticket file is send --------------
    Private Function fReadLottaryNoDevDisc() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Lottary number of device discover")
            If value IsNot Nothing Then
                Return value
            Else
                ' 500 when nothing is stored or the value cannot convert to Integer.
                Return 500
            End If
        Catch
            Return 500
        End Try
    End Function
    Private Sub WritteLottaryNoDevDisc(ByVal number As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Lottary number of device discover", number)
    End Sub

    '----  Lottary win file  --------------
    Private Function fReadLottaryWinFile() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Lottary win file")

            ' A missing or empty stored path gives GrandPrizeWinner.jpg in the start-up folder.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\GrandPrizeWinner.jpg"
            End If
        Catch
            Return strAppPath & "\GrandPrizeWinner.jpg"
        End Try
    End Function
    Private Sub WritteLottaryWinFile(ByVal path As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Lottary win file", path)
    End Sub

    '----  Lottary Watermarked (if true the win file is first watermarketed) --------------
    Private Function fReadLottaryWatermarked() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Lottary watermarked")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteLottaryWatermarked(ByVal watermarked As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Lottary watermarked", watermarked)
    End Sub

    '----  Remote Host --------------
    Private Function fReadRemoteHost() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Remote host")

            ' An empty or missing host gives the loopback address 127.0.0.1.
            If value <> "" Then
                Return value
            Else
                Return "127.0.0.1"
            End If
        Catch
            Return "127.0.0.1"
        End Try

    End Function
    Private Sub WritteRemoteHost(ByVal IPaddress As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        ' Written unchanged; nothing here checks that the text is a valid address.
        key.SetValue("Remote host", IPaddress)
    End Sub

    '----  Lottary Tickets MAX --------------
    Private Function fReadLottaryTicketsMax() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Lottary tickets max")

            If value IsNot Nothing Then
                Return value
            Else
                ' 0 is returned when nothing is stored, which differs from the 99
                ' SetDefaultServerOptionsValues puts in the field.
                Return 0 ' No tickets will be sent for Max
            End If
        Catch
            Return 0
        End Try
    End Function
    Private Sub WritteLottaryTicketsMax(ByVal number As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Lottary tickets max", number)
    End Sub

    '----  Remote Port --------------
    Private Function fReadRemotePort() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Remote port")
            If value IsNot Nothing Then
                Return value
            Else
                ' 1501 when nothing is stored, matching SetDefaultSettingsValues.
                Return 1501
            End If
        Catch
            Return 1501
        End Try

    End Function
    Private Sub WritteRemotePort(ByVal port As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Remote port", port)
    End Sub


    '----  Local Port --------------
    Private Function fReadLocalPort() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Local port")

            If value IsNot Nothing Then
                Return value
            Else
                ' 1001 when nothing is stored, matching SetDefaultSettingsValues.
                Return 1001
            End If
        Catch
            Return 1001
        End Try

    End Function
    Private Sub WritteLocalPort(ByVal port As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Local port", port)
    End Sub


    '----  Network Start (Shows if the network it's on background or not) --------------
    Private Function fReadNetworkStart() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            ' The value name is just Start, inside the Network subkey.
            Dim value As Object = key.GetValue("Start")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function
    Private Sub WritteNetworkStart(ByVal active As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Start", active)
    End Sub


    '----  PIN --------------
    Private Function fReadPIN() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("PIN")

            ' Missing or empty both give 0000, so an empty PIN never comes back from the registry.
            If value <> "" Then
                Return value
            Else
                Return "0000"
            End If
        Catch
            Return "0000"
        End Try
    End Function
    Private Sub WrittePIN(ByVal pin As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("PIN", pin)
    End Sub
    '----  PIN required --------------
    Private Function fReadPINrequest() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("PINrequest")

            If value IsNot Nothing Then
                Return value
            Else
                ' True when nothing is stored, so the PIN requirement is on unless explicitly
                ' turned off.
                Return True
            End If
        Catch
            Return True
        End Try
    End Function
    Private Sub WrittePINrequest(ByVal request As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("PINrequest", request)
    End Sub
    '----  Auto recovery --------------
    Private Function fReadAutoRecovery() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Auto recovery")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteAutoRecovery(ByVal recovery As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Auto recovery", recovery)
    End Sub
    '----  Recovery type --------------
    'If data corruption accurs, try a recovery
    Private Function fReadRecoveryType() As eRecoveryType
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            ' The stored number is taken as it stands and returned as eRecoveryType: 0 gives Low,
            ' 1 Medium, 2 High. A missing value converts from Nothing to 0, so it too gives Low,
            ' and a missing subkey gives Low through the Catch.
            Dim value As eSendingType = key.GetValue("Recovery type")

            Return value
        Catch
            Return eRecoveryType.Low
        End Try
    End Function
    Private Sub WritteRecoveryType(ByVal type As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        ' The enum arrives as its number and is stored as a DWORD.
        key.SetValue("Recovery type", type)
    End Sub
    '----  Unique Receiving --------------
    Private Function fReadUniqueReceiving() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Unique receiving")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteUniqueReceiving(ByVal unique As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Unique receiving", unique)
    End Sub
    '----  Discover delay --------------
    Private Function fReadDiscoverDelay() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            ' Read and written under the name Discovering delay, not the property's name.
            Dim value As Object = key.GetValue("Discovering delay")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteDiscoverDelay(ByVal delay As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Discovering delay", delay)
    End Sub
    '----  Predefined settings --------------
    'Predefined settings for PDA users special connection setting values
    Private Function fReadPredefinedSettings() As Short
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Predefined settings")

            If value IsNot Nothing Then
                Return value
            Else
                ' 0 when nothing is stored or the value cannot become a Short.
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function
    Private Sub WrittePredefinedSettings(ByVal setting As Short)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Predefined settings", setting)
    End Sub
    '----  Sound effects --------------
    Private Function fReadSoundEffects() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Sound effects")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteSoundEffects(ByVal sound As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Sound effects", sound)
    End Sub

    '----  Sound Server On path --------------
    Private Function fReadSoundServerOnPath() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Sound server on path")

            ' Missing or empty data gives ServerON.wav in the start-up folder.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\ServerON.wav"
            End If
        Catch
            Return strAppPath & "\ServerON.wav"
        End Try
    End Function
    Private Sub WritteSoundServerOnPath(ByVal path As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Sound server on path", path)
    End Sub

    '----  Sound Server Off path --------------
    Private Function fReadSoundServerOffPath() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Sound server off path")

            ' Missing or empty data gives ServerOFF.wav in the start-up folder.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\ServerOFF.wav"
            End If
        Catch
            Return strAppPath & "\ServerOFF.wav"
        End Try
    End Function
    Private Sub WritteSoundServerOffPath(ByVal path As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Sound server off path", path)
    End Sub

    '----  Protection Level --------------
    'Whether Level A or Level B
    Private Function fReadProtectionLevel() As eProtectionLevel
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Protection level")

            ' A stored number is returned as eProtectionLevel, 0 for levelA and 1 for levelB;
            ' missing data gives levelA.
            If value IsNot Nothing Then
                Return value
            Else
                Return eProtectionLevel.levelA
            End If
        Catch
            Return eProtectionLevel.levelA
        End Try
    End Function
    Private Sub WritteProtectionLevel(ByVal level As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        ' Stored as a DWORD number, matching what fReadProtectionLevel converts back.
        key.SetValue("Protection level", level)
    End Sub

    '----  Personal sending  --------------
    Private Function fReadPersonalSending() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Personal sending")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WrittePersonalSending(ByVal sending As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Personal sending", sending)
    End Sub
    '----  Campaign sending  --------------
    Private Function fReadCampaignSending() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Campaign sending")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteCampaignSending(ByVal sending As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Campaign sending", sending)
    End Sub
    '----  Chat active  --------------
    Private Function fReadChatActive() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Chat active")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
            ' Key was't present. Use default value

        End Try
    End Function
    Private Sub WritteChatActive(ByVal active As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Chat active", active)
    End Sub

    '----  Chat text  --------------
    Private Function fReadChatText() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("Chat text")

            ' Missing or empty data gives the text Chat.
            If value <> "" Then
                Return value
            Else
                Return "Chat"
            End If
        Catch
            Return "Chat"
            ' Key was't present. Use default value

        End Try
    End Function
    Private Sub WritteChatText(ByVal chattext As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("Chat text", chattext)
    End Sub

    '----  Bluetooth Initalization Delay  --------------
    Private Function fReadBtInitalizationDelay() As Integer
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Bt Initalization Delay")

            If value IsNot Nothing Then
                Return value
            Else
                ' 0 when nothing is stored or the value cannot convert to Integer.
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function
    Private Sub WritteBtInitalizationDelay(ByVal period As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        key.SetValue("Bt Initalization Delay", period)
    End Sub
    '----  PPC active  --------------
    Private Function fReadPPCActive() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim value As Object = key.GetValue("PPC active")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WrittePPCActive(ByVal active As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        key.SetValue("PPC active", active)
    End Sub
    '----  Start maximized  --------------
    Private Function fReadStartMaximized() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Start maximized")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub WritteStartMaximized(ByVal state As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        key.SetValue("Start maximized", state)
    End Sub
    '----  PPC admin address  --------------
    Private Function fReadPPCAdminAddress() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("PPC admin address")

            ' Both branches yield an empty string when the value is missing or empty, and a
            ' missing subkey gives one through the Catch; any other stored text is returned
            ' unchanged.
            If value <> "" Then
                Return value
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function
    Private Sub WrittePPCAdminAddress(ByVal address As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("PPC admin address", address)
    End Sub
    '----  Server address  --------------
    Private Function fReadServerAddress() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            ' The Admin subkey holds only this value among the settings in this class.
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Admin")
            Dim value As Object = key.GetValue("Server address")

            If value <> "" Then
                Return value
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function
    Private Sub WritteServerAddress(ByVal address As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Admin")
        key.SetValue("Server address", address)
    End Sub
    '----  Hack prevention --------------
    Private Function fReadHackPrevention() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try

            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Hack prevention")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    '
    Private Sub WritteHackPrevention(ByVal enable As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        key.SetValue("Hack prevention", enable)
    End Sub
    '----  Hack file path --------------
    Private Function fReadHackFilePath() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim value As Object = key.GetValue("Hack file path")

            ' Missing or empty data gives NoHacking.jpg in the start-up folder.
            If value <> "" Then
                Return value
            Else
                Return strAppPath & "\NoHacking.jpg"
            End If
        Catch
            Return strAppPath & "\NoHacking.jpg"
        End Try
    End Function
    Private Sub WritteHackFilePath(ByVal path As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
        key.SetValue("Hack file path", path)
    End Sub

    '----  Lottery type --------------
    Private Function fReadLotteryType() As eLotteryType
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            ' Same pattern as fReadRecoveryType: the raw number passes through and is returned as
            ' eLotteryType, so a missing value (Nothing, converted to 0) gives
            ' on_NumberDiscovered.
            Dim value As eSendingType = key.GetValue("Lottery type")

            Return value
        Catch
            Return eLotteryType.on_NumberDiscovered
        End Try
    End Function
    '
    Private Sub WritteLotteryType(ByVal type As Integer)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
        ' The enum arrives as its number and is stored as a DWORD.
        key.SetValue("Lottery type", type)
    End Sub
    '----  Network Sync Host Name --------------
    Private Function fReadNetSyncHostName() As String
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync Host Name")
            If value <> "" Then
                Return value
            Else
                Return "ftp://ftp."
            End If
        Catch
            Return "ftp://ftp."
        End Try
    End Function
    '
    Private Sub WritteNetSyncHostName(ByVal host As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Network Sync Host Name", host)
    End Sub
    '----  Network Sync Remote Dir --------------
    Private Function fReadNetSyncRemoteDir() As String
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync Remote Dir")
            ' Missing or empty data gives /.
            If value <> "" Then
                Return value
            Else
                Return "/"
            End If
        Catch
            Return "/"
        End Try
    End Function
    '
    Private Sub WritteNetSyncRemoteDir(ByVal dir As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Network Sync Remote Dir", dir)
    End Sub
    '----  Network Sync User Name --------------
    Private Function fReadNetSyncUserName() As String
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync User Name")

            ' Missing or empty data gives an empty string.
            If value <> "" Then
                Return value
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function
    '
    Private Sub WritteNetSyncUserName(ByVal username As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Network Sync User Name", username)
    End Sub
    '----  Network Sync Password --------------
    Private Function fReadNetSyncPassword() As String
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync Password")
            If value <> "" Then
                ' Only a non-empty stored value is passed to PrivateKey.Decrypt; if that call
                ' throws, the Catch returns an empty password rather than the stored text.
                Return PrivateKey.Decrypt(value)
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function
    '
    Private Sub WritteNetSyncPassword(ByVal pass As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        ' What is stored is the result of PrivateKey.Encrypt, not the text passed in;
        ' fReadNetSyncPassword reverses it with PrivateKey.Decrypt, so the two calls must stay
        ' paired.
        key.SetValue("Network Sync Password", PrivateKey.Encrypt(pass))
    End Sub
    '----  Network Sync Option --------------
    Private Function fReadNetSyncOption() As Short
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync Option")

            If value IsNot Nothing Then
                Return value
            Else
                ' 1 when nothing is stored, matching SetDefaultSettingsValues.
                Return 1
            End If
        Catch
            Return 1
        End Try
    End Function
    '
    Private Sub WritteNetSyncOption(ByVal netOption As Short)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Network Sync Option", netOption)
    End Sub
    '----  Network Sync Start --------------
    Private Function fReadNetSyncStart() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
            Dim value As Object = key.GetValue("Network Sync Start")

            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    '
    Private Sub WritteNetSyncStart(ByVal start As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Network")
        key.SetValue("Network Sync Start", start)
    End Sub
    '----  Zip Backup --------------
    Private Function fReadZipBackup() As Boolean
        Dim key As RegistryKey = Registry.LocalMachine
        Try

            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Zip Backup")

            ' A stored False is returned as False; only missing or unreadable data gives the False
            ' default.
            If value IsNot Nothing Then
                Return value
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    '
    Private Sub WritteZipBackup(ByVal zipit As Boolean)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Zip Backup", zipit)
    End Sub

    '----  Zip Backup Latest --------------
    Private Function fReadZipBackupLatest() As String
        Dim key As RegistryKey = Registry.LocalMachine
        '
        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            Dim value As Object = key.GetValue("Zip Backup Latest")

            ' An empty string is returned both for missing data and for an empty stored value.
            If value <> "" Then
                Return value
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function
    '
    Private Sub WritteZipBackupLatest(ByVal filename As String)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
        key.SetValue("Zip Backup Latest", filename)
    End Sub

    '---------
    '---------------------------------------- End of Read / Write Functions -------------------------------------------------
    '
    Public Sub SetDefaultSettingsValues()
        'Settings default values
        'Changes take effect when app is restarted


        'Default folder paths
        m_InboxFolderPath = strAppPath & "\Inbox"
        ' Only fields change in this method; nothing is written to the registry, so the getters
        ' return these defaults until ReReadSettingsValues or a new instance loads the stored
        ' values again. DatabasePath, ServerAddress, PPCAdminAddress and the zip backup fields are
        ' left as they were.
        m_OutboxFolderPath = strAppPath & "\Outbox"
        'The working state of the system
        m_WorkingType = eWorkingType.Server
        'Network -> remote ip address
        m_RemoteHost = "127.0.0.1"
        ' Every value assigned in this method matches the fallback of the corresponding reader, so
        ' afterwards the fields look as they would on a registry with none of these values,
        ' including an empty network sync password.
        m_RemotePort = 1501
        'Network -> local port
        m_LocalPort = 1001
        'Start listening 
        m_NetworkStart = False
        'Auto recovery
        m_AutoRecovery = False
        'Recovery type
        'If data corruption accurs, try a recovery
        m_RecoveryType = eRecoveryType.Low
        'Sound effects
        m_SoundEffects = False
        'Sound server on path
        m_SoundServerOnPath = strAppPath & "\ServerON.wav"
        'Sound server off path
        m_SoundServerOffPath = strAppPath & "\ServerOFF.wav"
        'Protection Level
        'Whether Level A or Level B
        m_ProtectionLevel = eProtectionLevel.levelA
        'Bluetooth Initalization Delay
        m_BtInitalizationDelay = 0
        'Start maximized
        m_StartMaximized = False
        'Hack prevention
        m_HackPrevention = False
        'Hack file path
        m_HackFilePath = strAppPath & "\NoHacking.jpg"
        'Network Sync Host Name
        m_NetSyncHostName = "ftp://ftp."
        'Network Sync Remote Dir 
        m_NetSyncRemoteDir = "/"
        'Network Sync User Name
        m_NetSyncUserName = ""
        'Network Sync Password 
        m_NetSyncPassword = ""
        'Network Sync Option
        m_NetSyncOption = 1
        'Network Sync Start
        m_NetSyncStart = False

    End Sub
    '
    Public Sub SetDefaultServerOptionsValues()
        'SERVER OPTIONS TAB DEFAULT VALUES ON SERVER

        'Discover devices timer
        m_DiscoverDevicesTimer = 60000 ' 1 minute
        'Remember devices addresses timer 
        m_RememberDevicesTimer = 3600000  ' 60 minute
        'Remember devices addresses 
        m_RememberDevicesAddresses = False
        'Welcome file
        m_WelcomeFile = strAppPath & "\DORLALIA.jpg"
        'Ordering Files active
        m_OrderingFilesActive = False
        'RSS feeds sending
        m_RSSfeedsSending = False
        'RSS feeds timer (timer detect if a feed is ready)
        m_RSSfeedsTimer = 3600000 ' 60 minute
        'Maximum file size server can receive(Kb)
        m_ReceiveFileSizeMax = 0 'MAX
        'Query Length (length of time to read a query to decide what to do)
        m_QueryLength = TimeSpan.Parse("00:00:16") ' 16 seconds
        'Sending Type (type of file selection)
        m_SendingType = eSendingType.SingleFile
        'Connection timeout
        m_ConnectionTimeout = 50
        'Discover devices until they are MAX
        m_DiscoverMaxDevices = False
        'Discover devices number
        m_DiscoverDevicesNo = 99
        'Connections receive max
        'How many devices can connect at the same time
        m_ConnsReceiveMax = 1
        'Connections send max
        'How many can we send at a time
        m_ConnsSendMax = 5
        'Lottary ticket active 
        m_LottaryTicketActive = False
        'Number of device discover until lottery ticket file is send
        m_LottaryNoDevDisc = 500 ' 500 devices discovered
        'Lottary win file 
        m_LottaryWinFile = strAppPath & "\GrandPrizeWinner.jpg"
        'Lottary Watermarked (if true the win file is first watermarketed) 
        m_LottaryWatermarked = False
        'Lottary Tickets MAX
        m_LottaryTicketsMax = 99
        'PIN required 
        m_PINrequest = True
        'PIN 
        m_PIN = "0000"
        'Unique Receiving
        m_UniqueReceiving = False
        'Discover delay
        m_DiscoverDelay = False
        'Predefined settings
        'Predefined settings for PDA users special connection setting values
        m_PredefinedSettings = 0
        'Personal sending 
        m_PersonalSending = False
        'Campaign sending
        m_CampaignSending = False
        'Chat active
        m_ChatActive = False
        'Chat text 
        m_ChatText = "Chat"
        'PPC active
        m_PPCActive = False
        'Lottery type
        m_LotteryType = eLotteryType.on_NumberDiscovered

    End Sub
    '----------
    'SERVER OPTIONS
    'These options are client driven
    Public Sub ReReadServerOptionsValues()
        'SERVER OPTIONS TAB values -> not stunad alone
        'Re Read values from CLIENT driven options
        'Discover devices timer
        m_DiscoverDevicesTimer = fReadDiscoverDevicesTimer()
        'Remember devices addresses timer 
        m_RememberDevicesTimer = fReadRememberDevicesTimer()
        'Remember devices addresses 
        m_RememberDevicesAddresses = fReadRememberDevicesAddresses()
        'Welcome file
        m_WelcomeFile = fReadWelcomeFile()
        'Ordering Files active
        m_OrderingFilesActive = fReadOrderingFilesActive()
        'RSS feeds sending
        m_RSSfeedsSending = fReadRSSfeedsSending()
        'RSS feeds timer (timer detect if a feed is ready)
        m_RSSfeedsTimer = fReadRSSfeedsTimer()
        'Maximum file size server can receive(Kb)
        m_ReceiveFileSizeMax = fReadReceiveFileSizeMax()
        'Query Length (length of time to read a query to decide what to do)
        m_QueryLength = fReadQueryLength()
        'Sending Type (type of file selection)
        m_SendingType = fReadSendingType()
        'Connection timeout
        m_ConnectionTimeout = fReadConnectionTimeout()
        'Discover devices until they are MAX
        m_DiscoverMaxDevices = fReadDiscoverMaxDevices()
        'Discover devices number
        m_DiscoverDevicesNo = fReadDiscoverDevicesNo()
        'Connections receive max
        'How many devices can connect at the same time
        m_ConnsReceiveMax = fReadConnsReceiveMax()
        'Connections send max
        'How many can we send at a time
        m_ConnsSendMax = fReadConnsSendMax()
        'Lottary ticket active 
        m_LottaryTicketActive = fReadLottaryTicketActive()
        'Number of device discover until lottery ticket file is send
        m_LottaryNoDevDisc = fReadLottaryNoDevDisc()
        'Lottary win file 
        m_LottaryWinFile = fReadLottaryWinFile()
        'Lottary Watermarked (if true the win file is first watermarketed) 
        m_LottaryWatermarked = fReadLottaryWatermarked()
        'Lottary Tickets MAX
        m_LottaryTicketsMax = fReadLottaryTicketsMax()
        'PIN required 
        m_PINrequest = fReadPINrequest()
        'PIN 
        m_PIN = fReadPIN()
        'Unique Receiving
        m_UniqueReceiving = fReadUniqueReceiving()
        'Discover delay
        m_DiscoverDelay = fReadDiscoverDelay()
        'Predefined settings
        'Predefined settings for PDA users special connection setting values
        m_PredefinedSettings = fReadPredefinedSettings()
        'Personal sending 
        m_PersonalSending = fReadPersonalSending()
        'Campaign sending
        m_CampaignSending = fReadCampaignSending()
        'Chat active
        m_ChatActive = fReadChatActive()
        'Chat text 
        m_ChatText = fReadChatText()
        'PPC active
        m_PPCActive = fReadPPCActive()
        'PPC admin address  
        m_PPCAdminAddress = fReadPPCAdminAddress()
        'Lottery type
        m_LotteryType = fReadLotteryType()


    End Sub
    '------------
    'SETTINGS OPTIONS
    'These options are server driven
    Public Sub ReReadSettingsValues()

        'Default folder paths
        m_InboxFolderPath = fReadInboxFolderPath()
        ' Reloads the settings group straight into the fields, bypassing the setters, so nothing
        ' is written back. Each reader applies its fallback again, so a value deleted from the
        ' registry turns into its default here.
        m_OutboxFolderPath = fReadOutboxFolderPath()
        'The working state of the system
        m_WorkingType = fReadWorkingType()
        'Database path (Information is stored to a db)
        m_DatabasePath = fReadDatabasePath()
        'Network -> remote ip address
        m_RemoteHost = fReadRemoteHost()
        ' ServerAddress, PPCAdminAddress and the two zip backup values are not in this method;
        ' PPCAdminAddress is reloaded by ReReadServerOptionsValues instead, and the other three
        ' only when an instance is created.
        m_RemotePort = fReadRemotePort()
        'Network -> local port
        m_LocalPort = fReadLocalPort()
        'Start listening 
        m_NetworkStart = fReadNetworkStart()
        'Auto recovery
        m_AutoRecovery = fReadAutoRecovery()
        'Recovery type
        'If data corruption accurs, try a recovery
        m_RecoveryType = fReadRecoveryType()
        'Sound effects
        m_SoundEffects = fReadSoundEffects()
        'Sound server on path
        m_SoundServerOnPath = fReadSoundServerOnPath()
        'Sound server off path
        m_SoundServerOffPath = fReadSoundServerOffPath()
        'Protection Level
        'Whether Level A or Level B
        m_ProtectionLevel = fReadProtectionLevel()
        'Bluetooth Initalization Delay
        m_BtInitalizationDelay = fReadBtInitalizationDelay()
        'Start maximized
        m_StartMaximized = fReadStartMaximized()
        'Hack prevention
        m_HackPrevention = fReadHackPrevention()
        'Hack file path
        m_HackFilePath = fReadHackFilePath()

        'Network Sync Host Name 
        m_NetSyncHostName = fReadNetSyncHostName()
        'Network Sync Remote Dir 
        m_NetSyncRemoteDir = fReadNetSyncRemoteDir()
        'Network Sync User Name
        m_NetSyncUserName = fReadNetSyncUserName()
        'Network Sync Password
        m_NetSyncPassword = fReadNetSyncPassword()
        '--> this value can be seen only in the admin
        'Network Sync Option 
        m_NetSyncOption = fReadNetSyncOption()
        'Network Sync Start 
        m_NetSyncStart = fReadNetSyncStart()

    End Sub


End Class
