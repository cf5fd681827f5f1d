Option Compare Text

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any handler touches the WithEvents controls below. Until
    ''' it assigns them they are Nothing, and their Handles clauses are attached only on that
    ''' assignment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the form has no designer components. The check lets
        ' Dispose run without an exception, and only managed cleanup happens when disposing is
        ' True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, including finalizer calls where disposing is
        ' False.
        MyBase.Dispose(disposing)
    End Sub

#Region "Bluetooth connection detection events"

    ''' <summary>
    ''' A device's list membership drives how it is treated. These untyped lists accept any object,
    ''' so casts happen wherever items are read. The sending threads move devices between them at
    ''' the same moments, so each list does one call at a time.
    ''' </summary>
    Private BTsettings As New clsBT
    Private alActiveBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)       'All "Active" devices
    Private alNotActiveBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)    'All "NOT ACTIVE" devices
    Private alIgnoreBTdevices As New ArrayList       'All "IGNORE" devices
    Private alForbiddenBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)    'All "LOCKED out" devices
    Private alConnectedBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)    'All connected devices at this time

#End Region

    ''' <summary>
    ''' Field initializers run in declaration order. strAppPath must stay above every field built
    ''' from it, or those fields would be built from Nothing.
    ''' </summary>
    Private strAppPath As String = Application.StartupPath
    ''' <summary>
    ''' The database folder starts out as the application folder.
    ''' </summary>
    Private strDatabaseFolder As String = strAppPath

#Region "Datasets and adapters"
    ''' <summary>
    ''' Each DataSet below is paired with an OleDbDataAdapter. All of them start empty and hold no
    ''' rows until an adapter fills them.
    ''' </summary>
    Private dsIgnoreDevs As DataSet = New DataSet()
    Private aIgnoreDevs As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
    Private dsClientSentList As DataSet = New DataSet()
    Private aClientSentList As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
    Private dsBTtimer As DataSet = New DataSet()
    Private aBTtimer As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()

    ''' <summary>
    ''' StartupPath carries no trailing backslash, so the separator is added here. For example,
    ''' "C:\App" becomes "C:\App\ServerLog.txt".
    ''' </summary>
    Private strLogPath As String = strAppPath + "\ServerLog.txt"

#End Region

#Region "Registration of Product"
    '' Code for Registration of Product
    Private boolRegd As Boolean = False
    Private Reg As New Registration.Registration("YOUR-PRODUCT-REGISTRATION-ID")

#End Region

#Region "Datasets and adapters for Settings"
    Private aTypeDevs As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()

#End Region

#Region "Datasets and adapters for RSS feeds - update catalog menus and descriptions"

    Private aRSSMenu As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
    Private aRSSFeeds As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
    Private dsRSSmenu As DataSet = New DataSet()
    Private dsRSSfeeds As DataSet = New DataSet()
    Private alRSSfeedsCategory As New ArrayList
    Private alRSSfeedsDOC As New ArrayList
#End Region

#Region "Components for the Cataloging service - selling files to clients"
    Private aPersonalSending As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
    Private dsPersonalSending As DataSet = New DataSet()

#End Region

#Region "Variables used in Timer events for System Tray"
    ''' <summary>
    ''' Starts False on each launch, so the first tray timer event acts as the first recovery.
    ''' </summary>
    Private bRecoveredAlready As Boolean = False

#End Region

#Region "Campaign"
    Private dsBTcampaign As DataSet = New DataSet
    Private aBTcampaign As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
#End Region

#Region "Drag-Drop Between Devices - ListBoxes"
    ''' <summary>
    ''' Public so code outside the form can read or reset it. It stays False until a mouse-down in a
    ''' device list box starts a drag.
    ''' </summary>
    Public boolDragDropMouseIsDown As Boolean = False
#End Region

End Class
