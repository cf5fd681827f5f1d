' Declares the fields and controls of a Windows form whose buttons and check boxes are named for
' importing, exporting, deleting, backing up and restoring data. Option Compare Text makes every
' string comparison in this file case-insensitive. Path fields are computed from the startup
' folder when the form is created, and each table gets a DataSet paired with its own OleDb
' adapter. The constructor builds the controls, and Dispose releases the component container
' before the base form.
Option Compare Text

#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports Bluetooth_server.Functions
Imports Bluetooth_server.SharedModule
Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Environment
Imports System.IO.File

#End Region

Partial Public Class frmDataImportExport
#Region "Member Variables"
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Evaluated once per form instance, and first among the path fields, because field
    ''' initializers run in declaration order.
    ''' </summary>
    Dim strAppPath As String = Application.StartupPath 'Fetch the application path
	''' <summary>
	''' Plain concatenation, so a startup path of C:\App gives C:\App\Data; it relies on strAppPath
	''' being declared above it.
	''' </summary>
	Dim strAppDataDir As String = strAppPath & "\Data"
	''' <summary>
	''' Points at the startup folder itself, not the Data subfolder.
	''' </summary>
	Dim strDatabaseFolder As String = strAppPath   'Hold database path
	Dim dsBTdevices As New DataSet() 'Hold the bluetooth devices
	''' <summary>
	''' Each DataSet is paired with the adapter declared right after it; adapters created this way
	''' have no commands or connection, so they need both before they can fill or update their
	''' DataSet.
	''' </summary>
	Dim aBTdevices As New OleDb.OleDbDataAdapter() 
	Dim dsBTlogD As New DataSet() 'Hold the bluetooth log discovery
	Dim aBTlogD As New OleDb.OleDbDataAdapter()
	Dim dsBTlogRS As New DataSet() 'Hold the bluetooth log rec/send
	Dim aBTlogRS As New OleDb.OleDbDataAdapter()
	Dim dsBTradio As New DataSet() 'Hold the bluetooth radio info
	Dim aBTradio As New OleDb.OleDbDataAdapter()
	Dim dsBTtimer As New DataSet() 'Hold the bluetooth timer
	Dim aBTtimer As New OleDb.OleDbDataAdapter()
	Dim dsLogos As New DataSet() 'Hold the name of the logos
	Dim aLogos As New OleDb.OleDbDataAdapter()
	Dim dsRSSMenu As New DataSet() 'Hold the rss menu
	Dim aRSSMenu As New OleDb.OleDbDataAdapter()
	Dim dsRSSFeeds As New DataSet() 'Hold the rss feeds
	Dim aRSSFeeds As New OleDb.OleDbDataAdapter()
	Dim dsPersonalCodes As New DataSet() 'Hold the personal codes
	Dim aPersonalCodes As New OleDb.OleDbDataAdapter()
	Dim dsCampaigns As New DataSet() 'Hold the campaigns
	Dim aCampaigns As New OleDb.OleDbDataAdapter()
	''' <summary>
	''' Starts as Nothing; no connection string is assigned among these declarations.
	''' </summary>
	Dim strConn As String	' Hold the connection string
	''' <summary>
	''' Only declared, so it stays Nothing until a connection instance is assigned.
	''' </summary>
	Dim sqlConn As OleDb.OleDbConnection	' Hold a sql connection
	Dim BTsettings As New clsBT 'Hold Bluetooth class

	''' <summary>
	''' Starts as Nothing and gets no value in these declarations.
	''' </summary>
	Dim strZipFilePath As String

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent is the only step, so any setup that touches controls has to come after
    ''' this call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from a finalizer, where other managed objects must not be
        ' touched, so the container is disposed only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses; assigning a new control to one of
    ''' these fields moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents rbExportXml As System.Windows.Forms.RadioButton
    Friend WithEvents rbExportText As System.Windows.Forms.RadioButton
    Friend WithEvents chkDevices As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecSendLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscoverLog As System.Windows.Forms.CheckBox
    Friend WithEvents ListBoxImport As System.Windows.Forms.ListBox
    Friend WithEvents txtExportFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents lblLatestBackup As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These check boxes mostly mirror the ones above with a D after chk, such as chkDevices and
    ''' chkDDevices; chkDServerErrLog has no such counterpart.
    ''' </summary>
    Friend WithEvents chkDDevices As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRecSendLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkDDiscoverLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteData As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDTimer As System.Windows.Forms.CheckBox
    Friend WithEvents chkBtTimer As System.Windows.Forms.CheckBox
    Friend WithEvents btnDSelAll As System.Windows.Forms.Button
    Friend WithEvents btnDSelNone As System.Windows.Forms.Button
    Friend WithEvents btnISelNone As System.Windows.Forms.Button
    Friend WithEvents btnISelAll As System.Windows.Forms.Button
    Friend WithEvents chkDMisc As System.Windows.Forms.CheckBox
    Friend WithEvents chkRSS As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRSS As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonalCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkDPersonalCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkCampaigns As System.Windows.Forms.CheckBox
    Friend WithEvents chkDCampaigns As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings As System.Windows.Forms.CheckBox
    Friend WithEvents rbExportReg As System.Windows.Forms.RadioButton
    Friend WithEvents chkDServerErrLog As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLblNextEvent As System.Windows.Forms.LinkLabel
    Friend WithEvents chkBackupZIP As System.Windows.Forms.CheckBox
    Friend WithEvents chkMisc As System.Windows.Forms.CheckBox

End Class
