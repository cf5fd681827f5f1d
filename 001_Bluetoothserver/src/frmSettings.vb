' Loads the application's settings into a tabbed form, lets the user edit them, and saves them
' when OK is clicked. The values come from two stores. A clsBT instance holds paths, network,
' sound, protection and sync options. The local-machine registry holds report titles, auto-start,
' tray, server start, password protection and Windows error reporting. On load the form reads the
' registry first, then the clsBT values, then the report logo's file name from an Access database.
' The logo is saved as binary data through one shared OleDb connection, which each database method
' opens and closes itself.
Option Compare Text
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO
Public Class frmSettings
    ''' <summary>
    ''' Source and target of every non-registry setting: ReadValues copies its properties into the
    ''' controls and btnOK_Click copies them back.
    ''' </summary>
    Dim BTsettings As New clsBT
    ''' <summary>
    ''' Folder of the running executable; every default path built in btnDefault_Click and the
    ''' working-mode handler, and the auto-start entry, start from it.
    ''' </summary>
    Dim strAppPath As String = Application.StartupPath
    Dim strConn As String
    ''' <summary>
    ''' One connection shared by SaveLogo and ReadLogo, created once in Load. It must be closed
    ''' between uses, because opening an already open OleDbConnection throws.
    ''' </summary>
    Dim sqlConn As OleDbConnection
    ''' <summary>
    ''' Reused across ReadLogo calls and cleared before each fill.
    ''' </summary>
    Dim dsLogo As New DataSet
    Dim adapterLogo As New OleDbDataAdapter
    ''' <summary>
    ''' Set by ReadRegErrorReporting at load; True makes btnOK_Click offer to switch error reporting
    ''' off.
    ''' </summary>
    Dim boolErrorReporting As Boolean
    '**************************************************************************************
    Private Sub ReadAllRegValues()
        ' Each reader has its own Try blocks and falls back to defaults, so a missing key in one
        ' area does not stop the others from loading.
        ReadRegReportsTitles()
        ReadRegAutoStart()
        ReadRegMoveToTray()
        ReadRegPassProtection()
        ReadRegStartServer()
        ReadRegErrorReporting()
    End Sub
    '**************************************************************************************
    Private Sub WritteAllRegValues()
        WritteRegReportsTitles()
        ' The Run entry exists only while auto-start is ticked. Unticking removes it rather than
        ' writing an empty value, because ReadRegAutoStart treats any non-empty Run value as
        ' ticked.
        If chkAutoStart.Checked = True Then
            WritteRegAutoStart()
        Else
            ' Only the Run value is removed; the saved application selection under Options is
            ' kept.
            DeleteRegAutoStart()
        End If
        WritteRegStartServer()
        WritteRegMoveToTray()
        ' Credentials are stored only when both fields are filled. With either field empty the
        ' user is told, and any previously stored pair is removed, so protection ends up off
        ' rather than half set.
        If chkPassProtection.Checked = True Then
            If txtUserName.Text = "" Or txtPassword.Text = "" Then
                MsgBox("Input all needed informations!" & vbCrLf & _
                        "Application remaines unprotected!", _
                        MsgBoxStyle.Information, "Password protection failure")
                DeleteRegPassProtection()
            Else
                WritteRegPassProtection()
            End If
        Else
            DeleteRegPassProtection()
        End If
    End Sub
    '**************************************************************************************
    Private Sub WritteRegReportsTitles()
        ' CreateSubKey opens the key, creating it if absent, so the first save works on a machine
        ' without it. The value names here are the ones ReadRegReportsTitles looks up.
        Dim rkTitles As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
        rkTitles.SetValue("Main title", txtTitleMain.Text)
        rkTitles.SetValue("Discover title", txtTitleDiscover.Text)
        rkTitles.SetValue("ReceiveSend title", txtTitleRS.Text)
        rkTitles.SetValue("Devices title", txtTitleDevs.Text)
        rkTitles.SetValue("Personal codes title", txtTitlePersonalCodes.Text)
    End Sub
    '**************************************************************************************
    Private Sub ReadRegReportsTitles()
        ' Each title has its own key variable and Try. OpenSubKey returns Nothing when the key is
        ' absent, the following GetValue then throws, and the Catch supplies the same default that
        ' the Else branch uses.
        Dim rkMainTitle As RegistryKey = Registry.LocalMachine
        Dim rkDiscoverTitle As RegistryKey = Registry.LocalMachine
        Dim rkReceiveSendTitle As RegistryKey = Registry.LocalMachine
        Dim rkPersonalCodesTitle As RegistryKey = Registry.LocalMachine
        Dim rkDevsTitle As RegistryKey = Registry.LocalMachine

        'Main title
        Try
            rkMainTitle = rkMainTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            Dim MainTitle = rkMainTitle.GetValue("Main title")
            ' GetValue returns Nothing for a missing value, and Nothing compares equal to an empty
            ' string here, so a missing value and an empty value both get the default title.
            If MainTitle <> "" Then
                txtTitleMain.Text = MainTitle
            Else : txtTitleMain.Text = ("BlueMarket Reports")
            End If
        Catch
            txtTitleMain.Text = ("BlueMarket Reports")
        End Try

        'Discover title
        Try
            rkDiscoverTitle = rkDiscoverTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            Dim DiscoverTitle = rkDiscoverTitle.GetValue("Discover title")
            If DiscoverTitle <> "" Then
                txtTitleDiscover.Text = DiscoverTitle
            Else : txtTitleDiscover.Text = ("(Discover log)")
            End If
        Catch
            txtTitleDiscover.Text = ("(Discover log)")
        End Try

        'ReceiveSend title
        Try
            rkReceiveSendTitle = rkReceiveSendTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            ' Registry value names are not case sensitive, so this finds the value saved under the
            ' name ReceiveSend title.
            Dim ReceiveSendTitle = rkReceiveSendTitle.GetValue("ReceiveSend Title")
            If ReceiveSendTitle <> "" Then
                txtTitleRS.Text = ReceiveSendTitle
            Else : txtTitleRS.Text = ("(Receive/Send log)")
            End If
        Catch
            txtTitleRS.Text = ("(Receive/Send log)")
        End Try

        'Devices title
        Try
            rkDevsTitle = rkDevsTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            Dim DevsTitle = rkDevsTitle.GetValue("Devices title")
            If DevsTitle <> "" Then
                txtTitleDevs.Text = DevsTitle
            Else : txtTitleDevs.Text = ("(Devices log)")
            End If
        Catch
            txtTitleDevs.Text = ("(Devices log)")
        End Try

        'Personal codes title
        Try
            rkPersonalCodesTitle = rkPersonalCodesTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            Dim PCodesTitle = rkPersonalCodesTitle.GetValue("Personal codes title")
            If PCodesTitle <> "" Then
                txtTitlePersonalCodes.Text = PCodesTitle
            Else : txtTitlePersonalCodes.Text = ("(Personal codes)")
            End If
        Catch
            txtTitlePersonalCodes.Text = ("(Personal codes)")
        End Try
    End Sub
    '**************************************************************************************
    Private Sub WritteRegAutoStart()
        Dim rkAutoStart As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        ' Index 0 registers the main executable and index 1 the scheduler executable under the
        ' same value name, so only one of them can auto-start. Any other index leaves the Run
        ' value unchanged but still records the index below.
        Select Case cboAppSelection.SelectedIndex
            Case Is = 0
                rkAutoStart.SetValue("BlueMarket pro", strAppPath & "\" & "BlueMarket pro.exe")
            Case Is = 1
                rkAutoStart.SetValue("BlueMarket pro", strAppPath & "\" & "BlueMarket Scheduler.exe")
        End Select

        Dim rkAppSelection As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Options")
        ' The Integer is stored as a DWORD, which ReadRegAutoStart assigns straight back to
        ' SelectedIndex.
        rkAppSelection.SetValue("Start app selection", cboAppSelection.SelectedIndex)
    End Sub
    '**************************************************************************************
    Private Sub DeleteRegAutoStart()

        Try
            ' The key is opened writable (second argument True). If the key or the value is absent
            ' the exception is swallowed, so deleting an entry that is already gone has no effect.
            Dim rkAutoStart As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            rkAutoStart.DeleteValue("BlueMarket pro")
        Catch
        End Try
    End Sub
    '**************************************************************************************
    Private Sub ReadRegAutoStart()
        Dim rkAutoStart As RegistryKey = Registry.LocalMachine
        Dim rkAutoMode As RegistryKey = Registry.LocalMachine

        Try
            rkAutoStart = rkAutoStart.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            ' Only presence matters: any non-empty path under this value name ticks the box,
            ' whichever executable it points to.
            Dim AutoStart = rkAutoStart.GetValue("BlueMarket pro")
            If AutoStart <> "" Then
                chkAutoStart.Checked = True
            Else : chkAutoStart.Checked = False
            End If
        Catch
            chkAutoStart.Checked = False
        End Try

        Try
            rkAutoMode = rkAutoMode.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Options")
            Dim AppSelection = rkAutoMode.GetValue("Start app selection")
            If AppSelection Is Nothing = False Then
                ' An index outside the combo's item range throws, and the Catch falls back to 0,
                ' the same as when no selection was ever saved.
                cboAppSelection.SelectedIndex = AppSelection
            Else : cboAppSelection.SelectedIndex = 0
            End If
        Catch
            cboAppSelection.SelectedIndex = 0
        End Try
    End Sub
    '**************************************************************************************
    Private Sub WritteRegMoveToTray()
        Dim rkMoveToTray As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Options")
        ' SetValue with a Boolean stores its text form, True or False, as a string value;
        ' ReadRegMoveToTray converts it back when assigning to Checked.
        rkMoveToTray.SetValue("Auto move to tray", chkMoveToTray.Checked)
    End Sub
    '**************************************************************************************
    Private Sub ReadRegMoveToTray()
        Dim rkMoveToTray As RegistryKey = Registry.LocalMachine

        Try
            rkMoveToTray = rkMoveToTray.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Options")
            Dim MoveToTray = rkMoveToTray.GetValue("Auto move to tray")
            ' Late-bound conversion turns the string True or False into the matching Boolean and a
            ' missing value (Nothing) into False. A string that cannot be converted throws and is
            ' caught.
            chkMoveToTray.Checked = MoveToTray
        Catch
            chkMoveToTray.Checked = False
        End Try
    End Sub
    '**************************************************************************************
    Private Sub WritteRegPassProtection()
        ' The name goes to Mpu and the password to Mpp under the PP key; ReadRegPassProtection
        ' reads the same two names.
        Dim rkPassProtection As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\.NETFramework\PP")
        rkPassProtection.SetValue("Mpu", txtUserName.Text)
        rkPassProtection.SetValue("Mpp", txtPassword.Text)

    End Sub
    '**************************************************************************************
    Private Sub DeleteRegPassProtection()

        ' Each value is deleted in its own Try, so a missing Mpu does not prevent Mpp from being
        ' removed.
        Try
            Dim rkAutoStart As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP", True)
            rkAutoStart.DeleteValue("Mpu")
        Catch
        End Try

        Try
            Dim rkAutoMode As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP", True)
            rkAutoMode.DeleteValue("Mpp")
        Catch
        End Try

    End Sub
    '**************************************************************************************
    Private Sub ReadRegPassProtection()
        Dim rkPassUser As RegistryKey = Registry.LocalMachine
        Dim rkPassPass As RegistryKey = Registry.LocalMachine

        ' The two reads run in order and the second decides the final checkbox state. An empty
        ' name clears both fields first, then a stored password refills the password box and ticks
        ' protection again. An empty password clears everything.
        Try
            rkPassUser = rkPassUser.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            Dim sUser = rkPassUser.GetValue("Mpu")
            If sUser <> "" Then
                txtUserName.Text = sUser
            Else : txtUserName.Text = ""
                txtPassword.Text = ""
                chkPassProtection.Checked = False
            End If
        Catch
            txtUserName.Text = ""
            txtPassword.Text = ""
            chkPassProtection.Checked = False
        End Try

        Try
            rkPassPass = rkPassPass.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            Dim sPass = rkPassPass.GetValue("Mpp")
            If sPass <> "" Then
                txtPassword.Text = sPass
                chkPassProtection.Checked = True
            Else : txtUserName.Text = ""
                txtPassword.Text = ""
                chkPassProtection.Checked = False
            End If
        Catch
            txtUserName.Text = ""
            txtPassword.Text = ""
            chkPassProtection.Checked = False
        End Try
    End Sub
    '**************************************************************************************
    Private Sub WritteRegStartServer()
        Dim rkStartSerber As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Options")
        ' Stored as the string form of the Boolean and read back by ReadRegStartServer with the
        ' same conversion as the tray flag.
        rkStartSerber.SetValue("Start server", chkServerStart.Checked)
    End Sub
    '**************************************************************************************
    Private Sub ReadRegStartServer()
        Dim rkStartSerber As RegistryKey = Registry.LocalMachine

        Try
            rkStartSerber = rkStartSerber.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Options")
            Dim StartServer = rkStartSerber.GetValue("Start server")
            chkServerStart.Checked = StartServer
        Catch
            chkServerStart.Checked = False
        End Try
    End Sub
    '**************************************************************************************
    Private Sub WritteRegErrorReporting(ByVal DoReport As Boolean)
        '-Disable error repoting reporting----------------------------------------------------------------------------
        Dim rkErrorReportings As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting")
        ' CInt turns False into 0 and True into -1. The same number goes to DoReport and ShowUI,
        ' so reporting and its pop-up switch together. btnOK_Click only calls this with False,
        ' writing 0 to both.
        rkErrorReportings.SetValue("DoReport", CInt(DoReport))

        '-Disable error popup display------------------------------------------------------------------------
        rkErrorReportings.SetValue("ShowUI", CInt(DoReport))
    End Sub
    '**************************************************************************************
    Private Sub ReadRegErrorReporting()
        Dim rkShowUI As RegistryKey = Registry.LocalMachine
        Try
            rkShowUI = rkShowUI.OpenSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting")
            ' A stored 0 converts to False and any other number to True. A missing value (Nothing)
            ' also gives False, while a missing key makes GetValue throw, and the Catch then
            ' assumes reporting is on.
            Dim rkReportings = rkShowUI.GetValue("DoReport")
            boolErrorReporting = rkReportings
        Catch
            boolErrorReporting = True
        End Try

    End Sub
    '**************************************************************************************
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hint visibility follows the stored ShowHelpHints setting.
        ToolTip1.Active = BTsettings.ShowHelpHints
        ' Built from the database path saved in clsBT, not from the text box, so ReadLogo and
        ' SaveLogo keep using the path that was saved when the form loaded, even if the Database
        ' tab is edited.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BTsettings.DatabasePath & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Mode=ReadWrite"
        sqlConn = New OleDbConnection(strConn)
        ReadAllRegValues()
        ' Must run before the file check below, which reads txtDatabaseFolder as ReadValues fills
        ' it.
        ReadValues()
        ReadLogo()

        ' Only reports the status on a label; it does not block editing or saving.
        If IO.File.Exists(txtDatabaseFolder.Text) = True Then
            lblDatabaseStatus.Text = "Database path OK!"
        Else
            lblDatabaseStatus.Text = "Database path WRONG!"
        End If
    End Sub
    '**************************************************************************************
    Private Sub ReadValues()
        txtInboxFolderPath.Text = BTsettings.InboxFolderPath
        txtOutboxFolderPath.Text = BTsettings.OutboxFolderPath
        ' When the index changes, this fires cboWorkingMode_SelectedIndexChanged, which puts the
        ' default database path in txtDatabaseFolder for modes 0 and 1. The next line then
        ' replaces it with the saved path, so this order must be kept.
        cboWorkingMode.SelectedIndex = BTsettings.WorkingType
        txtDatabaseFolder.Text = BTsettings.DatabasePath
        txtRemoteHost.Text = BTsettings.RemoteHost
        ' NumericUpDown.Value throws when the number lies outside the control's Minimum and
        ' Maximum, and nothing in this method catches it.
        nudRemotePort.Value = BTsettings.RemotePort
        nudLocalPort.Value = BTsettings.LocalPort
        chkNetStart.Checked = BTsettings.NetworkStart
        chkAutoRecovery.Checked = BTsettings.AutoRecovery
        cboRecovery.SelectedIndex = BTsettings.RecoveryType
        chkSoundEffects.Checked = BTsettings.SoundEffects
        txtSoundServerStart.Text = BTsettings.SoundServerOnPath
        txtSoundServerStop.Text = BTsettings.SoundServerOffPath
        nudInitalizationDelay.Value = BTsettings.BtInitalizationDelay
        chkStartMaximized.Checked = BTsettings.StartMaximized
        ' Only the two known levels select a radio button; any other stored value leaves the
        ' current choice as it is.
        Select Case BTsettings.ProtectionLevel
            Case clsBT.eProtectionLevel.levelA
                rbProtectionA.Checked = True
            Case clsBT.eProtectionLevel.levelB
                rbProtectionB.Checked = True
        End Select

        txtHackPrevention.Text = BTsettings.HackFilePath
        chkHackPrevention.Checked = BTsettings.HackPrevention

        txtNetSyncHostName.Text = BTsettings.NetSyncHostName
        txtNetSyncRemoteDir.Text = BTsettings.NetSyncRemoteDir
        txtNetSyncUserName.Text = BTsettings.NetSyncUserName
        txtNetSyncPassword.Text = BTsettings.NetSyncPassword
        cboNetSyncOption.SelectedIndex = BTsettings.NetSyncOption
        chkNetSyncStart.Checked = BTsettings.NetSyncStart
    End Sub
    '**************************************************************************************
    Private Sub frmSettings_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Lets the form close even if closing the connection or releasing the logo objects fails.
        On Error Resume Next
        sqlConn.Close()
        dsLogo = Nothing
        adapterLogo = Nothing
    End Sub
    '**************************************************************************************
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        BTsettings.InboxFolderPath = txtInboxFolderPath.Text
        BTsettings.OutboxFolderPath = txtOutboxFolderPath.Text
        BTsettings.WorkingType = cboWorkingMode.SelectedIndex
        BTsettings.DatabasePath = txtDatabaseFolder.Text
        ' Registry settings are written between the clsBT assignments, so an exception from a
        ' registry write stops the clsBT values below it from being saved.
        WritteAllRegValues()
        BTsettings.RemoteHost = txtRemoteHost.Text
        BTsettings.RemotePort = nudRemotePort.Value
        BTsettings.LocalPort = nudLocalPort.Value
        BTsettings.NetworkStart = chkNetStart.Checked
        BTsettings.AutoRecovery = chkAutoRecovery.Checked
        BTsettings.RecoveryType = cboRecovery.SelectedIndex
        BTsettings.SoundEffects = chkSoundEffects.Checked
        BTsettings.SoundServerOnPath = txtSoundServerStart.Text
        BTsettings.SoundServerOffPath = txtSoundServerStop.Text

        ' The prompt appears only when error reporting was found on at load. Yes writes 0 to both
        ' registry values; No and Cancel leave it as it is, and the save continues either way.
        If boolErrorReporting = True Then
            Dim aQuery As MsgBoxResult = MsgBox("Your Windows Error Reporting settings is currently turned ON." & vbCrLf & _
                                    "To enable 'Auto-recovery' work without possible problems, " & _
                                    "this need to be turned OFF!" & vbCrLf & vbCrLf & _
                                    "Would you like to turn it OFF?", _
                                    MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Error Reporting")
            Select Case aQuery
                Case MsgBoxResult.Yes
                    WritteRegErrorReporting(False)
            End Select
        End If

        ' If neither radio button is checked, the stored level is left unchanged.
        If rbProtectionA.Checked Then
            BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelA
        ElseIf rbProtectionB.Checked Then
            BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelB
        End If

        BTsettings.BtInitalizationDelay = nudInitalizationDelay.Value
        BTsettings.StartMaximized = chkStartMaximized.Checked
        BTsettings.HackPrevention = chkHackPrevention.Checked
        BTsettings.HackFilePath = txtHackPrevention.Text

        BTsettings.NetSyncHostName = txtNetSyncHostName.Text
        ' Exactly one trailing slash is trimmed: /pub/ is saved as /pub, and /pub// as /pub/.
        If txtNetSyncRemoteDir.Text.EndsWith("/") Then
            BTsettings.NetSyncRemoteDir = txtNetSyncRemoteDir.Text.Remove(txtNetSyncRemoteDir.TextLength - 1, 1)
        Else : BTsettings.NetSyncRemoteDir = txtNetSyncRemoteDir.Text
        End If

        BTsettings.NetSyncUserName = txtNetSyncUserName.Text
        BTsettings.NetSyncPassword = txtNetSyncPassword.Text
        BTsettings.NetSyncOption = cboNetSyncOption.SelectedIndex
        BTsettings.NetSyncStart = chkNetSyncStart.Checked
    End Sub
    '**************************************************************************************
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Only the controls on the visible tab are reset, and only on screen; nothing is stored
        ' until OK is clicked.
        Select Case TabControl1.SelectedIndex
            Case Is = 0 'Start
                chkAutoStart.Checked = False
                cboAppSelection.SelectedIndex = 0
                chkMoveToTray.Checked = False
                chkServerStart.Checked = False
                ' When the index changes, this also runs the working-mode handler, which resets
                ' the database path and disables its browse button.
                cboWorkingMode.SelectedIndex = 0
                chkAutoRecovery.Checked = False
                cboRecovery.SelectedIndex = 0
                nudInitalizationDelay.Value = 0
                chkStartMaximized.Checked = False
            Case Is = 1 'Protection
                chkPassProtection.Checked = False
                rbProtectionA.Checked = True
                txtHackPrevention.Text = strAppPath & "\NoHacking.jpg"
                chkHackPrevention.Checked = False
            Case Is = 2 'Reports
                txtTitleMain.Text = "BlueMarket Reports"
                txtTitleDiscover.Text = "(Discover log)"
                txtTitleRS.Text = "(Receive/Send log)"
                txtTitleDevs.Text = "(Devices log)"
                txtTitlePersonalCodes.Text = "(Personal codes)"
            Case Is = 3 'Paths
                txtInboxFolderPath.Text = strAppPath & "\Inbox"
                txtOutboxFolderPath.Text = strAppPath & "\Outbox"
            Case Is = 4 'Sounds
                chkSoundEffects.Checked = False
                txtSoundServerStart.Text = strAppPath & "\ServerON.wav"
                txtSoundServerStop.Text = strAppPath & "\ServerOFF.wav"
            Case Is = 5 'Database
                ' The same default file the working-mode handler uses for modes 0 and 1.
                txtDatabaseFolder.Text = strAppPath & "\Database.mdb"
            Case Is = 6 'Network
                txtRemoteHost.Text = "127.0.0.1"
                nudRemotePort.Value = 1501
                nudLocalPort.Value = 1001
                chkNetStart.Checked = False
                txtNetSyncHostName.Text = "ftp://ftp."
                txtNetSyncRemoteDir.Text = ""
                txtNetSyncUserName.Text = ""
                txtNetSyncPassword.Text = ""
                cboNetSyncOption.SelectedIndex = 1
                chkNetSyncStart.Checked = False
        End Select
    End Sub
    '**************************************************************************************
    Private Sub btnInboxFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInboxFolderPath.Click
        Dim BrowseFolder As New FolderBrowserDialog
        With BrowseFolder
            .Description = "Select Inbox folder"
            .ShowNewFolderButton = True
        End With
        ' A cancelled dialog leaves the text box unchanged; the folder is stored in clsBT only
        ' when OK is clicked.
        If BrowseFolder.ShowDialog() = DialogResult.OK Then
            txtInboxFolderPath.Text = BrowseFolder.SelectedPath
        End If
    End Sub
    '**************************************************************************************
    Private Sub btnOutboxFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutboxFolderPath.Click
        Dim BrowseFolder As New FolderBrowserDialog
        With BrowseFolder
            .Description = "Select Outbox folder"
            .ShowNewFolderButton = True
        End With
        If BrowseFolder.ShowDialog() = DialogResult.OK Then
            txtOutboxFolderPath.Text = BrowseFolder.SelectedPath
        End If
    End Sub
    '**************************************************************************************
    Private Sub btnSetLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLogo.Click
        Dim dlgOpenFile As New OpenFileDialog
        With dlgOpenFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Image Files (*.BMP;*.JPG;*.GIF;*.PNG;*.TIFF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF"
            .InitialDirectory = strAppPath
            .Multiselect = False
            .Title = "Select report header logo:"
        End With
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            Dim fi As New IO.FileInfo(dlgOpenFile.FileName)
            ' Files larger than 100000 bytes are ignored with no message, which also keeps the
            ' byte count in GetPhoto small.
            If (fi.Length > 100000) Then 'The length of file in bytes
                Exit Sub
            End If
            SaveLogo(dlgOpenFile.FileName)
        End If
    End Sub
    '**************************************************************************************
    Private Sub SaveLogo(ByVal filepath As String)
        Dim thePicture As Byte() = GetPhoto(filepath)
        ' OleDb binds parameters by position, not by name, so the two Add calls below must stay in
        ' the same order as the placeholders. The statement only updates an existing ReportsLogo
        ' row; if there is none, nothing is written.
        Dim commandSAVE As OleDbCommand = New OleDbCommand("UPDATE tblLogos SET sFilePath = @FilePath, oPicture = @Picture WHERE (Type='ReportsLogo')", sqlConn)
        commandSAVE.CommandType = CommandType.Text
        commandSAVE.Parameters.Add("@FilePath", OleDbType.VarWChar, 255).Value = filepath
        ' The parameter size is the file's byte length, so the whole image is sent.
        commandSAVE.Parameters.Add("@Picture", OleDbType.Binary, thePicture.Length).Value = thePicture
        Try
            sqlConn.Open()
            commandSAVE.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors are passed to ErrorLogger with a location tag and the Err object. The Finally
            ' still closes the connection so that ReadLogo below can open it again.
            ErrorLogger("frmSettings_SaveLogo", Err)
        Finally
            sqlConn.Close()
        End Try
        ' Refreshes the label from the database, so it shows what was actually stored rather than
        ' the file just chosen.
        ReadLogo()
    End Sub
    '**************************************************************************************
    Private Sub ReadLogo()
        ' Only the path column is selected, not the image bytes. The label shows just the file
        ' name: C:\Logos\head.jpg appears as head.jpg.
        Dim commandLoadLogo As OleDbCommand = New OleDbCommand("SELECT sFilePath FROM tblLogos WHERE Type='ReportsLogo'", sqlConn)
        commandLoadLogo.CommandType = CommandType.Text
        adapterLogo.SelectCommand = commandLoadLogo
        Try
            ' Clearing first stops rows from earlier calls from piling up, so Rows(0) comes from
            ' this query.
            dsLogo.Clear()
            sqlConn.Open()
            ' If Fill fails, for example on a wrong database path, the error is logged and the
            ' label keeps its previous text.
            adapterLogo.Fill(dsLogo)

            If dsLogo.Tables(0).Rows.Count() > 0 Then
                lblLogoName.Text = IO.Path.GetFileName(dsLogo.Tables(0).Rows(0)(0).ToString)
            Else : lblLogoName.Text = ""
            End If
        Catch
            ErrorLogger("frmSettings_ReadLogo", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub
    '**************************************************************************************
    Public Shared Function GetPhoto(ByVal filePath As String) As Byte()
        Dim stream As FileStream = _
            New FileStream(filePath, FileMode.Open, FileAccess.Read)
        Dim reader As BinaryReader = New BinaryReader(stream)

        Dim photo() As Byte
        ' ReadBytes takes an Integer count, so the Long length is narrowed. btnSetLogo_Click only
        ' passes files of up to 100000 bytes.
        photo = reader.ReadBytes(stream.Length)

        reader.Close()
        stream.Close()
        Return photo
    End Function
    '**************************************************************************************
    Private Sub chkPassProtection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassProtection.CheckedChanged
        ' Image 0 of the check box's image list marks protection on and image 1 marks it off.
        Select Case chkPassProtection.Checked
            Case False
                chkPassProtection.ImageIndex = 1
            Case True
                chkPassProtection.ImageIndex = 0
        End Select
    End Sub
    '**************************************************************************************
    Private Sub btnDatabaseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabaseFolder.Click
        ' This browse button is enabled only in working mode 2, by the working-mode handler below.
        Dim dlgOpenFile As New OpenFileDialog
        With dlgOpenFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Database File (*.mdb)|*.MDB"
            .FileName = "Database.mdb"
            .InitialDirectory = strAppPath
            .Multiselect = False
            .Title = "Select your database (client mode):"
        End With
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            txtDatabaseFolder.Text = dlgOpenFile.FileName
        End If
    End Sub
    '**************************************************************************************
    Private Sub cboWorkingMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkingMode.SelectedIndexChanged
        ' Modes 0 and 1 force the database to the file beside the executable and lock the browse
        ' button. Mode 2 keeps whatever path is in the box and unlocks browsing. The clsBT path
        ' changes only when OK is clicked.
        Select Case cboWorkingMode.SelectedIndex
            Case Is = 0
                txtDatabaseFolder.Text = strAppPath & "\Database.mdb"
                btnDatabaseFolder.Enabled = False
            Case Is = 1
                txtDatabaseFolder.Text = strAppPath & "\Database.mdb"
                btnDatabaseFolder.Enabled = False
            Case Is = 2
                btnDatabaseFolder.Enabled = True
        End Select
    End Sub
    '**************************************************************************************
    Private Sub btnSoundServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoundServerStart.Click
        ' Only the text box changes here; the sound path is stored in clsBT when OK is clicked.
        Dim dlgOpenFile As New OpenFileDialog
        With dlgOpenFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Sound File (*.wav)|*.WAV"
            .InitialDirectory = strAppPath
            .Multiselect = False
            .Title = "Select your server start sound:"
        End With
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            txtSoundServerStart.Text = dlgOpenFile.FileName
        End If
    End Sub
    '**************************************************************************************
    Private Sub btnSoundServerStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoundServerStop.Click
        Dim dlgOpenFile As New OpenFileDialog
        With dlgOpenFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Sound File (*.wav)|*.WAV"
            .InitialDirectory = strAppPath
            .Multiselect = False
            .Title = "Select your server stop sound:"
        End With
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            txtSoundServerStop.Text = dlgOpenFile.FileName
        End If
    End Sub
    '**************************************************************************************
    Private Sub chkHackPrevention_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHackPrevention.CheckedChanged
        ' Same image convention as the password check box: 0 when on, 1 when off.
        Select Case chkHackPrevention.Checked
            Case False
                chkHackPrevention.ImageIndex = 1
            Case True
                chkHackPrevention.ImageIndex = 0
        End Select
    End Sub
    '**************************************************************************************
    Private Sub btnChangeHackFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeHackFile.Click
        Dim dlgOpenFile As New OpenFileDialog
        With dlgOpenFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                        "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                        "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                        "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                        "All files (*.*)|*.*"
            ' Filter indices start at 1, so 5 preselects the fifth entry, All files.
            .FilterIndex = 5
            .InitialDirectory = strAppPath
            .Multiselect = False
            .Title = "Select hack prevention file:"
        End With
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            txtHackPrevention.Text = dlgOpenFile.FileName
        End If
    End Sub
    '**************************************************************************************
End Class
