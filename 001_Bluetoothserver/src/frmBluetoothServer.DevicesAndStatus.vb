' Runs the Bluetooth server form's device discovery, its status display, its logging and its
' manual sending, using the shared radio br and the discovered-device array bdi. Discovery fills
' bdi and binds it to cbDevices, and a change of selection then reads that device's details from
' bdi. Worker threads report back through AddToList, StatusChanged and StatusCounter, which
' re-invoke themselves on the UI thread when called from elsewhere. Timer ticks count down labels
' that double as numeric counters. Under Option Compare Text, every string comparison made with =
' ignores case.
Option Compare Text

Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.IO
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.Threading
Imports System.Threading.Thread
Imports System.Security.Cryptography
Imports System.Net.Sockets

Partial Public Class frmBluetoothServer

  ''' <summary>
  ''' Copies the first column of the ignore table into alIgnoreBTdevices and skips values already
  ''' present. It never removes entries, so rows deleted from the table stay in the array. Call it
  ''' before RefreshIgnoreList so the list shows current data.
  ''' </summary>
  Private Sub RefreshIgnoreArray()
    Try
      For i As Integer = 0 To dsIgnoreDevs.Tables(0).Rows.Count - 1
        Dim x As Object = dsIgnoreDevs.Tables(0).Rows(i).Item(0)
        If Not alIgnoreBTdevices.Contains(x) Then
          alIgnoreBTdevices.Add(x)
        End If
      Next
    Catch
      modErrorCatcher.ErrorLogger("frmBluetoothServer_RefreshDevicesArray", Err)
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds the list box from alIgnoreBTdevices. It clears the list first, so calling it
  ''' repeatedly never duplicates items.
  ''' </summary>
  Private Sub RefreshIgnoreList()
    lstIgnoreDevices.Items.Clear()
    Try
      For i As Integer = 0 To alIgnoreBTdevices.Count - 1
        lstIgnoreDevices.Items.Add(CObj(alIgnoreBTdevices(i)))
      Next i
    Catch
      modErrorCatcher.ErrorLogger("frmBluetoothServer_RefreshIgnoreList", Err)
    End Try
  End Sub

  Private Sub btnDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscover.Click
    ' Without a radio there is nothing to query, so the method returns before the status or cursor
    ' changes.
    If br Is Nothing Then
      AddToList("Device not connected!", ObexStatusCode.NoContent)
      Exit Sub
    End If
    StatusChanged(eBTStatus.Searching)
    Cursor.Current = Cursors.WaitCursor
    AddToList("Discovering Devices...", ObexStatusCode.NoContent)
    Try
      ' The open-discovery counter is shown while the inquiry runs, and the Finally block lowers
      ' it whether discovery succeeds or fails.
      BTConnections.Discover.Open += 1
      lblDOconns.Text = BTConnections.Discover.Open
      lblDOconns.Refresh()
      Dim bc As New BluetoothClient
      bc.InquiryLength = BTsettings.QueryLength
      ClearDevicesInfoBoxes()
      ' When DiscoverMaxDevices is off, the call is unbounded. When it is on, at most
      ' DiscoverDevicesNo devices are returned.
      If Not BTsettings.DiscoverMaxDevices Then
        bdi = bc.DiscoverDevices()
      Else
        bdi = bc.DiscoverDevices(BTsettings.DiscoverDevicesNo)
      End If
      ' DisplayMember and ValueMember are set before DataSource, so the combo box shows device
      ' names and holds addresses as values.
      cbDevices.DisplayMember = "DeviceName"
      cbDevices.ValueMember = "DeviceAddress"
      cbDevices.DataSource = bdi
      AddToList("Done, " & bdi.Length & " Devices found.", ObexStatusCode.NoContent)
      AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length)
      AddBTLogD(eBTStatus.Searching, bdi.Length, alActiveBTdevices.Count, alNotActiveBTdevices.Count, True, _
                "client discover button click")
      StatusChanged(eBTStatus.Connected)
    Catch x As Exception
      AddToList("Error in devices discover!", ObexStatusCode.NoContent)
      AddToLog(eBTStatus.Searching, "Error in devices discover!")
      ' A failed discovery may leave bdi as Nothing or holding an earlier result, so the count
      ' guards against Nothing.
      AddBTLogD(eBTStatus.Searching, If(bdi Is Nothing, 0, bdi.Length), alActiveBTdevices.Count, alNotActiveBTdevices.Count, False, _
                "client discover button click")
      StatusChanged(eBTStatus.Connected)
      modErrorCatcher.ErrorLogger("frmBluetoothServer_btnDiscover_Click", Err)
      Cursor.Current = Cursors.Default
    Finally
      BTConnections.Discover.Open -= 1
      lblDOconns.Text = BTConnections.Discover.Open
    End Try
    Cursor.Current = Cursors.Default
  End Sub

  Delegate Sub AddToListCallback(ByVal [text] As String, ByVal [status] As ObexStatusCode)
  ''' <summary>
  ''' Each message is inserted at index 0 so the newest entry is at the top. NoContent means no
  ''' status suffix is added. For example, Forbidden appends " - Forbidden".
  ''' </summary>
  Private Sub AddToList(ByVal message As String, ByVal status As ObexStatusCode)
    If lstLog.InvokeRequired Then
      Dim d As New AddToListCallback(AddressOf AddToList)
      lstLog.Invoke(d, New Object() {message, status})
    Else
      If status = ObexStatusCode.NoContent Then
        lstLog.Items.Insert(0, DateTime.Now.ToString & ": " + message)
      Else : lstLog.Items.Insert(0, DateTime.Now.ToString & ": " + message + " - " + status.ToString)
      End If
    End If
  End Sub

  'logs messages to the log file
  Private ReadOnly objLogLock As New Object
  Private Sub AddToLog(ByVal servicetype As eBTStatus, ByVal strText1 As String, Optional ByVal strText2 As String = "")
    ' A failed log write is skipped silently. If AppendText fails, sw stays Nothing and the
    ' remaining lines fail and are skipped too. Sending threads ending together write one at a
    ' time, as the file refuses a second writer.
    On Error Resume Next
    Dim sw As StreamWriter
    ' Because On Error Resume Next continues past any failure, Monitor.Exit is still reached and
    ' the lock is released.
    Monitor.Enter(objLogLock)
    sw = File.AppendText(strLogPath)
    ' The na status writes the line without a status name.
    If servicetype = eBTStatus.na Then
      sw.WriteLine(DateTime.Now + ": " + strText1 & ", " + strText2)
    Else : sw.WriteLine(DateTime.Now + ": " + servicetype.ToString + ", " + strText1 + ", " + strText2)
    End If
    sw.Flush()
    sw.Close()
    Monitor.Exit(objLogLock)
  End Sub

  Delegate Sub StatusChangedCallback(ByVal state As eBTStatus)
  Private Sub StatusChanged(ByVal state As eBTStatus)
    On Error Resume Next
    ' The field is set on the calling thread before marshalling, then set again by the invoked
    ' call, so it is current at once for the caller.
    BTRadioStatus = state
    If pboBt.InvokeRequired Then
      Dim d As New StatusChangedCallback(AddressOf StatusChanged)
      pboBt.Invoke(d, New Object() {state})
    Else
      Select Case state
        Case eBTStatus.Searching : sbpRadioStatus.Text = "Searching for devices..."
        Case eBTStatus.Receiving : sbpRadioStatus.Text = "...Receiving"
        Case eBTStatus.Sending : sbpRadioStatus.Text = "Sending..."
        Case eBTStatus.Connected : sbpRadioStatus.Text = "Connected"
        Case eBTStatus.NotConnected : sbpRadioStatus.Text = "Not Connected"
      End Select
      ' The enum's numeric value indexes ImageList1, so the image order must follow the eBTStatus
      ' values.
      pboBt.Image = ImageList1.Images(BTRadioStatus)
      Update()
    End If
  End Sub

  Private Sub cbDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDevices.SelectedIndexChanged
    BtDeviceReadInfo()
  End Sub

  Private Sub BtRadioModeChanged(ByVal mode As Bluetooth.Net.Bluetooth.RadioMode)
    If br Is Nothing Then Exit Sub
    ' The mode is read back from br after setting it, so the menu check marks follow the mode the
    ' radio reports. For any other mode the marks are left unchanged.
    br.Mode = mode
    Select Case br.Mode
      Case RadioMode.Discoverable
        mnuBtRadioModeDiscoverable.Checked = True
        mnuBtRadioModeConnectable.Checked = False
        mnuBtRadioModePowerOff.Checked = False
      Case RadioMode.Connectable
        mnuBtRadioModeDiscoverable.Checked = False
        mnuBtRadioModeConnectable.Checked = True
        mnuBtRadioModePowerOff.Checked = False
      Case RadioMode.PowerOff
        mnuBtRadioModeDiscoverable.Checked = False
        mnuBtRadioModeConnectable.Checked = False
        mnuBtRadioModePowerOff.Checked = True
    End Select
    BtRadioReadInfo()
  End Sub

  Private Sub BtRadioReadInfo()
    Try
      If br IsNot Nothing Then
        lblBTManufacturer.Text = br.Manufacturer.ToString
        lblBTClassOfDevice.Text = br.ClassOfDevice.Device.ToString
        lblBTDeviceSupported.Text = BluetoothRadio.IsSupported
        lblBTDeviceName.Text = br.Name
        txtBTDeviceAddress.Text = br.LocalAddress.ToString
        lblBTDeviceMode.Text = br.Mode.ToString
        ' ol may not exist yet. The receiving indicator is set only when it does: image 1 while
        ' listening, 0 otherwise.
        If Not ol Is Nothing Then
          If ol.IsListening Then
            lblActReceiving.ImageIndex = 1
          Else : lblActReceiving.ImageIndex = 0
          End If
        End If
      Else : AddToList("Your device uses an unsupported Bluetooth software stack", ObexStatusCode.NoContent)
      End If
    Catch ex As Exception
      modErrorCatcher.ExLogger("frmBluetoothServer_BtRadioReadInfo", Err, ex)
    End Try
  End Sub

  Private Sub BtDeviceReadInfo()
    If bdi Is Nothing Then Exit Sub
    Try
      ' Refresh updates the cached device data before the labels read it. A SelectedIndex of -1,
      ' or an index past bdi, throws and is reported as "Device not found."
      bdi(cbDevices.SelectedIndex).Refresh()
      lblDevClass.Text = bdi(cbDevices.SelectedIndex).ClassOfDevice.Device.ToString
      lblDevName.Text = bdi(cbDevices.SelectedIndex).DeviceName.ToString
      txtDevAddress.Text = bdi(cbDevices.SelectedIndex).DeviceAddress.ToString
      lblDevConnected.Text = bdi(cbDevices.SelectedIndex).Connected.ToString
      lblDevAuthent.Text = bdi(cbDevices.SelectedIndex).Authenticated.ToString
    Catch ex As Exception
      AddToList("Device not found.", ObexStatusCode.NoContent)
      modErrorCatcher.ErrorLogger("frmBluetoothServer_BtDeviceReadInfo", Err)
    End Try
  End Sub

  Private Sub tDiscoverDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tDiscoverDevices.Tick

  End Sub

  Private Sub tRememberDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tRememberDevices.Tick
    On Error Resume Next
    ' Resets the countdown label to seconds, so a RememberDevicesTimer of 60000 ms shows 60.
    ' tRememberPause then counts it down.
    lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
    ' Clears the list of devices marked not active on every tick. The list of devices already sent
    ' to is cleared only in server mode.
    alNotActiveBTdevices.Clear()
    If BTsettings.WorkingType = clsBT.eWorkingType.Server Then
      ClearBTdevSentList()
    End If
  End Sub

  Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
    If br Is Nothing Then
      AddToList("Device not connected!", ObexStatusCode.NoContent)
      Exit Sub
    End If
    If cbDevices.SelectedIndex < 0 Then MsgBox("Select device first!", MsgBoxStyle.Critical, "Error") : Exit Sub
    If chkForceSend.Checked Then
      ' A forced send is skipped when open sends have reached the maximum or no devices are
      ' listed. Or evaluates both sides, which is harmless here.
      If BTConnections.Send.Open >= BTConnections.Send.Max Or cbDevices.Items.Count = 0 Then Exit Sub
      Try
        Dim strAddress As String = CType(cbDevices.SelectedItem, BluetoothDeviceInfo).DeviceAddress.ToString
        ' A device already in alConnectedBTdevices gets no second thread. The target address is
        ' carried as the thread's Name, since the thread start passes no argument.
        If Not alConnectedBTdevices.Contains(strAddress) Then
          thrSending = New Thread(AddressOf BtRadioServerWelcomeSending) : thrSending.Name = strAddress : thrSending.Start()
          ' The open-send counter is raised only after the thread starts, so a failed start leaves
          ' it unchanged.
          BTConnections.Send.Open += 1
          UpdateLblSOconns(BTConnections.Send.Open)
        End If
      Catch ex As Exception
        modErrorCatcher.ExLogger("frmBluetoothServer_btnSend_Click", Err, ex)
      End Try
    Else
      Dim ofdSend As New OpenFileDialog
      With ofdSend
        .AddExtension = True
        .CheckFileExists = True
        .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
        ' Index 5 selects the "All files" filter.
        .FilterIndex = 5
        .InitialDirectory = Directory.GetCurrentDirectory
        .Multiselect = False
        .Title = "Select file to send"
      End With
      If ofdSend.ShowDialog = DialogResult.OK Then
        tRSprogress.Start()
        ' The chosen path is carried as the thread's Name, and the progress timer starts before
        ' the sending thread.
        thrSending = New Thread(AddressOf BtRadioSending) : thrSending.Name = ofdSend.FileName : thrSending.Start()
      End If
    End If
  End Sub

  Private Sub btnRadioRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadioRefresh.Click
    RadioInitialization()
  End Sub

  Private Sub frmBluetoothServer_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    Try
      ' Minimising removes the taskbar button, so the form comes back only through the tray icon's
      ' double-click.
      If Me.WindowState = FormWindowState.Minimized Then Me.ShowInTaskbar = False
    Catch
      modErrorCatcher.ErrorLogger("frmBluetoothServer_SizeChanged", Err)
    End Try
  End Sub

  Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
    ' A password is asked for only when protection is on and set to levelA.
    If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelA Then
      Dim frmUserName As New frmPassword()
      frmUserName.ShowDialog()
      Dim A As DialogResult = frmUserName.DialogResult
      If (A = DialogResult.OK) Then
        ' The user name uses = and so, under Option Compare Text, ignores case. The password uses
        ' String.Equals, which compares case-sensitively.
        If Not (strPassUserName = frmUserName.txtUserName.Text And String.Equals(strPassPassword, frmUserName.txtPassword.Text)) Then
          MsgBox("Invalid user name or password!", MsgBoxStyle.Critical, "Password protection!")
          Exit Sub
        End If
      Else
        ' Cancelling the dialog leaves the form hidden.
        Exit Sub
      End If
    End If
    Try
      Me.ShowInTaskbar = True
      Me.WindowState = FormWindowState.Normal
      Me.Activate()
    Catch ex As Exception
      modErrorCatcher.ErrorLogger("frmBluetoothServer_NotifyIcon1_DoubleClick", Err)
    End Try
  End Sub

  Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
    If e.Button = MouseButtons.Right Then
      If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelA Then
        ' The tray menu is withheld under the same condition that asks for a password on
        ' double-click.
        NotifyIcon1.ContextMenuStrip = Nothing
      Else : NotifyIcon1.ContextMenuStrip = ContextMenuStrip1
      End If
    End If
  End Sub

  Private Function CheckReged() As Boolean
    Dim strAddress As String
    Try
      strAddress = br.LocalAddress.ToString
    Catch
      ' If the radio is missing or unreadable, the registration lookup still runs with a fallback
      ' address.
      strAddress = ""
    End Try
    Try
      ' Any exception in the lookup, such as Reg or its list being Nothing, gives False.
      If Reg.BTaddress.Contains(strAddress) Then Return True
      Return False
    Catch
      Return False
    End Try
  End Function

  Private Sub tDiscoverPause_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tDiscoverPause.Tick
    Try
      ' While the discovery thread sleeps, the pause countdown runs and the inquiry label is held
      ' at its full length. Otherwise the pause is reset, for example 30000 ms gives 30, and the
      ' inquiry label counts down. Label text is the counter, converted implicitly for -= 1.
      If thrDiscovering.ThreadState = System.Threading.ThreadState.WaitSleepJoin Then
        lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
        pbDiscoverL.Maximum = BTsettings.QueryLength.Seconds
        If CInt(lblTdiscover.Text) > 0 Then lblTdiscover.Text -= 1
        pbDiscoverPause.Value = lblTdiscover.Text
      Else
        lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
        pbDiscoverPause.Maximum = BTsettings.DiscoverDevicesTimer / 1000
        If CInt(lblTdiscoverL.Text) > 0 Then lblTdiscoverL.Text -= 1
        pbDiscoverL.Value = lblTdiscoverL.Text
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub tRememberPause_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tRememberPause.Tick
    Try
      ' Counts down one step per tick and stops at 0. A value above the bar's Maximum throws and
      ' is logged.
      If CInt(lblTremember.Text) > 0 Then lblTremember.Text -= 1
      pbRememberPause.Value = lblTremember.Text
    Catch ex As Exception
      modErrorCatcher.ExLogger("frmBluetoothServer_tRememberPause_Tick", Err, ex)
    End Try
  End Sub

  Private Sub btnRadioReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadioReadInfo.Click
    BtRadioReadInfo()
  End Sub

  Private Sub btnDeviceReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeviceReadInfo.Click
    BtDeviceReadInfo()
  End Sub

  Delegate Sub StatusCounterCallback(ByVal BTstatus As eBTStatus, ByVal FileSize As Long, ByVal status As ObexStatusCode)
  Private Sub StatusCounter(ByVal BTstatus As eBTStatus, ByVal FileSize As Long, ByVal status As ObexStatusCode)
    If lblSuccess.InvokeRequired Then
      Dim d As New StatusCounterCallback(AddressOf StatusCounter)
      ' Invokes through the form because the check is on lblSuccess. Both belong to the same UI
      ' thread.
      Me.Invoke(d, New Object() {BTstatus, FileSize, status})
    Else
      Select Case BTstatus
        Case eBTStatus.Receiving
          Select Case status
            Case ObexStatusCode.OK
              ' Label texts act as counters: "5" += 1 converts the text to a number and stores
              ' "6". File sizes add the same way.
              lblFilesReceivedNo.Text += 1
              lblFilesNoTotal.Text += 1
              lblFilesReceivedSize.Text += FileSize
              lblFilesSizeTotal.Text += FileSize
            Case ObexStatusCode.InternalServerError
              lblFilesReceivedBadNo.Text += 1
              lblFilesNoTotalBad.Text += 1
          End Select
        Case eBTStatus.Sending
          Select Case status
            ' A success matches either plain OK or OK with the Final bit set.
            Case ObexStatusCode.OK Or ObexStatusCode.Final, ObexStatusCode.OK
              lblFilesSentNo.Text += 1
              lblFilesNoTotal.Text += 1
              lblFilesSentSize.Text += FileSize
              lblFilesSizeTotal.Text += FileSize
            Case ObexStatusCode.Gone
              lblFilesGoneNo.Text += 1
              lblFilesNoTotalBad.Text += 1
            ' Forbidden counts with or without the Final bit, but Unauthorized counts only with
            ' it.
            Case ObexStatusCode.Forbidden, ObexStatusCode.Unauthorized Or ObexStatusCode.Final, ObexStatusCode.Forbidden Or ObexStatusCode.Final
              lblFilesForbiddenNo.Text += 1
              lblFilesNoTotalBad.Text += 1
            Case ObexStatusCode.RequestTimeout
              lblFilesTimeOutNo.Text += 1
              lblFilesNoTotalBad.Text += 1
            Case ObexStatusCode.InternalServerError
              lblFilesErrorNo.Text += 1
              lblFilesNoTotalBad.Text += 1
          End Select
      End Select
      Try
        ' Successful files as a percentage of total devices. For example, 3 files and 4 devices
        ' give 3 / 4 * 100 = 75. With 0 devices the division gives infinity or NaN, so CInt throws
        ' and the catch shows 0.
        lblSuccess.Text = CInt((CInt(lblFilesNoTotal.Text) / CInt(lblNoTotalDev.Text)) * 100)
      Catch ex As Exception
        lblSuccess.Text = 0
      End Try
    End If
  End Sub

End Class
