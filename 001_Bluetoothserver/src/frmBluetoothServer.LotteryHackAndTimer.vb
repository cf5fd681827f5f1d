' Sends files to phones over OBEX and schedules timed sends from a database table. BtLotSending
' pushes the lottery prize file, optionally watermarked, to the winning address. BtHackSending
' pushes a warning file to the device named by its thread, then adds that device to the ignore
' list. tBtTimer_Tick takes the earliest row of tblBTTimer loaded by BtTimerCheck and starts a
' send thread named after the device ID, incrementing BTConnections.Send.Open; each sending
' method's Finally block decrements that counter and removes the thread name from
' alConnectedBTdevices. Labels and lists are updated through Invoke-based helpers because senders
' run on worker threads.
Option Compare Text

Imports System.Data.OleDb
Imports System.Threading
Imports System.IO
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region " BT variables"

    'BT timer

    'lottary

#End Region

#Region "Sending to bt device - lottary "
    ''' <summary>
    ''' Both the success and failure paths update counters, logs and the connection count. The
    ''' watermarked temporary copy is archived afterwards whether or not the send succeeded.
    ''' </summary>
    Private Sub BtLotSending()
        'Change bt device status
        StatusChanged(eBTStatus.Sending)

        Dim BTdeviceInfo As BluetoothDeviceInfo
        Dim strBTdeviceName As String

        ' Starts as the original file. It is replaced by the watermarked copy's path only when
        ' watermarking is on, so the request reads whichever file applies.
        Dim tmpFile As String = BTsettings.LottaryWinFile
        'If watermark get the file to send
        If BTsettings.LottaryWatermarked Then
            AddWatermark(BTsettings.LottaryWinFile, Date.Now, baLotaryWinAddress.ToString, "")
            tmpFile = strAppPath & "\tmp" & Path.GetFileName(BTsettings.LottaryWinFile)
        End If

        BTdeviceInfo = New BluetoothDeviceInfo(baLotaryWinAddress)

        ' The remote name always comes from the original file, so the phone sees the same name
        ' whether or not a "tmp" copy is sent.
        strBTdeviceName = Path.GetFileName(BTsettings.LottaryWinFile)

        Dim auth As BluetoothWin32Authentication = Nothing
        Try
            'Create an ObexWebRequest to the device.
            Dim targetUri As New Uri("obex://" & BTdeviceInfo.DeviceAddress.ToString & "/" & strBTdeviceName)
            Dim request As New ObexWebRequest(targetUri)
            ' ConnectionTimeout is in seconds and Timeout takes milliseconds, so a setting of 30
            ' gives 30000.
            request.Timeout = BTsettings.ConnectionTimeout * 1000
            request.ReadFile(tmpFile)

            ' The authentication handler is created before GetResponse opens the connection, so a
            ' PIN prompt during pairing is answered with BTsettings.PIN.
            If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(BTdeviceInfo.DeviceAddress, BTsettings.PIN)

            Dim response As ObexWebResponse = DirectCast(request.GetResponse(), ObexWebResponse)

            ' The ticket count only rises when the phone answers OK, either with or without the
            ' Final bit. The incremented number appears in the list entry just below.
            If response.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or response.StatusCode = ObexStatusCode.OK Then iTotalLottaryTickets += 1

            AddToList("Sending to... Name:" & BTdeviceInfo.DeviceName.ToString & " - Address:" & BTdeviceInfo.DeviceAddress.ToString & " - File:" & strBTdeviceName & "- Lottery no:" & iTotalLottaryTickets, response.StatusCode)
            AddToLog(eBTStatus.Sending, BTdeviceInfo.DeviceAddress.ToString, strBTdeviceName & " = " & response.StatusCode.ToString)
            AddBTLogRS(SendingFileType.Lottary, BTdeviceInfo.DeviceAddress.ToString, strBTdeviceName, request.ContentLength, response.StatusCode, "lottary")
            'increase file size for this day.
            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

            response.Close()
        Catch ex As Exception
            ' A failed send is still counted, with zero bytes and an error status, so daily totals
            ' include failures.
            StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)

            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)

            If Not bdi Is Nothing Then
                AddBTLogRS(SendingFileType.Lottary, BTdeviceInfo.DeviceAddress.ToString, strBTdeviceName, 0, ObexStatusCode.BadRequest, "lottary error sending")
            End If

            modErrorCatcher.ExLogger("frmBluetoothServer_BtLotSending", Err, ex)
        Finally
            'remove one from sending open connections
            BTConnections.Send.Open = BTConnections.Send.Open - 1
            ' The counter was incremented by whoever started this thread. Decrementing it here in
            ' Finally frees the sending slot even when the send throws.
            UpdateLblSOconns(BTConnections.Send.Open)
            alConnectedBTdevices.Remove(Thread.CurrentThread.Name)
            If auth IsNot Nothing Then
                auth.Dispose()
                ' This removes the device record left by PIN authentication. It happens only when
                ' a PIN handler was created.
                BluetoothSecurity.RemoveDevice(BTdeviceInfo.DeviceAddress)
            End If
        End Try

        If BTsettings.LottaryWatermarked Then
            ' The archived name is a 12-digit year-to-second stamp, an underscore, then the
            ' original file name. This keeps successive wins apart.
            File.Move(tmpFile, strAppPath & "\Lottery\" & DateTime.Now.ToString("yyMMddHHmmss") & "_" & Path.GetFileName(BTsettings.LottaryWinFile))
        End If
        StatusChanged(eBTStatus.Connected)
    End Sub

#End Region

#Region "Sending to bt device - hack "
    ''' <summary>
    ''' The target address is taken from the thread's name, so the thread must be named with a
    ''' parseable Bluetooth address before it starts. Failures are only logged, with no counters
    ''' changed.
    ''' </summary>
    Private Sub BtHackSending()
        'Change bt device status
        StatusChanged(eBTStatus.Sending)

        Dim BTdeviceInfo As New BluetoothDeviceInfo(BluetoothAddress.Parse(Thread.CurrentThread.Name))
        Dim strBTdeviceName As String
        ' The same string is used as the URI host, as the log key and as the entry removed from
        ' alConnectedBTdevices.
        Dim strBTdeviceNameOK As String = Thread.CurrentThread.Name

        strBTdeviceName = Path.GetFileName(BTsettings.HackFilePath)
        Dim auth As BluetoothWin32Authentication = Nothing
        Try
            'Create an ObexWebRequest to the device.
            Dim targetUri As New Uri("obex://" & strBTdeviceNameOK & "/" & strBTdeviceName)
            Dim request As New ObexWebRequest(targetUri)
            request.Timeout = BTsettings.ConnectionTimeout * 1000
            request.ReadFile(BTsettings.HackFilePath)

            If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(BTdeviceInfo.DeviceAddress, BTsettings.PIN)

            Dim response As ObexWebResponse = DirectCast(request.GetResponse(), ObexWebResponse)

            AddToList("Sending warning to intruder: " & strBTdeviceNameOK, response.StatusCode)
            AddToLog(eBTStatus.Sending, strBTdeviceNameOK, strBTdeviceName & " = " & response.StatusCode.ToString)
            AddBTLogRS(SendingFileType.Lottary, strBTdeviceNameOK, strBTdeviceName, request.ContentLength, response.StatusCode, "hack")
            'increase file size for this day.
            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

            response.Close()
        Catch ex As Exception
            modErrorCatcher.ExLogger("frmBluetoothServer_BtHackSending", Err, ex)
        Finally
            'remove one from sending open connections
            BTConnections.Send.Open = BTConnections.Send.Open - 1
            UpdateLblSOconns(BTConnections.Send.Open)

            alConnectedBTdevices.Remove(Thread.CurrentThread.Name)

            'add hacker to ignore list
            Try
                ' The device is added to both the visible ignore list and alIgnoreBTdevices even
                ' when the send failed. The empty Catch keeps a failure here from skipping the
                ' authentication cleanup below.
                AddIgnoreDeviceItem(BTdeviceInfo.DeviceAddress.ToString)
                alIgnoreBTdevices.Add(BTdeviceInfo)
            Catch ex As Exception
            End Try

            If auth IsNot Nothing Then
                auth.Dispose()
                BluetoothSecurity.RemoveDevice(BTdeviceInfo.DeviceAddress)
            End If
        End Try

        StatusChanged(eBTStatus.Connected)
    End Sub

    Delegate Sub IgnoreDeviceCallback(ByVal address As String)

    ''' <summary>
    ''' When called from a worker thread, this re-invokes itself on the UI thread with the same
    ''' address, then takes the Else branch there.
    ''' </summary>
    Private Sub AddIgnoreDeviceItem(ByVal address As String)
        If lstIgnoreDevices.InvokeRequired Then
            Me.Invoke(New IgnoreDeviceCallback(AddressOf AddIgnoreDeviceItem), New Object() {address})
        Else
            lstIgnoreDevices.Items.Add(address)
        End If
    End Sub

#End Region

#Region "Update phone counters "

    Delegate Sub PhoneModelsCallback(ByVal type As String)

    ''' <summary>
    ''' This marshals to the UI thread the same way and adds one to the matching brand label.
    ''' </summary>
    Private Sub UpdatePhoneModels(ByVal type As String)
        'increase phone models counter

        If Me.lblNokia.InvokeRequired Then
            Dim d As New PhoneModelsCallback(AddressOf UpdatePhoneModels)
            Me.Invoke(d, New Object() {type})
        Else
            ' The prefix test is case-sensitive and checked in order. "Sony Ericsson K800i" goes
            ' to lblSony, and anything unmatched, such as "SonyEricsson", goes to lblOthers.
            If type.StartsWith("Nokia") Then
                ' The label text is converted to a number, incremented and written back, so each
                ' label must hold a numeric string.
                lblNokia.Text += 1
            ElseIf type.StartsWith("Samsung") Then
                lblSamsung.Text += 1
            ElseIf type.StartsWith("Sony Ericsson") Then
                lblSony.Text += 1
            Else
                lblOthers.Text += 1
            End If
        End If
    End Sub

#End Region

#Region "Sending timer "

    ''' <summary>
    ''' This reloads all timer rows, earliest first, so row 0 is always the next one due. The timer
    ''' runs only while rows exist; if the load fails and no table exists, the second Try logs it.
    ''' </summary>
    Private Sub BtTimerCheck()
        Try
            sqlConnT.Open()

            Dim scZ As New OleDb.OleDbCommand("SELECT SendingPeriod,DateTime,SendTo,DeviceID,SendingFileType,FileToSend,ID FROM tblBTTimer ORDER BY DateTime", sqlConnT)
            scZ.CommandType = CommandType.Text
            aBTtimer.SelectCommand = scZ
            ' The dataset is cleared before Fill so deleted or rescheduled rows don't linger
            ' beside fresh ones.
            dsBTtimer.Clear()
            aBTtimer.Fill(dsBTtimer)

        Catch
            modErrorCatcher.ErrorLogger(Me.Name & "_BtTimerCheck", Err)
        Finally
            sqlConnT.Close()
        End Try

        Try
            If dsBTtimer.Tables(0).Rows.Count > 0 Then
                tBtTimer.Start()
                lblActTimer.ImageIndex = 1
            Else
                tBtTimer.Stop()
                lblActTimer.ImageIndex = 0
            End If
        Catch ex As Exception
            modErrorCatcher.ErrorLogger(Me.Name & "_BtTimerCheck2", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Type 0 deletes the row. Type 1 moves it to now plus iUpdateAddMin minutes, so with the
    ''' default a call at 14:05 gives 14:15. Type 2 moves it to the same time tomorrow. Any other
    ''' value only opens and closes the connection.
    ''' </summary>
    Private Sub BtTimerUpdateItem(ByVal lngID As Long, ByVal iUpdateType As Short, Optional ByVal iUpdateAddMin As Integer = 10)
        Try
            sqlConnT.Open()

            Select Case iUpdateType
                Case 0
                    'delete
                    Try
                        Dim sqlRe As New OleDbCommand("DELETE FROM tblBTTimer WHERE (ID = ?)", sqlConnT)
                        ' OLE DB parameters are positional, so each Add must follow the order of
                        ' the "?" marks in the command text.
                        sqlRe.Parameters.Add("@ID", OleDbType.Integer).Value = lngID
                        sqlRe.ExecuteNonQuery()
                    Catch ex As Exception
                        modErrorCatcher.ExLogger("frmBluetoothServer_BtTimerRemoveItem_Delete", Err, ex)
                    End Try

                Case 1
                    'update
                    Try
                        ' DateTime is bracketed because it is also a type name in the SQL dialect.
                        Dim sqlRe As New OleDbCommand("UPDATE tblBTTimer SET [DateTime] = ? WHERE (ID = ?)", sqlConnT)
                        sqlRe.Parameters.Add("@DateTime", OleDbType.Date).Value = DateTime.Now.AddMinutes(iUpdateAddMin)
                        sqlRe.Parameters.Add("@ID", OleDbType.Integer).Value = lngID
                        sqlRe.ExecuteNonQuery()
                    Catch ex As Exception
                        modErrorCatcher.ExLogger("frmBluetoothServer_BtTimerRemoveItem_Update", Err, ex)
                    End Try

                Case 2
                    'update daily to tomorrow
                    Try
                        Dim sqlRe As New OleDbCommand("UPDATE tblBTTimer SET [DateTime] = ? WHERE (ID = ?)", sqlConnT)
                        sqlRe.Parameters.Add("@DateTime", OleDbType.Date).Value = DateTime.Now.AddDays(1)
                        sqlRe.Parameters.Add("@ID", OleDbType.Integer).Value = lngID
                        sqlRe.ExecuteNonQuery()
                    Catch ex As Exception
                        modErrorCatcher.ExLogger("frmBluetoothServer_BtTimerRemoveItem_Update2", Err, ex)
                    End Try

            End Select
        Catch ex As Exception
            modErrorCatcher.ExLogger("frmBluetoothServer_BtTimerRemoveItem", Err, ex)
        Finally
            sqlConnT.Close()
        End Try
    End Sub

    Private Sub tBtTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tBtTimer.Tick
        Try
            ' Column 1 is DateTime. Because rows are ordered by it, checking only row 0 is enough
            ' to know whether anything is due.
            If CDate(dsBTtimer.Tables(0).Rows(0).Item(1)).ToOADate <= DateTime.Now.ToOADate Then
                ' The timer is stopped so no further ticks fire while this entry is dispatched. It
                ' restarts through the busy branch or BtTimerCheck.
                tBtTimer.Stop()

                Try
                    ' Waits, tick by tick, until a sending slot is free and no discovery is running.
                    ' lblTdiscover counts the ticks waited.
                    If BTConnections.Send.Open >= BTConnections.Send.Max Or BTConnections.Discover.Open > 0 Then
                        '=============================
                        'WAIT unit end sending or searching
                        '=============================
                        UpdateLblTdiscover(CInt(lblTdiscover.Text) + 1)
                        tBtTimer.Start()
                        Exit Sub
                    End If

                    ' Columns are read by their position in the SELECT list: 6 is ID, 0
                    ' SendingPeriod, 2 SendTo, 4 SendingFileType, 3 DeviceID and 5 FileToSend.
                    lngTimerID = CLng(dsBTtimer.Tables(0).Rows(0).Item(6))
                    iTimerSendPeriod = CShort(dsBTtimer.Tables(0).Rows(0).Item(0))
                    iTimerSendTo = CShort(dsBTtimer.Tables(0).Rows(0).Item(2))
                    iTimerSendingFileType = CShort(dsBTtimer.Tables(0).Rows(0).Item(4))
                    strTimerDevID = CStr(dsBTtimer.Tables(0).Rows(0).Item(3))
                    strTimerFileToSend = CStr(dsBTtimer.Tables(0).Rows(0).Item(5))

                    thrSendTimer = New Thread(New ThreadStart(AddressOf BtSendTimer))
                    ' The device ID becomes the thread name, the same key the sending methods read
                    ' and later remove from alConnectedBTdevices.
                    thrSendTimer.Name = strTimerDevID
                    thrSendTimer.Start()

                    ' The slot is counted on this thread right after starting the sender, matching
                    ' the decrement in the senders' Finally blocks.
                    BTConnections.Send.Open += 1
                    UpdateLblSOconns(BTConnections.Send.Open)
                    alConnectedBTdevices.Add(strTimerDevID)

                Catch ex As Exception
                    modErrorCatcher.ExLogger("frmBluetoothServer_tBtTimer_Tick", Err, ex)
                End Try

                ' Reloads the table and restarts the timer while entries remain. The send thread
                ' reloads it again once it has updated its entry.
                BtTimerCheck()
            End If
        Catch ex As Exception
            modErrorCatcher.ExLogger("frmBluetoothServer_tBtTimer_Tick2", Err, ex)
        End Try
    End Sub

#End Region

#Region "Obex sending - not string "
    ''' <summary>
    ''' This is a Shared helper with no error handling, so connection or send failures reach the
    ''' caller. No timeout is set, so the request keeps its default.
    ''' </summary>
    Public Shared Sub ObexPushAddressString(ByVal addressAsString As String, ByVal filenamewithextension As String, ByVal filetext As String)
        Dim targetUri As Uri = New Uri("obex-push://" & addressAsString & "/" & filenamewithextension)
        Dim request As ObexWebRequest2 = New ObexWebRequest2(targetUri)

        Using reqstream As Stream = request.GetRequestStream()
            Using writer As StreamWriter = New StreamWriter(reqstream)
                ' WriteLine appends a line terminator after the text. Disposing the writer and
                ' stream closes the request body before GetResponse sends it.
                writer.WriteLine(filetext)
            End Using
        End Using
        Dim response As ObexWebResponse = DirectCast(request.GetResponse(), ObexWebResponse)
        response.Close()
    End Sub
#End Region

End Class
