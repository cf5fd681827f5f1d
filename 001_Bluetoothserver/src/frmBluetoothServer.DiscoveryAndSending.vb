' Runs the discovery side of the Bluetooth server. A background loop inquires for nearby devices
' and binds them to cbDevices. It then sorts them into active, not-active, ignored and forbidden
' lists and starts one sending thread per new device address while the shared Send.Open counter
' stays below Send.Max. The discovery thread, the clear-link handlers and the sending threads all
' share these lists, and alConnectedBTdevices holds the address strings that keep a device from
' getting a second thread. Worker threads reach the form only through the Update and Clear
' helpers, which marshal onto the UI thread, and BTsending pushes a single file over OBEX while
' keeping the same send counter.
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net.Bluetooth.BluetoothWin32Authentication
Imports System.Threading
Imports System.Text.Encoding
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region

    ''' <summary>
    ''' Acts only while ol reports listening, with a 5-second pause between stopping and
    ''' reactivating; On Error Resume Next makes a failing step move on to the next one instead of
    ''' raising.
    ''' </summary>
    Private Sub RestartListener()
        On Error Resume Next
        If ol.IsListening Then
            BtListenerStop()
            Thread.Sleep(5000)
            BtListenerActive()
        End If
    End Sub
    ''' <summary>
    ''' Aborts the discovery thread and whatever thread object thrSending currently holds, then
    ''' starts a fresh BtDeviceDiscover thread. Discovery overwrites thrSending with each new
    ''' welcome thread, so only the most recently started one is the abort target. On Error Resume
    ''' Next carries on if either variable is Nothing.
    ''' </summary>
    Private Sub RestartServer()
        On Error Resume Next
        AddToList("Restarting server...", ObexStatusCode.NoContent)
        thrDiscovering.Abort()
        thrSending.Abort()
        thrDiscovering = New Thread(AddressOf BtDeviceDiscover)
        thrDiscovering.Name = "Discovering"
        thrDiscovering.Start()
        AddToList("Server Restarted!", ObexStatusCode.NoContent)
    End Sub

    ''' <summary>
    ''' Each Update and Clear helper below follows one pattern: off the UI thread it wraps itself in
    ''' a delegate of matching signature and re-enters through Invoke, which blocks the worker until
    ''' the UI thread has applied the change.
    ''' </summary>
    Private Delegate Sub ROconnsCallback(ByVal [text] As String)
    Private Sub UpdateLblROconns(ByVal [text] As String)
        If Me.lblROconns.InvokeRequired Then
            Dim d As New ROconnsCallback(AddressOf UpdateLblROconns)
            Me.lblROconns.Invoke(d, New Object() {[text]})
        Else
            Me.lblROconns.Text = [text]
        End If
    End Sub

    ''' <summary>
    ''' Runs on the Discovering thread while tDiscoverDevices is enabled. Each pass discovers
    ''' devices, may start the hack-prevention and lottery sends, rebuilds the device lists and
    ''' starts welcome threads, then sleeps DiscoverDevicesTimer milliseconds. Disabling the timer
    ''' ends the loop only after the current pass and its sleep.
    ''' </summary>
    Private Sub BtDeviceDiscover()
        While tDiscoverDevices.Enabled
            ' With DiscoverDelay set, a new inquiry waits until every open send has finished
            ' (Send.Open back to 0), and lblTdiscover counts the seconds waited.
            If BTsettings.DiscoverDelay Then
                While BTConnections.Send.Open <> 0
                    Thread.Sleep(1000)
                    UpdateLblTdiscover(CInt(lblTdiscover.Text) + 1)
                End While
            End If
            StatusChanged(eBTStatus.Searching)
            AddToList("Discovering Devices...", ObexStatusCode.NoContent)
            Try
                ' Raised here and lowered in the outer Finally, so the label shows an inquiry in
                ' progress and still drops back if discovery throws.
                BTConnections.Discover.Open += 1
                UpdateLblDOconns(BTConnections.Discover.Open)

                ' Set before the inquiry so this pass uses the current QueryLength setting.
                bc.InquiryLength = BTsettings.QueryLength
                ClearDevicesInfoBoxes()
                If BTsettings.DiscoverMaxDevices = False Then
                    bdi = bc.DiscoverDevices()
                Else
                    bdi = bc.DiscoverDevices(BTsettings.DiscoverDevicesNo)
                End If

                ' Binding bdi as the data source makes cbDevices.Items follow bdi order, which the
                ' lottery index arithmetic and the later loops over cbDevices rely on.
                UpdateCbDevices(bdi)
                iDevicesDiscoveredTotal += bdi.Length
                UpdateLblNoDiscoveredDev(bdi.Length)
                UpdateLblNoTotalDiscoveredDev(iDevicesDiscoveredTotal)
                ' Looks up the combo entry whose display name exactly equals br.Name.
                ' FindStringExact returns -1 when nothing matches, so the tmpdev >= 0 test skips
                ' sending, as does an address already in the ignore list. The new thread's address
                ' also goes into alConnectedBTdevices, so the welcome loop below skips it.
                If BTsettings.HackPrevention Then
                    Dim tmpdev As Short = cbDevices.FindStringExact(br.Name)
                    If tmpdev >= 0 AndAlso Not alIgnoreBTdevices.Contains(DirectCast(cbDevices.Items(tmpdev), BluetoothDeviceInfo).DeviceAddress.ToString) Then
                        thrSendHack = New System.Threading.Thread(AddressOf BtHackSending)
                        thrSendHack.Name = DirectCast(cbDevices.Items(tmpdev), BluetoothDeviceInfo).DeviceAddress.ToString
                        thrSendHack.Start()
                        BTConnections.Send.Open += 1
                        UpdateLblSOconns(BTConnections.Send.Open)
                        alConnectedBTdevices.Add(thrSendHack.Name)
                    End If
                End If
                ' The ticket count is either the running total of discovered devices or the number
                ' shown in lblFilesSentNo, converted implicitly from its text.
                If BTsettings.LottaryTicketActive Then
                    Dim lLotaryTickets As Integer
                    Select Case BTsettings.LotteryType
                        Case clsBT.eLotteryType.on_NumberDiscovered
                            lLotaryTickets = iDevicesDiscoveredTotal
                        Case clsBT.eLotteryType.on_NumberSend
                            lLotaryTickets = lblFilesSentNo.Text
                    End Select
                    ' A draw happens only once the count has reached the next ticket number and
                    ' the win cap is not hit; a LottaryTicketsMax of 0 removes the cap.
                    If iNextLottaryTicket <= lLotaryTickets AndAlso (iTotalLottaryTickets < BTsettings.LottaryTicketsMax Or BTsettings.LottaryTicketsMax = 0) Then
                        Try
                            ' Maps the ticket number to a position in this pass's results.
                            ' Example: 10 devices found, total now 25, next ticket 20 gives 10 -
                            ' (25 - 20) - 1 = 4, and index 4 is the 20th device counted, since
                            ' this pass covers counts 16 to 25. A ticket of 12, from an earlier
                            ' pass, gives -4, and the else branch moves the ticket up to 25.
                            Dim iDeviceInfoNo As Integer = bdi.Length - (lLotaryTickets - iNextLottaryTicket) - 1
                            If iDeviceInfoNo >= 0 Then
                                'we found a number that is smaller then what we discovered. Lets find it's device
                                If alIgnoreBTdevices.Contains(DirectCast(cbDevices.Items(iDeviceInfoNo), BluetoothDeviceInfo).DeviceAddress.ToString) Then
                                    'device in ignore list
                                Else
                                    ' The winning address is passed to Remove on the active list
                                    ' and recorded in alConnectedBTdevices, which the welcome loop
                                    ' checks, so this device does not also get a welcome thread.
                                    baLotaryWinAddress = DirectCast(cbDevices.Items(iDeviceInfoNo), BluetoothDeviceInfo).DeviceAddress
                                    alActiveBTdevices.Remove(baLotaryWinAddress)
                                    ' Unlike the welcome loop, the lottery send blocks the
                                    ' discovery thread here, ticking lblTdiscover each second,
                                    ' until Send.Open falls below Send.Max.
                                    While BTConnections.Send.Open >= BTConnections.Send.Max
                                        Thread.Sleep(1000)
                                        UpdateLblTdiscover(CInt(lblTdiscover.Text) + 1)
                                    End While
                                    thrSendLottary = New Thread(AddressOf BtLotSending)
                                    thrSendLottary.Name = baLotaryWinAddress.ToString
                                    thrSendLottary.Start()
                                    BTConnections.Send.Open += 1
                                    UpdateLblSOconns(BTConnections.Send.Open)
                                    alConnectedBTdevices.Add(baLotaryWinAddress.ToString)
                                End If
                            Else
                                'next time lottary win, will be sometimes in future
                                iNextLottaryTicket = lLotaryTickets
                            End If
                        Catch ex As Exception
                            ExLogger("frmBluetoothServer_BtDeviceDiscover_Lottery", Err, ex)
                        Finally
                            ' Runs on every path, so the next ticket is one step on from the winning
                            ' one or, after the else branch, from the devices counted so far.
                            iNextLottaryTicket += BTsettings.LottaryNoDevDisc
                        End Try
                    End If
                End If
                ' Adds this pass's allowed devices to the active list before the log lines below
                ' report the active and not-active counts.
                RefreshDevicesArray()
                AddToList("Done, " & bdi.Length & " Devices found. Total: " & iDevicesDiscoveredTotal, 36)
                AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length & "  Total: " & iDevicesDiscoveredTotal)
                AddBTLogD(eBTStatus.Searching, bdi.Length, alActiveBTdevices.Count, alNotActiveBTdevices.Count, True, "server")
                StatusChanged(eBTStatus.Connected)

                'mark all devices as not active
                Try
                    ' Only client mode filters here. A device is moved only when it is currently
                    ' active, and the Contains check keeps the not-active list free of duplicates.
                    If BTsettings.WorkingType = clsBT.eWorkingType.Client Then
                        For i = 0 To cbDevices.Items.Count - 1
                            'check device if already in the server list
                            If BTdevInSentList(DirectCast(cbDevices.Items(i), BluetoothDeviceInfo).DeviceAddress) Then
                                If alActiveBTdevices.Contains(cbDevices.Items(i)) Then
                                    'move active device to not active list
                                    alActiveBTdevices.Remove(cbDevices.Items(i))
                                    If Not alNotActiveBTdevices.Contains(cbDevices.Items(i)) Then alNotActiveBTdevices.Add(cbDevices.Items(i))
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ExLogger("frmBluetoothServer_BtDeviceDiscover_Client", Err, ex)
                End Try

                ' The list boxes are rebuilt before forbidden devices are merged below, so for
                ' this pass those entries show only in the forbidden box.
                RefreshDevicesList()

                Try
                    ' Forbidden devices are put back into the active list on every pass, so the
                    ' welcome loop below includes them.
                    For i = 0 To alForbiddenBTdevices.Count - 1
                        If Not alActiveBTdevices.Contains(alForbiddenBTdevices(i)) Then alActiveBTdevices.Add(alForbiddenBTdevices(i))
                    Next
                Catch ex As Exception
                    ExLogger("frmBluetoothServer_BtDeviceDiscover_ForbiddenList", Err, ex)
                End Try

                ' Exit Try skips the welcome loop, but the Finally still lowers Discover.Open and
                ' the pass still ends with the timer sleep.
                If alActiveBTdevices.Count = 0 Then Exit Try
' When all send slots are taken, the loop sleeps a second and jumps back here. The For restarts
' from index 0 with a freshly read Count, and addresses already in alConnectedBTdevices are
' skipped, so work resumes at the first device not yet started.
LoopAround:
                For i = 0 To alActiveBTdevices.Count - 1
                    If BTConnections.Send.Open < BTConnections.Send.Max Then
                        Try
                            ' The thread name and the entry added to alConnectedBTdevices are the
                            ' same address string, so this loop never gives one address two
                            ' welcome threads.
                            Dim tmpActiveDevAddress As String = DirectCast(alActiveBTdevices(i), BluetoothDeviceInfo).DeviceAddress.ToString
                            If Not alConnectedBTdevices.Contains(tmpActiveDevAddress) Then
                                thrSending = New System.Threading.Thread(AddressOf BtRadioServerWelcomeSending)
                                thrSending.Name = tmpActiveDevAddress
                                thrSending.Start()
                                BTConnections.Send.Open += 1
                                UpdateLblSOconns(BTConnections.Send.Open)
                                alConnectedBTdevices.Add(tmpActiveDevAddress)
                            End If
                        Catch ex As Exception
                            ExLogger("frmBluetoothServer_BtDeviceDiscover_ThreadStart", Err, ex)
                        End Try
                    Else
                        Thread.Sleep(1000)
                        UpdateLblTdiscover(CInt(lblTdiscover.Text) + 1)
                        GoTo LoopAround
                    End If
                Next
            Catch ex As Exception
                ' An error anywhere in the pass is logged with zero counts and the status is set
                ' back to Connected, so the loop continues with the next pass after the sleep.
                AddToList("Error in devices discover!", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Searching, "Error in devices discover!", "")
                AddBTLogD(eBTStatus.Searching, 0, 0, 0, False, "server")
                StatusChanged(eBTStatus.Connected)
                ExLogger("frmBluetoothServer_BtDeviceDiscover", Err, ex)
            Finally
                BTConnections.Discover.Open -= 1
                UpdateLblDOconns(BTConnections.Discover.Open)
            End Try
            Thread.Sleep(BTsettings.DiscoverDevicesTimer)
        End While
    End Sub

    Private Delegate Sub ClearDevInfoCallback()
    ''' <summary>
    ''' Clears the selected-device detail fields; the empty argument array matches the parameterless
    ''' delegate.
    ''' </summary>
    Private Sub ClearDevicesInfoBoxes()
        If lblDevClass.InvokeRequired Then
            Dim d As New ClearDevInfoCallback(AddressOf ClearDevicesInfoBoxes)
            Me.Invoke(d, New Object() {})
        Else
            lblDevClass.Text = ""
            lblDevName.Text = ""
            txtDevAddress.Text = ""
            lblDevConnected.Text = ""
            lblDevAuthent.Text = ""
        End If
    End Sub
    Private Delegate Sub ClearRadioInfoCallback()
    ''' <summary>
    ''' Decides on marshaling from lblDevClass, then clears the local radio's detail labels.
    ''' </summary>
    Private Sub ClearRadioInfoBoxes()
        If lblDevClass.InvokeRequired Then
            Dim d As New ClearRadioInfoCallback(AddressOf ClearRadioInfoBoxes)
            Me.Invoke(d, New Object() {})
        Else
            Me.lblBTManufacturer.Text = ""
            Me.lblBTClassOfDevice.Text = ""
            Me.lblBTDeviceSupported.Text = ""
            Me.lblBTDeviceName.Text = ""
            Me.txtBTDeviceAddress.Text = ""
            Me.lblBTDeviceMode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Admits only phone, computer and uncategorized classes. A device is added to the active list,
    ''' and passed to AddBTDevice, only if it is in neither the active nor the not-active list and
    ''' its address string is not ignored, so repeated passes add no duplicates. Any error ends the
    ''' walk and is logged.
    ''' </summary>
    Private Sub RefreshDevicesArray()
        Try
            For c As Integer = 0 To cbDevices.Items.Count - 1
                Select Case DirectCast(cbDevices.Items(c), BluetoothDeviceInfo).ClassOfDevice.Device

                'find allowed devices and treat them
                    Case DeviceClass.CellPhone, DeviceClass.Computer, DeviceClass.CordlessPhone,
                        DeviceClass.DesktopComputer, DeviceClass.HandheldComputer, DeviceClass.LaptopComputer,
                        DeviceClass.PdaComputer, DeviceClass.Phone, DeviceClass.ServerComputer, DeviceClass.SmartPhone,
                        DeviceClass.Uncategorized

                        If Not alActiveBTdevices.Contains(cbDevices.Items(c)) And Not alNotActiveBTdevices.Contains(cbDevices.Items(c)) And Not alIgnoreBTdevices.Contains(DirectCast(cbDevices.Items(c), BluetoothDeviceInfo).DeviceAddress.ToString) Then
                            alActiveBTdevices.Add(cbDevices.Items(c))
                            AddBTDevice(cbDevices.Items(c))
                        End If
                End Select
            Next
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_RefreshDevicesArray", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Passes bUpdateStats through the delegate so the marshaled call keeps the caller's choice; On
    ''' Error Resume Next skips a failing item rather than abandoning the refresh.
    ''' </summary>
    Private Sub RefreshDevicesList(Optional ByVal bUpdateStats As Boolean = True)
        On Error Resume Next
        If lstActiveDevices.InvokeRequired Then
            Dim d As New RefreshDevLstCallback(AddressOf RefreshDevicesList)
            Me.Invoke(d, New Object() {bUpdateStats})
        Else
            lstActiveDevices.Items.Clear()
            lstNotActiveDevices.Items.Clear()
            lstForbiddenDevices.Items.Clear()
            Dim i As Integer = 0
            For i = 0 To alActiveBTdevices.Count - 1
                lstActiveDevices.Items.Add(DirectCast(alActiveBTdevices(i), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
            For i = 0 To alNotActiveBTdevices.Count - 1
                lstNotActiveDevices.Items.Add(DirectCast(alNotActiveBTdevices(i), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
            For i = 0 To alForbiddenBTdevices.Count - 1
                lstForbiddenDevices.Items.Add(DirectCast(alForbiddenBTdevices(i), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
            ' The active count includes forbidden devices and the total sums all four lists: 5
            ' active, 2 forbidden, 3 not active and 1 ignored show 7 active and 11 total.
            If bUpdateStats Then
                lblNoActiveDev.Text = alActiveBTdevices.Count + alForbiddenBTdevices.Count
                lblNoForbiddenDev.Text = alForbiddenBTdevices.Count
                lblNoNotActiveDev.Text = alNotActiveBTdevices.Count
                lblNoIgnoredDev.Text = alIgnoreBTdevices.Count
                lblNoTotalDev.Text = alActiveBTdevices.Count + alNotActiveBTdevices.Count + alForbiddenBTdevices.Count + alIgnoreBTdevices.Count
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only the view and the active list; alConnectedBTdevices is untouched, so rediscovered
    ''' devices are not started again by the welcome loop.
    ''' </summary>
    Private Sub LinklblClearActDev_Click(sender As Object, e As System.EventArgs) Handles LinklblClearActDev.Click
        lstActiveDevices.Items.Clear()
        alActiveBTdevices.Clear()
    End Sub

    Private Sub LinklblClearForbDev_Click(sender As Object, e As System.EventArgs) Handles LinklblClearForbDev.Click
        lstForbiddenDevices.Items.Clear()
        alForbiddenBTdevices.Clear()
    End Sub

    Private Sub LinklblClearNotActDev_Click(sender As Object, e As System.EventArgs) Handles LinklblClearNotActDev.Click
        lstNotActiveDevices.Items.Clear()
        alNotActiveBTdevices.Clear()
        ' The comparison groups as (WorkingType = Client) = True, so only client mode asks. Yes
        ' also clears the sent list, while No or Cancel keep it; in server mode it is always
        ' cleared.
        If BTsettings.WorkingType = clsBT.eWorkingType.Client = True Then
            Select Case MsgBox("Would you like to delete server not active list too?", _
            MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Delete server list")
                Case MsgBoxResult.Yes
                    ClearBTdevSentList()
                Case MsgBoxResult.No

            End Select
        Else
            ClearBTdevSentList()
        End If

    End Sub

    Private Sub LinklblClearIgnorDev_Click(sender As Object, e As System.EventArgs) Handles LinklblClearIgnorDev.Click
        lstIgnoreDevices.Items.Clear()
        alIgnoreBTdevices.Clear()
    End Sub

    Private Delegate Sub TdiscoverCallback(ByVal [text] As String)
    ''' <summary>
    ''' lblTdiscover's text doubles as the wait counter: callers read it with CInt, add one and
    ''' write it back through here.
    ''' </summary>
    Private Sub UpdateLblTdiscover(ByVal [text] As String)
        If lblTdiscover.InvokeRequired Then
            Dim d As New TdiscoverCallback(AddressOf UpdateLblTdiscover)
            Me.lblTdiscover.Invoke(d, New Object() {[text]})
        Else
            Me.lblTdiscover.Text = [text]
        End If
    End Sub

    Private Delegate Sub DOconnsCallback(ByVal [text] As String)
    Private Sub UpdateLblDOconns(ByVal [text] As String)
        If Me.lblDOconns.InvokeRequired Then
            Dim d As New DOconnsCallback(AddressOf UpdateLblDOconns)
            Me.lblDOconns.Invoke(d, New Object() {[text]})
        Else
            Me.lblDOconns.Text = [text]
        End If
    End Sub
    Private Delegate Sub SOconnsCallback(ByVal [text] As String)
    Private Sub UpdateLblSOconns(ByVal [text] As String)
        If Me.lblSOconns.InvokeRequired Then
            Dim d As New SOconnsCallback(AddressOf UpdateLblSOconns)
            Me.lblSOconns.Invoke(d, New Object() {[text]})
        Else
            Me.lblSOconns.Text = [text]
        End If
    End Sub

    Private Delegate Sub NoDiscoveredDevCallback(ByVal [text] As String)
    Private Sub UpdateLblNoDiscoveredDev(ByVal [text] As String)
        If Me.lblNoDiscoveredDev.InvokeRequired Then
            Dim d As New NoDiscoveredDevCallback(AddressOf UpdateLblNoDiscoveredDev)
            Me.lblNoDiscoveredDev.Invoke(d, New Object() {[text]})
        Else
            Me.lblNoDiscoveredDev.Text = [text]
        End If
    End Sub
    Private Delegate Sub NoTotalDiscoveredDevCallback(ByVal [text] As String)
    Private Sub UpdateLblNoTotalDiscoveredDev(ByVal [text] As String)
        If Me.lblNoTotalDiscoveredDev.InvokeRequired Then
            Dim d As New NoTotalDiscoveredDevCallback(AddressOf UpdateLblNoTotalDiscoveredDev)
            Me.lblNoTotalDiscoveredDev.Invoke(d, New Object() {[text]})
        Else
            Me.lblNoTotalDiscoveredDev.Text = [text]
        End If
    End Sub

    Private Delegate Sub cbDevicesCallback(ByVal [datasource] As Object)
    ''' <summary>
    ''' DeviceName is the display text that FindStringExact matches in the hack-prevention check,
    ''' and DeviceAddress is the value member; both are set before DataSource is assigned.
    ''' </summary>
    Private Sub UpdateCbDevices(ByVal [datasource] As Object)
        If Me.cbDevices.InvokeRequired Then
            Dim d As New cbDevicesCallback(AddressOf UpdateCbDevices)
            Me.cbDevices.Invoke(d, New Object() {[datasource]})
        Else
            Me.cbDevices.DisplayMember = "DeviceName"
            Me.cbDevices.ValueMember = "DeviceAddress"
            Me.cbDevices.DataSource = [datasource]
        End If
    End Sub

    ''' <summary>
    ''' Sends one file to one device and waits for the OBEX response. The outer Finally lowers
    ''' Send.Open on success and failure alike, matching the raise at the start.
    ''' </summary>
    Private Sub BTsending(ByVal dev_address As BluetoothAddress, ByVal file_path As String)
        StatusChanged(eBTStatus.Sending)
        Dim di As New BluetoothDeviceInfo(dev_address)
        Dim sFileName As String = Path.GetFileName(file_path)
        Dim AllowedDevice As BluetoothWin32Authentication = Nothing
        Try
            Try
                BTConnections.Send.Open += 1
                UpdateLblSOconns(BTConnections.Send.Open)

                Dim uri As New Uri("obex://" & di.DeviceAddress.ToString & "/" & Path.GetFileName(sFileName))
                Dim request As New ObexWebRequest(uri)
                ' ConnectionTimeout is in seconds and Timeout in milliseconds; a setting of 30
                ' gives 30000.
                request.Timeout = BTsettings.ConnectionTimeout * 1000
                request.ReadFile(file_path)
                ' The PIN handler is created before GetResponse, so it is in place if the
                ' connection asks for a PIN. After the send it is disposed and the pairing is
                ' dropped with RemoveDevice.
                If BTsettings.PINrequest Then
                    AllowedDevice = New BluetoothWin32Authentication(di.DeviceAddress, BTsettings.PIN)
                End If

                Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                AddToList("Sending to... Name:" & di.DeviceName.ToString & " - Address:" & di.DeviceAddress.ToString & " - File:" & sFileName, response.StatusCode)
                AddToLog(eBTStatus.Sending, di.DeviceAddress.ToString, sFileName & " = " & response.StatusCode.ToString)
                AddBTLogRS(eBTStatus.Sending, di.DeviceAddress.ToString, sFileName, request.ContentLength, response.StatusCode, "client")
                StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                response.Close()
                If BTsettings.PINrequest Then
                    AllowedDevice.Dispose()
                    BluetoothSecurity.RemoveDevice(di.DeviceAddress)
                End If
            Catch ex As Exception
                StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)
                AddToList("Error sending.", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
                If bdi IsNot Nothing Then
                    AddBTLogRS(eBTStatus.Sending, di.DeviceAddress.ToString, sFileName, 0, ObexStatusCode.BadRequest, "client error sending")
                End If
                ' The error path disposes the PIN handler only if it was created, since the
                ' failure may come before that point.
                If AllowedDevice IsNot Nothing Then
                    AllowedDevice.Dispose()
                    BluetoothSecurity.RemoveDevice(di.DeviceAddress)
                End If
                ExLogger("frmBluetoothServer_BTsending", Err, ex)
            End Try
        Finally
            BTConnections.Send.Open -= 1
            UpdateLblSOconns(BTConnections.Send.Open)
        End Try
        ' Status returns to Connected after the Finally, whichever path the send took.
        StatusChanged(eBTStatus.Connected)
    End Sub

End Class
