' Holds the state of a Windows Forms window that acts as a Bluetooth server: its designer
' controls, Bluetooth radio, client and OBEX listener objects, references to worker threads, OLE
' DB connections, timer settings and counters for statistics and a lottery. No method is declared
' here, so these fields only carry values between the code that reads and writes them. Option
' Compare Text makes string comparisons with =, <>, Like and Select Case in this file
' case-insensitive, so "ABC" = "abc" is True.
Option Compare Text

Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    '#Region "Bluetooth declarations"
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets handlers attach to each control through Handles clauses, and
    ''' assigning a new object to the field moves those handlers to it; Friend also exposes the
    ''' controls to other code in the same assembly.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBTDeviceName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblBTDeviceMode As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblBTManufacturer As System.Windows.Forms.Label
    Friend WithEvents lblBTClassOfDevice As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDevAuthent As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDevClass As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDevName As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDevConnected As System.Windows.Forms.Label
    Friend WithEvents cbDevices As System.Windows.Forms.ComboBox
    Friend WithEvents btnDiscover As System.Windows.Forms.Button
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update controls
    ''' directly, but a handler that runs long blocks the window until it returns.
    ''' </summary>
    Friend WithEvents tDiscoverDevices As System.Windows.Forms.Timer
    Friend WithEvents tRememberDevices As System.Windows.Forms.Timer
    Friend WithEvents lblBTDeviceSupported As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnRadioReadInfo As System.Windows.Forms.Button
    Friend WithEvents btnDeviceReadInfo As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnRadioRefresh As System.Windows.Forms.Button
    Friend WithEvents pboBt As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The notification icon shows while its Visible property is True, whether or not the form
    ''' itself is shown.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ImageListNotify As System.Windows.Forms.ImageList
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstNotActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents lstActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblNoTotalDev As System.Windows.Forms.Label
    Friend WithEvents lblNoNotActiveDev As System.Windows.Forms.Label
    Friend WithEvents lblNoActiveDev As System.Windows.Forms.Label
    Friend WithEvents lblFilesReceivedNo As System.Windows.Forms.Label
    Friend WithEvents lblFilesSentNo As System.Windows.Forms.Label
    Friend WithEvents lblFilesNoTotal As System.Windows.Forms.Label
    Friend WithEvents lblFilesSizeTotal As System.Windows.Forms.Label
    Friend WithEvents lblFilesSentSize As System.Windows.Forms.Label
    Friend WithEvents lblFilesReceivedSize As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lstIgnoreDevices As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTdiscover As System.Windows.Forms.Label
    Friend WithEvents lblTremember As System.Windows.Forms.Label
    Friend WithEvents tDiscoverPause As System.Windows.Forms.Timer
    Friend WithEvents tRememberPause As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ProgressBar's Value must stay between its Minimum and Maximum; setting a value outside
    ''' that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents pbDiscoverPause As System.Windows.Forms.ProgressBar
    Friend WithEvents pbRememberPause As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTdiscoverL As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pbDiscoverL As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress2 As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents progressRS As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The Bluetooth objects are Nothing until assigned, so code that uses them must create them or
    ''' check for Nothing first.
    ''' </summary>
    Private ol As ObexListener
    Private br As BluetoothRadio
    Private bc As BluetoothClient
    ''' <summary>
    ''' Declared without bounds, bdi is Nothing until an array is assigned, so reading Length or
    ''' indexing it before then throws NullReferenceException.
    ''' </summary>
    Private bdi() As BluetoothDeviceInfo
    ''' <summary>
    ''' These threads run off the UI thread, so any change they make to the form's controls has to
    ''' go through Invoke or BeginInvoke; keeping the references allows checking IsAlive or joining
    ''' them later.
    ''' </summary>
    Private thrListener As Thread
    Private thrDiscovering As Thread
    Private thrSending As Thread
    Private thrReceiving As Thread
    Private thrReadRSSfeeds As Thread
    Private thrSendLottary As Thread
    Private thrSendTimer As Thread
    Private thrSendHack As Thread
    ''' <summary>
    ''' A class-level Dim is Private, like the fields around it.
    ''' </summary>
    Dim strConn As String
    ''' <summary>
    ''' Each OleDbConnection carries its own session, and one instance is not guaranteed to work
    ''' when used from several threads at once.
    ''' </summary>
    Private sqlConn As OleDbConnection
    Private sqlConnT As OleDbConnection
    Private boolTimerEnabled As Boolean
    ''' <summary>
    ''' In Visual Basic Long is 64-bit and Short is 16-bit, so the Short settings below hold only
    ''' -32768 to 32767.
    ''' </summary>
    Private lngTimerID As Long
    Private iTimerSendPeriod As Short
    Private iTimerSendTo As Short
    Private iTimerSendingFileType As Short
    Private strTimerDevID As String
    Private strTimerFileToSend As String
    Private BTRadioStatus As eBTStatus
    Private BTConnections As sConnections
    Private boolPasswordProtected As Boolean
    Private strPassUserName As String
    Private strPassPassword As String
    Private boolMoveToTray As Boolean
    Private boolServerStart As Boolean

    '#End Region

    '#Region "RSS declarations"
    Private strRSSmenuName As String
    '#End Region

    '#Region "Ordering data"
    '#End Region

    '#Region "Official usage of BT statistics"
    Private iDevicesDiscoveredTotal As Long
    '#End Region

    '#Region "Lottary usage"
    Private iNextLottaryTicket As Long
    Private baLotaryWinAddress As BluetoothAddress
    ''' <summary>
    ''' iTotalLottaryTickets is a 32-bit Integer while iNextLottaryTicket is a Long, so moving a
    ''' ticket number into it throws OverflowException once the value passes 2147483647.
    ''' </summary>
    Private iTotalLottaryTickets As Integer
    '#End Region

    '#Region "CPU Memory usage"
    Private pMemUsg As System.Diagnostics.Process
    ''' <summary>
    ''' For a rate counter such as processor time, the first NextValue returns 0 because two samples
    ''' are needed; later calls give the rate over the interval since the previous call.
    ''' </summary>
    Private pCPUusg As System.Diagnostics.PerformanceCounter
    ''' <summary>
    ''' A Byte holds 0 to 255; storing the Single from NextValue rounds it, and a value outside that
    ''' range throws OverflowException.
    ''' </summary>
    Private bCPUusgVal As Byte
    '#End Region

    '#Region "Crashed data declarations"
    Private iRecoveryType As Short
    '#End Region

    '#Region "Campain usage"
    Private tmpSendingType As Short
    Private tmpSendingFile As String
    Private intCampaignID As Integer
    '#End Region

    Private formChatWindow As frmChatWindow

    '#Region "Declare the new global variables for the new contructor"
    Const boolF_Res As Boolean = True
    ''' <summary>
    ''' Const values are fixed at compile time and substituted wherever they are used, unlike iF_Res
    ''' below, which code can change at run time.
    ''' </summary>
    Const iF_Procetigue As Short = 12
    Dim iF_Res As Short
    '#End Region

    Private requestProgress As ObexWebRequest
    ''' <summary>
    ''' This holds a control's Name as a string rather than a reference, so the control has to be
    ''' looked up by name, and comparisons against it are case-insensitive under Option Compare
    ''' Text.
    ''' </summary>
    Private strDragDropCtrlName As String


End Class
