' Runs timed sending campaigns stored in tblCampaigns and handles the form's radio, sending,
' settings and tools menus. BtCampaignCheck fills dsBTcampaign with active campaigns ordered by
' start time, then moves forward or deletes any campaign whose window has passed. tCampaign_Tick
' reads only the first row. At a campaign's start it swaps BTsettings.SendingType and WelcomeFile
' to that campaign's values; at its end it restores tmpSendingType and tmpSendingFile.
' intCampaignID marks the running campaign, and dsBTcampaign must be filled before the timer
' ticks. Option Compare Text makes string comparisons with "=" here case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading
Imports AxMSWinsockLib
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "BT serverSend campaign options"
    ''' <summary>
    ''' Reloads the active campaigns, then passes each one whose start and stop are both past to
    ''' BtCampaignUpdateItem. That method ends by calling this one again with False, so the data set
    ''' is refilled and checked again. A daily campaign whose stop was three days ago moves forward
    ''' one day per nested call until its stop lies ahead. Only when startCampaign is True does the
    ''' result also start or stop tCampaign and set the campaign indicator.
    ''' </summary>
    Private Sub BtCampaignCheck(ByVal startCampaign As Boolean)
        Try
            ' sqlConnT is closed in the Finally before the loop, because BtCampaignUpdateItem
            ' opens the same connection, and an OleDbConnection that is already open cannot be
            ' opened again.
            sqlConnT.Open()
            Dim oCmdSelT As New OleDbCommand("SELECT ID,SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend FROM tblCampaigns WHERE Active = True ORDER BY DateTimeStart", sqlConnT)
            oCmdSelT.CommandType = CommandType.Text
            aBTcampaign.SelectCommand = oCmdSelT
            ' Clearing before Fill keeps rows from the last load from sitting beside the new
            ' result.
            dsBTcampaign.Clear()
            aBTcampaign.Fill(dsBTcampaign)
        Catch
            ErrorLogger("frmBluetoothServer_BtCampaignCheck", Err)
        Finally
            sqlConnT.Close()
        End Try
        Try
            Dim i As Integer
            For i = 0 To dsBTcampaign.Tables(0).Rows.Count - 1
                ' Times are compared as OLE Automation date numbers. A campaign counts as expired
                ' only once its stop time has passed too, so one that has started but is still
                ' running is left to tCampaign_Tick.
                If CDate((dsBTcampaign.Tables(0).Rows(i).Item(2))).ToOADate <= Date.Now.ToOADate And CDate(dsBTcampaign.Tables(0).Rows(i).Item(3)).ToOADate <= Date.Now.ToOADate Then
                    BtCampaignUpdateItem(dsBTcampaign.Tables(0).Rows(i).Item(0), dsBTcampaign.Tables(0).Rows(i).Item(1))
                End If
            Next
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_BtCampaignCheck2", Err)
        End Try
        Try
            If startCampaign Then
                ' An empty result stops tCampaign, because tCampaign_Tick works only on Rows(0).
                If dsBTcampaign.Tables(0).Rows.Count > 0 Then
                    tCampaign.Start()
                    lblActCampaign.ImageIndex = 1
                Else
                    tCampaign.Stop()
                    lblActCampaign.ImageIndex = 0
                End If
            End If
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_BtCampaignCheck3", Err)
        End Try
    End Sub
    ''' <summary>
    ''' Closes out one campaign according to its SendingPeriod and then reloads the campaign data
    ''' through BtCampaignCheck(False). The new dates are taken from the copy of the row held in
    ''' dsBTcampaign, not read again from the table.
    ''' </summary>
    Private Sub BtCampaignUpdateItem(ByVal iID As Integer, ByVal iSendingPeriod As Short)
        Try
            sqlConnT.Open()
            ' If no row in dsBTcampaign has this ID, indexing (0) throws. The outer Catch logs it
            ' and the Finally still closes the connection.
            Dim row As DataRow = dsBTcampaign.Tables(0).Select("ID = " & iID)(0)
            ' 0 deletes the campaign. 1, 2 and 3 move both start and stop forward by a day, a week
            ' or a month. Any other value changes nothing, but the reload below still runs.
            Select Case iSendingPeriod
                Case 0
                    Try
                        ' A one-off campaign is removed, so the next BtCampaignCheck no longer
                        ' loads it.
                        Dim sSQL As OleDbCommand = New OleDbCommand("DELETE FROM tblCampaigns WHERE (ID = ?)", sqlConnT)
                        sSQL.Parameters.Add("@ID", OleDbType.Integer).Value = iID
                        sSQL.ExecuteNonQuery()
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtCampaignUpdateItem_Delete", Err, ex)
                    End Try
                Case 1
                    Try
                        Dim sSQL As OleDbCommand = New OleDbCommand("UPDATE tblCampaigns SET [DateTimeStart] = ?, [DateTimeStop] = ? WHERE (ID = ?)", sqlConnT)
                        ' The new dates are the campaign's own dates plus one day. Example:
                        ' Monday 09:00-17:00 becomes Tuesday 09:00-17:00.
                        sSQL.Parameters.Add("@DateTimeStart", OleDbType.Date).Value = CDate(row.Item(2)).AddDays(1)
                        sSQL.Parameters.Add("@DateTimeStop", OleDbType.Date).Value = CDate(row.Item(3)).AddDays(1)
                        sSQL.Parameters.Add("@ID", OleDbType.Integer).Value = iID
                        sSQL.ExecuteNonQuery()
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtCampaignUpdateItem_Update", Err, ex)
                    End Try
                Case 2
                    Try
                        Dim sSQL As OleDbCommand = New OleDbCommand("UPDATE tblCampaigns SET [DateTimeStart] = ?, [DateTimeStop] = ? WHERE (ID = ?)", sqlConnT)
                        ' Weekly: Monday 09:00 to 17:00 becomes the following Monday 09:00 to
                        ' 17:00.
                        sSQL.Parameters.Add("@DateTimeStart", OleDbType.Date).Value = CDate(row.Item(2)).AddDays(7)
                        sSQL.Parameters.Add("@DateTimeStop", OleDbType.Date).Value = CDate(row.Item(3)).AddDays(7)
                        sSQL.Parameters.Add("@ID", OleDbType.Integer).Value = iID
                        sSQL.ExecuteNonQuery()
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtCampaignUpdateItem_Update", Err, ex)
                    End Try
                Case 3
                    Try
                        Dim sSQL As OleDbCommand = New OleDbCommand("UPDATE tblCampaigns SET [DateTimeStart] = ?, [DateTimeStop] = ? WHERE (ID = ?)", sqlConnT)
                        ' AddMonths keeps the day of month where it can and otherwise uses the
                        ' month's last day. A campaign on 31 January moves to 28 or 29 February,
                        ' and from then on stays on that day in later months, since each move
                        ' starts from the stored date.
                        sSQL.Parameters.Add("@DateTimeStart", OleDbType.Date).Value = CDate(row.Item(2)).AddMonths(1)
                        sSQL.Parameters.Add("@DateTimeStop", OleDbType.Date).Value = CDate(row.Item(3)).AddMonths(1)
                        sSQL.Parameters.Add("@ID", OleDbType.Integer).Value = iID
                        sSQL.ExecuteNonQuery()
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtCampaignUpdateItem_Update", Err, ex)
                    End Try
            End Select
        Catch ex As Exception
            ExLogger("frmBluetoothServer_BtCampaignRemoveItem", Err, ex)
        Finally
            ' Closed here, before the nested check below, because BtCampaignCheck opens sqlConnT
            ' itself.
            sqlConnT.Close()
        End Try
        ' Refills dsBTcampaign so the moved dates or the removed row are what tCampaign_Tick sees
        ' next. Passing False leaves the timer's running state alone.
        BtCampaignCheck(False) 'update campaign check
    End Sub
    ''' <summary>
    ''' Each tick looks only at the earliest active campaign, Rows(0). Once its start has passed,
    ''' the tick ends the campaign when intCampaignID already holds its ID, and otherwise starts it.
    ''' Starting saves the current sending settings and aims the next tick at the campaign's stop
    ''' time. An empty data set makes Rows(0) throw, which the outer Catch logs.
    ''' </summary>
    Private Sub tCampaign_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tCampaign.Tick
        Try
            If CDate(dsBTcampaign.Tables(0).Rows(0).Item(2)).ToOADate <= Date.Now.ToOADate Then
                ' intCampaignID is 0 while no campaign runs, so the first tick after a start time
                ' takes the start branch.
                If intCampaignID > 0 And intCampaignID = dsBTcampaign.Tables(0).Rows(0).Item(0) Then
                    ' Moves forward or deletes the finished campaign and reloads dsBTcampaign, so
                    ' Rows(0) then refers to whichever active campaign now starts first.
                    BtCampaignUpdateItem(intCampaignID, dsBTcampaign.Tables(0).Rows(0).Item(1))
                    AddToList("Campaign finished!", ObexStatusCode.NoContent)
                    AddToLog(eBTStatus.Sending, "Campaign finished!", "")
                    alActiveBTdevices.Clear()
                    alForbiddenBTdevices.Clear()
                    alNotActiveBTdevices.Clear()
                    RefreshDevicesList(True)
                    ' Back to checking every 30 seconds until the next campaign's start time is
                    ' reached.
                    tCampaign.Interval = 30000  'every 30 Sec
                    ' Puts back the settings saved when the campaign started; without this the
                    ' campaign's type and file would stay in force.
                    BTsettings.SendingType = CType(tmpSendingType, clsBT.eSendingType)
                    BTsettings.WelcomeFile = tmpSendingFile
                    intCampaignID = 0
                Else
                    Try
                        alActiveBTdevices.Clear()
                        alForbiddenBTdevices.Clear()
                        alNotActiveBTdevices.Clear()
                        RefreshDevicesList(True)
                        ' Saved before the next lines overwrite BTsettings; the end branch
                        ' restores them.
                        tmpSendingType = BTsettings.SendingType
                        tmpSendingFile = BTsettings.WelcomeFile
                        intCampaignID = dsBTcampaign.Tables(0).Rows(0).Item(0)
                        ' Columns 4 and 5 are SendingType and FileToSend, in the order of the
                        ' SELECT in BtCampaignCheck.
                        BTsettings.SendingType = CInt(dsBTcampaign.Tables(0).Rows(0).Item(4))
                        BTsettings.WelcomeFile = CStr(dsBTcampaign.Tables(0).Rows(0).Item(5))
                        AddToList("Campaign started!", ObexStatusCode.NoContent)
                        AddToLog(eBTStatus.Sending, "Campaign started!", "")
                        ' Interval is the time left until the campaign's stop in milliseconds, so
                        ' the next tick falls when the campaign should end, also when it starts
                        ' late. Example: at 11:00 for 10:00 to 12:00 it is 3600 s, which gives
                        ' 3,600,000 ms. A stop already past, or one further than Int32
                        ' milliseconds (about 24.8 days), makes this assignment throw, and the
                        ' error is logged below.
                        tCampaign.Interval = (CDate(dsBTcampaign.Tables(0).Rows(0).Item(3)).Subtract(Date.Now).TotalSeconds * 1000)
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_tCampaign_Tick", Err, ex)
                    End Try
                End If
            End If
        Catch ex As Exception
            ExLogger("frmBluetoothServer_tCampaign_Tick2", Err, ex)
        End Try
    End Sub
#End Region

#Region "BT serverReceive"
    ''' <summary>
    ''' The three radio-mode items differ only in the RadioMode passed to BtRadioModeChanged.
    ''' </summary>
    Private Sub mnuBtRadioModeDiscoverable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtRadioModeDiscoverable.Click
        BtRadioModeChanged(RadioMode.Discoverable)
    End Sub
    Private Sub mnuBtRadioModeConnectable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtRadioModeConnectable.Click
        BtRadioModeChanged(RadioMode.Connectable)
    End Sub
    Private Sub mnuBtRadioModePowerOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtRadioModePowerOff.Click
        BtRadioModeChanged(RadioMode.PowerOff)
    End Sub
    Private Sub mnuBtRadioReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReadInfo.Click
        BtRadioReadInfo()
    End Sub
    ''' <summary>
    ''' Receive start and stop go straight to the listener methods.
    ''' </summary>
    Private Sub mnuBtRadioReceiveStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReceiveStart.Click
        BtListenerActive()
    End Sub
    Private Sub mnuBtRadioReceiveStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReceiveStop.Click
        BtListenerStop()
    End Sub
#End Region

#Region "BT serverSend"
    ''' <summary>
    ''' Needs a radio in br; otherwise only a message is listed. BTConnections.Discover.Open counts
    ''' the discovery while it runs and is shown in lblDOconns. The Finally lowers it again, so a
    ''' failed discovery leaves the count where it started.
    ''' </summary>
    Private Sub mnuBtDeviceDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtDeviceDiscover.Click
        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        StatusChanged(eBTStatus.Searching)
        Cursor.Current = Cursors.WaitCursor
        AddToList("Discovering Devices...", ObexStatusCode.NoContent)
        Try
            BTConnections.Discover.Open = CShort(BTConnections.Discover.Open + 1)
            lblDOconns.Text = BTConnections.Discover.Open
            lblDOconns.Refresh()
            Dim clDevo As New BluetoothClient()
            clDevo.InquiryLength = BTsettings.QueryLength
            ClearDevicesInfoBoxes()
            ' When DiscoverMaxDevices is set, the inquiry is capped at DiscoverDevicesNo devices;
            ' otherwise the overload without a limit is used.
            If Not BTsettings.DiscoverMaxDevices Then
                bdi = clDevo.DiscoverDevices()
            Else
                bdi = clDevo.DiscoverDevices(BTsettings.DiscoverDevicesNo)
            End If
            ' The combo box shows each device's name and returns its address as the selected
            ' value.
            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            cbDevices.DataSource = bdi
            AddToList("Done, " & CStr(bdi.Length) & " Devices found.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Devices found.: ", CStr(bdi.Length))
            AddBTLogD(eBTStatus.Searching, bdi.Length, alActiveBTdevices.Count, alNotActiveBTdevices.Count, True, "client discover menu click")
        Catch ex As Exception
            AddToList("Error in devices discover!", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Error in devices discover!", "")
            AddBTLogD(eBTStatus.Searching, bdi.Length, alActiveBTdevices.Count, alNotActiveBTdevices.Count, False, "client discover menu click error")
            ErrorLogger("frmBluetoothServer_mnuBtDeviceDiscover_Click", Err)
        Finally
            BTConnections.Discover.Open = CShort(BTConnections.Discover.Open - 1)
            lblDOconns.Text = BTConnections.Discover.Open
        End Try
        Cursor.Current = Cursors.Default
        StatusChanged(eBTStatus.Connected)
    End Sub
    Private Sub mnuBtDeviceReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtDeviceReadInfo.Click
        BtDeviceReadInfo()
    End Sub
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Needs both a radio and a device selected in cbDevices before the file dialog opens.
    ''' </summary>
    Private Sub mnuBtRadioSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtRadioSend.Click
        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        If cbDevices.SelectedIndex < 0 Then
            MsgBox("Select device first!", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Dim dlgFilenameSend As New OpenFileDialog
        With dlgFilenameSend
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            ' FilterIndex is 1-based and the filter holds five description-and-pattern pairs, so 5
            ' preselects All files.
            .FilterIndex = 5
            .InitialDirectory = Directory.GetCurrentDirectory()
            .Multiselect = False
            .Title = "Select file to send"
        End With
        If dlgFilenameSend.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tRSprogress.Start()
            ' The chosen path is passed only as the thread's Name, since the thread is started
            ' without an argument. tRSprogress is already running when the send begins.
            thrSending = New Thread(AddressOf BtRadioSending)
            thrSending.Name = dlgFilenameSend.FileName
            thrSending.Start()
        End If
    End Sub
#End Region

#Region "BT serverSettings"
    ''' <summary>
    ''' Settings open only after the password check when protection is on at level B. The user name
    ''' is compared with "=", which Option Compare Text makes case-insensitive. String.Equals
    ''' compares the password ordinally and case-sensitively. A cancelled password dialog also
    ''' exits.
    ''' </summary>
    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelB Then
            Dim frmPass As New frmPassword
            frmPass.ShowDialog()
            Select Case frmPass.DialogResult
                Case Windows.Forms.DialogResult.OK
                    ' The empty Then branch lets a matching pair fall through to the settings
                    ' dialog.
                    If strPassUserName = frmPass.txtUserName.Text And String.Equals(strPassPassword, frmPass.txtPassword.Text) Then
                    Else
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical, "Password protection!")
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
        End If
        ' WorkingType and NetworkStart are captured before the dialog so that changes can be
        ' detected after ReReadSettingsValues.
        Dim iTMP As Integer = BTsettings.WorkingType
        Dim bTMP As Boolean = BTsettings.NetworkStart
        Dim frmSettings As New frmSettings()
        frmSettings.ShowDialog()
        Select Case frmSettings.DialogResult
            Case Windows.Forms.DialogResult.OK
                ReadRegPassProtection()
                'Bluetooth reinitialization
                BTsettings.ReReadSettingsValues()
                ' A changed WorkingType rebuilds both connections from strDatabaseFolder with the
                ' Jet OLE DB provider, closing the old connection objects first.
                If iTMP <> BTsettings.WorkingType Then
                    sqlConn.Close()
                    sqlConnT.Close()
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=<DATABASE_PASSWORD>;Mode=ReadWrite"
                    sqlConn = New OleDbConnection(strConn)
                    sqlConnT = New OleDbConnection(strConn)
                End If
                ' Network newly turned on: started. Still on: stopped and started again. Off:
                ' BTnetworkStop is called even if the network was already off.
                If BTsettings.NetworkStart Then
                    If bTMP <> BTsettings.NetworkStart Then
                        BTnetworkStart()
                    Else
                        BTnetworkStop()
                        BTnetworkStart()
                    End If
                Else
                    BTnetworkStop()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Uses the same level B password gate as mnuSettings_Click. After OK it rereads the server
    ''' options and pushes them to the connection limits, timers, labels and indicators.
    ''' </summary>
    Private Sub mnuServerOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerOptions.Click
        If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelB Then
            Dim frmPass As New frmPassword
            frmPass.ShowDialog()
            Select Case frmPass.DialogResult
                Case Windows.Forms.DialogResult.OK
                    If strPassUserName = frmPass.txtUserName.Text And String.Equals(strPassPassword, frmPass.txtPassword.Text) Then
                    Else
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical, "Password protection!")
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
        End If
        Dim frmServerOptions As frmServerOptions = New frmServerOptions()
        frmServerOptions.ShowDialog()
        Select Case frmServerOptions.DialogResult
            Case Windows.Forms.DialogResult.OK
                'Bluetooth reinitialization
                BTsettings.ReReadServerOptionsValues()
                BTConnections.Receive.Max = BTsettings.ConnsReceiveMax
                BTConnections.Send.Max = BTsettings.ConnsSendMax
                lblRMconns.Text = BTConnections.Receive.Max
                lblSMconns.Text = BTConnections.Send.Max
                'Server menu settings
                lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
                ' TimeSpan.Seconds is only the seconds part, 0 to 59, so a query length of 1 min
                ' 10 s shows 10.
                lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
                pbDiscoverPause.Maximum = BTsettings.DiscoverDevicesTimer / 1000
                pbRememberPause.Maximum = BTsettings.RememberDevicesTimer / 1000
                pbDiscoverL.Maximum = BTsettings.QueryLength.Seconds
                lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
                ' Timer.Interval must be positive, so a zero RememberDevicesTimer keeps the
                ' previous interval.
                If BTsettings.RememberDevicesTimer > 0 Then tRememberDevices.Interval = BTsettings.RememberDevicesTimer
                ' Indicators are updated only while mnuServerStart is disabled. Passing True makes
                ' BtCampaignCheck also start or stop tCampaign.
                If Not mnuServerStart.Enabled Then
                    If BTsettings.CampaignSending Then
                        BtCampaignCheck(True)
                    Else
                        lblActCampaign.ImageIndex = 0
                    End If
                    If BTsettings.LottaryTicketActive Then
                        lblActLottery.ImageIndex = 1
                    Else
                        lblActLottery.ImageIndex = 0
                    End If
                End If
                'Receiver menu settings
                If Not mnuBtRadioReceiveStart.Enabled Then
                    If BTsettings.OrderingFilesActive Then
                        lblActOrdering.ImageIndex = 1
                    Else
                        lblActOrdering.ImageIndex = 0
                    End If
                    ' The personal and RSS indicators light only when ordering files is active as
                    ' well.
                    If BTsettings.PersonalSending And BTsettings.OrderingFilesActive Then
                        lblActPersonal.ImageIndex = 1
                    Else
                        lblActPersonal.ImageIndex = 0
                    End If
                    If BTsettings.RSSfeedsSending And BTsettings.OrderingFilesActive Then
                        lblActRSS.ImageIndex = 1
                    Else
                        lblActRSS.ImageIndex = 0
                    End If
                    If BTsettings.ChatActive Then
                        lblActChat.ImageIndex = 1
                    Else
                        lblActChat.ImageIndex = 0
                    End If
                    If BTsettings.PPCActive Then
                        lblActPPC.ImageIndex = 1
                    Else
                        lblActPPC.ImageIndex = 0
                    End If
                End If
        End Select
    End Sub
    Private Sub mnuServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStart.Click
        ServerStart()
    End Sub
    Private Sub mnuServerStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStop.Click
        ServerStop()
    End Sub
#End Region

#Region "BT serverHelp"
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmAbout As New frmAbout()
        frmAbout.ShowDialog()
    End Sub
    ''' <summary>
    ''' The mail body carries the radio's local address. With br Nothing that access throws, and the
    ''' second attempt sends "Unknown" instead. If neither mail request can be started, a message
    ''' box gives contact details.
    ''' </summary>
    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Try
            System.Diagnostics.Process.Start("mailto:info@vendor.example?subject=" & Application.ProductName & " " & Application.ProductVersion & " - registration request&body=" & "User: " & br.LocalAddress.ToString)
        Catch
            Try
                System.Diagnostics.Process.Start("mailto:info@vendor.example?subject=" & Application.ProductName & " " & Application.ProductVersion & " - registration request&body=User: Unknown")
            Catch
                MsgBox("Error during registration process!" & vbCrLf & "Please contact us at: info@vendor.example for registration informations.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Registration")
            End Try
        End Try
    End Sub
    Private Sub mnuShowHints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHints.Click
        ' The new checked state drives the tooltips and is stored in BTsettings.ShowHelpHints.
        mnuShowHints.Checked = Not mnuShowHints.Checked
        ToolTip1.Active = mnuShowHints.Checked
        BTsettings.ShowHelpHints = mnuShowHints.Checked
    End Sub
    ''' <summary>
    ''' The viewers and explorers open modeless with Show, so several can stay open beside the main
    ''' form.
    ''' </summary>
    Private Sub mnuLogViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogViewer.Click
        Dim frmLogViewer As New frmLogViewer()
        frmLogViewer.Show()
    End Sub
    Private Sub mnuLogViewerExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogViewerExt.Click
        Dim frmLogViewerExt As New frmLogViewerExtended()
        frmLogViewerExt.Show()
    End Sub
    Private Sub mnuIOExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIOExplorer.Click
        Dim frmIOExplorer As New frmIOExplorer()
        frmIOExplorer.Show()
    End Sub
    Private Sub mnuRSSExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRSSExplorer.Click
        Dim frmRSSExplorer As New frmRSSExplorer()
        frmRSSExplorer.Show()
    End Sub
    Private Sub mnuPersonalCodesExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPersonalCodesExplorer.Click
        Dim frmPersonalCodes As New frmPersonalCodes()
        frmPersonalCodes.Show()
    End Sub
    ''' <summary>
    ''' After OK, and only while mnuServerStart is disabled, BtCampaignCheck(False) reloads the
    ''' campaigns but leaves tCampaign as it is.
    ''' </summary>
    Private Sub mnuCampaignManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCampaignManager.Click
        Dim frmCampaignManager As New frmCampaignManager()
        frmCampaignManager.ShowDialog()
        Select Case frmCampaignManager.DialogResult
            Case Windows.Forms.DialogResult.OK
                'Server menu settings
                If Not mnuServerStart.Enabled Then
                    If BTsettings.CampaignSending Then
                        BtCampaignCheck(False)
                    Else
                        lblActCampaign.ImageIndex = 0
                    End If
                End If
        End Select
    End Sub
    Private Sub mnuBTtimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBTtimer.Click
        Dim frmTimer As New frmTimer()
        frmTimer.ShowDialog()
        Select Case frmTimer.DialogResult
            Case Windows.Forms.DialogResult.OK
                ' The flag is read again below whatever the dialog returned, so the timer state
                ' follows the stored setting.
                ReadRegBtTimerEnabled()
        End Select
        ReadRegBtTimerEnabled()
        If boolTimerEnabled Then
            BtTimerCheck()
        Else
            tBtTimer.Stop()
            lblActTimer.ImageIndex = 0
        End If
    End Sub
    Private Sub mnuAdminControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdminControl.Click
        ' Opens only when both mnuServerStart and mnuBtRadioReceiveStart are enabled.
        If Not mnuServerStart.Enabled Or Not mnuBtRadioReceiveStart.Enabled Then
            MsgBox("Please stop server & receiver!", MsgBoxStyle.Critical, "Administrator control can not start")
            Exit Sub
        End If
        Dim frmAdminControl As New frmAdminControl()
        frmAdminControl.ShowDialog()
    End Sub
    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContents.Click
        ' Sends F1 to the form, so help opens the same way as pressing the key.
        SendKeys.Send("{F1}")
    End Sub
    Private Sub mnuBtDevicesList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtDevicesList.Click
        Dim frmDevicesList As New frmDevicesList()
        frmDevicesList.ShowDialog()
        ' The ignore list is reread after the dialog closes, whatever its result.
        ReadIgnoreDevList()
    End Sub
    Private Sub mnuIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIO.Click
        Dim frmIO As New frmDataImportExport()
        frmIO.ShowDialog()
    End Sub
    ''' <summary>
    ''' Searches running processes by name. ProcessName carries no ".exe", and "=" is
    ''' case-insensitive here. Only if no match is found is the executable under strAppPath
    ''' launched. The path is wrapped in quotes because it contains spaces. The -1 timeout has no
    ''' effect because Wait is False.
    ''' </summary>
    Private Sub mnuScheduler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuScheduler.Click
        Dim running As Boolean = False
        Dim myProc As Process
        Dim myProcessesBefore() As Process = System.Diagnostics.Process.GetProcesses
        Try
            For Each myProc In myProcessesBefore
                If myProc.ProcessName = "BlueMarket Scheduler" Then
                    running = True
                    Exit For
                End If
            Next
            If Not running Then
                Shell("""" & strAppPath & "\BlueMarket Scheduler.exe""", AppWinStyle.NormalFocus, False, -1)
            Else
                MsgBox("Scheduler already started!", MsgBoxStyle.Information, "Can NOT start scheduler")
            End If
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_mnuScheduler_Click", Err)
        End Try
    End Sub
#End Region

End Class
