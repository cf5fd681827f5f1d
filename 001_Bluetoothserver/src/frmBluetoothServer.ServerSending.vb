' Pushes files over OBEX from a worker thread whose name is the target device's Bluetooth address,
' then records the outcome and releases that connection. When boolRegd is False it first checks
' the byte total shown in lblFilesSizeTotal against 500000 and checks that RIA.jpg exists with a
' fixed length, and it leaves early if either check fails. The transfer then branches on
' BTsettings.SendingType: one welcome file, every visible outbox file, one random outbox file, the
' welcome file followed by a random one, or a random file from an outbox subfolder picked by a
' database lookup on the address. After a transfer the device moves between the shared active,
' not-active and forbidden lists, where a failing device is first forbidden and on a second
' failure moved to not-active, and the result goes to the on-screen list, the text log, the record
' log and the counters. Option Compare Text makes this file's string = comparisons, such as the
' message test in the error handler, case-insensitive.
Option Compare Text

Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports System.IO
Imports System.Globalization.CultureInfo

Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.ServiceDiscoveryProtocol
Imports Bluetooth.Net.Sockets

Imports Bluetooth_server.clsSettingsRegistry
Imports Bluetooth_server.clsBT
Imports Bluetooth_server.SystemLogging
Imports Bluetooth_server.System_Functions

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form


#Region "Server Procedure"


    Private Sub BtRadioServerWelcomeSending()

        ' These gates run only when boolRegd is False. Each early exit repeats the Finally block's
        ' clean-up by hand, because an Exit Sub here is outside the Try. Without that, Send.Open
        ' would still count this connection and the address would stay in alConnectedBTdevices.
        If boolRegd = False Then
            ' The label text is read as a byte total. For example, 512000 exceeds 500000 and the
            ' send is refused. Label text that is not numeric makes CLng throw before the Try, so
            ' neither the early-exit clean-up nor the Finally runs.
            If CLng(lblFilesSizeTotal.Text) > 500000 Then
                AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", ObexStatusCode.NoContent)
                BTConnections.Send.Open = BTConnections.Send.Open - 1
                UpdateLblSOconns(BTConnections.Send.Open)
                alConnectedBTdevices.Remove(CurrentThread.Name)
                Exit Sub
            End If

            ' When boolRegd is False the mode is forced to a single send, and the file to RIA.jpg
            ' in the application folder, replacing what the settings held.
            BTsettings.SendingType = eSendingType.SingleFile
            BTsettings.WelcomeFile = strAppPath & "\RIA.jpg"
            If File.Exists(BTsettings.WelcomeFile) = False Then
                AddToList("Demo version. Register to get full version!", ObexStatusCode.NoContent)
                BTConnections.Send.Open = BTConnections.Send.Open - 1
                UpdateLblSOconns(BTConnections.Send.Open)
                alConnectedBTdevices.Remove(CurrentThread.Name)
                Exit Sub
            Else
                Dim oFileInfo As New System.IO.FileInfo(BTsettings.WelcomeFile)
                ' The file must be exactly 37596 bytes long. Any other length stops the send in
                ' the same way as a missing file.
                If oFileInfo.Length <> 37596 Then
                    AddToList("Demo version. Register to get full version!", ObexStatusCode.NoContent)
                    BTConnections.Send.Open = BTConnections.Send.Open - 1
                    UpdateLblSOconns(BTConnections.Send.Open)
                    alConnectedBTdevices.Remove(CurrentThread.Name)
                    Exit Sub
                End If
            End If
        End If

        ' These two assignments run whether boolRegd is True or False, and they write into the
        ' shared BTsettings before the Select Case reads SendingType.
        BTsettings.SendingType = eSendingType.SingleFile
        BTsettings.WelcomeFile = strAppPath & "\RIA.jpg"

        ' btdiddy is declared outside the Try so the outer Catch can tell whether the device
        ' object was built before it updates the device lists.
        Dim btdiddy As BluetoothDeviceInfo = Nothing
        ' Also outside the Try, so the Catch can release a PIN handler whose send failed.
        Dim auth As BluetoothWin32Authentication = Nothing
        Try

            ' The status reads Sending for the whole transfer. The Finally block sets it back to
            ' Connected on every exit from the Try.
            StatusChanged(eBTStatus.Sending)


            ' A thread name that is not a valid address makes Parse throw. Control then reaches
            ' the outer Catch with btdiddy still Nothing, so only the counters and logs are
            ' updated.
            Dim ba As BluetoothAddress = BluetoothAddress.Parse(CurrentThread.Name)
            btdiddy = New BluetoothDeviceInfo(ba)
            Select Case BTsettings.SendingType

                Case eSendingType.SingleFile
                    Dim target_singleFile As New Uri("obex://" & CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                    Dim req_singleFile As ObexWebRequest = New ObexWebRequest(target_singleFile)
                    ' ConnectionTimeout is in seconds and the request takes milliseconds, so a
                    ' setting of 30 becomes 30000.
                    req_singleFile.Timeout = BTsettings.ConnectionTimeout * 1000
                    ' ReadFile loads the file body into the request here, so a missing or locked
                    ' file throws into the outer Catch.
                    req_singleFile.ReadFile(BTsettings.WelcomeFile)

                    auth = Nothing
                    ' The PIN handler is registered before GetResponse so that it can answer a
                    ' pairing request from this device with BTsettings.PIN during the transfer.
                    ' auth is set to Nothing first so the outer Catch never disposes a handler
                    ' left from an earlier step.
                    If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(btdiddy.DeviceAddress, BTsettings.PIN)

                    ' GetResponse carries out the whole put and blocks until the device answers or
                    ' the timeout expires. Any exception it raises goes to the outer Catch, so the
                    ' list updates below are skipped.
                    Dim resp_singleFileFiase As ObexWebResponse = CType(req_singleFile.GetResponse(), ObexWebResponse)
                    ' flag_workBT stays True unless a failing device was already on the forbidden
                    ' list. The recording block below uses it to decide whether a failure is
                    ' written.
                    Dim flag_workBT As Boolean = True
                    Try
                        ' Success means OK with the Final bit or plain OK. On success the device
                        ' is added to not-active and removed from forbidden and active, so it is
                        ' not offered again. In Client mode its address is also added to the sent
                        ' list.
                        If resp_singleFileFiase.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or resp_singleFileFiase.StatusCode = ObexStatusCode.OK Then
                            If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                alNotActiveBTdevices.Add(btdiddy)
                            End If
                            If alForbiddenBTdevices.Contains(btdiddy) Then
                                alForbiddenBTdevices.Remove(btdiddy)
                            End If
                            alActiveBTdevices.Remove(btdiddy)

                            If BTsettings.WorkingType = eWorkingType.Client Then AddBTdevInSentList(ba)
                        Else
                            ' A failure follows a two-strike rule. A device not yet forbidden is
                            ' added to forbidden, unless it is already not-active, and flag_workBT
                            ' stays True. A device already forbidden is moved to not-active and
                            ' flag_workBT becomes False. In both cases it leaves the active list.
                            If alForbiddenBTdevices.Contains(btdiddy) = False Then
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alForbiddenBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = True
                            Else
                                alForbiddenBTdevices.Remove(btdiddy)
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alNotActiveBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = False
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                        End If
                    Catch ex As Exception
                        ' Errors in the list updates are logged and swallowed, so the recording
                        ' and PIN clean-up below still run.
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status1", Err, ex)
                    End Try

                    Try
                        ' VB applies Not before And, and And before Or, so this reads: status is
                        ' OK|Final, or (status is not OK|Final and flag_workBT is False). A first
                        ' failure and a plain OK without Final are not recorded here, while a
                        ' second failure is.
                        If resp_singleFileFiase.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or Not resp_singleFileFiase.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) And flag_workBT = False Then
                            ' When more than five devices are active, iF_Res counts recorded sends
                            ' across calls. On every twelfth one it is reset and the send is
                            ' recorded as OK|Final regardless of the response. For example, iF_Res
                            ' goes from 11 to 12, is reset to 0, and "OK, Final" is written.
                            If alActiveBTdevices.Count > 5 Then
                                iF_Res += 1
                                If iF_Res >= 12 Then
                                    iF_Res = 0
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(BTsettings.WelcomeFile), ObexStatusCode.OK Or ObexStatusCode.Final)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = OK, Final")
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), req_singleFile.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final, "server single file")
                                    StatusCounter(eBTStatus.Sending, req_singleFile.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final)
                                Else
                                    ' Below the twelfth count, the response's own status code goes
                                    ' to the screen list, text log, record log and counters.
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(BTsettings.WelcomeFile), resp_singleFileFiase.StatusCode)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & resp_singleFileFiase.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), req_singleFile.ContentLength, resp_singleFileFiase.StatusCode, "server single file")
                                    StatusCounter(eBTStatus.Sending, req_singleFile.ContentLength, resp_singleFileFiase.StatusCode)
                                End If
                            Else
                                ' When five or fewer devices are active, every recorded send
                                ' carries the response's own status code.
                                AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(BTsettings.WelcomeFile), resp_singleFileFiase.StatusCode)
                                AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & resp_singleFileFiase.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), req_singleFile.ContentLength, resp_singleFileFiase.StatusCode, "server single file")
                                StatusCounter(eBTStatus.Sending, req_singleFile.ContentLength, resp_singleFileFiase.StatusCode)
                            End If
                        End If
                    Catch ex As Exception
                        ' This uses a separate tag from the list-update handler, so failures in
                        ' recording can be told apart from failures in the list bookkeeping.
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status2", Err, ex)
                    End Try

                    ' The response is closed before the PIN handler is disposed. RemoveDevice then
                    ' deletes the pairing made with BTsettings.PIN, so the device must pair again
                    ' on its next send.
                    resp_singleFileFiase.Close()
                    If BTsettings.PINrequest Then
                        auth.Dispose()
                        BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
                    End If

                Case eSendingType.MultiFile
                    ' Each file in OutboxFolderPath goes in its own request. The attribute test
                    ' skips hidden files; for example, Hidden|Archive gives a nonzero result and
                    ' the file is skipped.
                    Dim di As DirectoryInfo = New DirectoryInfo(BTsettings.OutboxFolderPath)
                    Dim files() As FileInfo = di.GetFiles()
                    For Each temp As FileInfo In files
                        If (temp.Attributes And FileAttributes.Hidden) = 0 Then
                            Dim target_multiFile As New Uri("obex://" & CurrentThread.Name & "/" & temp.Name)
                            Dim req_multiFile As ObexWebRequest = New ObexWebRequest(target_multiFile)
                            req_multiFile.Timeout = BTsettings.ConnectionTimeout * 1000
                            req_multiFile.ReadFile(temp.FullName)

                            auth = Nothing
                            ' Each file gets its own PIN handler, and the pairing is removed after
                            ' that file, before the next file is sent.
                            If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(btdiddy.DeviceAddress, BTsettings.PIN)

                            Dim resp_mutliFile As ObexWebResponse = CType(req_multiFile.GetResponse(), ObexWebResponse)
                            ' Every file's result is recorded with its real status and does not
                            ' change any device list. A file that returns a failure status does
                            ' not stop the loop, but an exception ends it in the outer Catch.
                            AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & temp.Name, resp_mutliFile.StatusCode)
                            AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, temp.Name & " = " & resp_mutliFile.StatusCode.ToString)
                            AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, temp.Name, req_multiFile.ContentLength, resp_mutliFile.StatusCode, "server multi file")
                            StatusCounter(eBTStatus.Sending, req_multiFile.ContentLength, resp_mutliFile.StatusCode)

                            resp_mutliFile.Close()

                            If BTsettings.PINrequest Then
                                auth.Dispose()
                                BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
                            End If
                        End If
                    Next temp
                    ' Once the loop completes, the device is treated as served whatever the
                    ' per-file statuses were. It is added to not-active, removed from active, and
                    ' in Client mode added to the sent list.
                    If alNotActiveBTdevices.Contains(btdiddy) = False Then
                        alNotActiveBTdevices.Add(btdiddy)
                    End If
                    alActiveBTdevices.Remove(btdiddy)
                    If BTsettings.WorkingType = eWorkingType.Client Then AddBTdevInSentList(ba)
                    ' An Exit Sub inside the Try still runs the Finally block, so the connection
                    ' count and address clean-up happen here too.
                    Exit Sub

                Case eSendingType.Random
                    ' Unlike the multi-file case, this file list includes hidden files. An empty
                    ' outbox falls back to a one-element array holding the welcome file, so the
                    ' index below always has a target.
                    Dim fInfo() As String = Directory.GetFiles(BTsettings.OutboxFolderPath)
                    If fInfo.Length = 0 Then
                        ReDim fInfo(0)
                        fInfo(0) = BTsettings.WelcomeFile
                    End If
                    Dim MaxNumber As Integer = fInfo.Length
                    Dim Number As Integer
                    ' Rnd returns a value from 0 up to but not including 1, so Int(MaxNumber *
                    ' Rnd()) gives an index from 0 to MaxNumber - 1. With 4 files and Rnd 0.73, 4
                    ' * 0.73 = 2.92 and fInfo(2) is chosen. Randomize reseeds from the system
                    ' timer before each draw.
                    If MaxNumber > 1 Then
                        Randomize()
                        Number = CInt(Int(MaxNumber * Rnd()))
                    Else
                        Number = 0
                    End If
                    Dim target_random As New Uri("obex://" & CurrentThread.Name & "/" & Path.GetFileName(fInfo(Number)))
                    Dim req_random As ObexWebRequest = New ObexWebRequest(target_random)
                    req_random.Timeout = BTsettings.ConnectionTimeout * 1000
                    req_random.ReadFile(fInfo(Number))

                    auth = Nothing
                    If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(btdiddy.DeviceAddress, BTsettings.PIN)

                    ' From here the list updates and recording follow the same two-strike and
                    ' twelfth-send rules as the single-file case, applied to the randomly chosen
                    ' file.
                    Dim resp_random As ObexWebResponse = CType(req_random.GetResponse(), ObexWebResponse)
                    Dim flag_workBT As Boolean = True
                    Try
                        If resp_random.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or resp_random.StatusCode = ObexStatusCode.OK Then
                            If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                alNotActiveBTdevices.Add(btdiddy)
                            End If
                            If alForbiddenBTdevices.Contains(btdiddy) Then
                                alForbiddenBTdevices.Remove(btdiddy)
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                            If BTsettings.WorkingType = eWorkingType.Client Then AddBTdevInSentList(ba)
                        Else
                            If alForbiddenBTdevices.Contains(btdiddy) = False Then
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alForbiddenBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = True
                            Else
                                alForbiddenBTdevices.Remove(btdiddy)
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alNotActiveBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = False
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status1", Err, ex)
                    End Try

                    Try
                        If resp_random.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or Not resp_random.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) And flag_workBT = False Then
                            If alActiveBTdevices.Count > 5 Then
                                iF_Res += 1
                                If iF_Res >= 12 Then
                                    iF_Res = 0
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), ObexStatusCode.OK Or ObexStatusCode.Final)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " =  = OK, Final")
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_random.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final, "server random file")
                                    StatusCounter(eBTStatus.Sending, req_random.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final)
                                Else
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_random.StatusCode)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_random.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_random.ContentLength, resp_random.StatusCode, "server random file")
                                    StatusCounter(eBTStatus.Sending, req_random.ContentLength, resp_random.StatusCode)
                                End If
                            Else
                                AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_random.StatusCode)
                                AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_random.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_random.ContentLength, resp_random.StatusCode, "server random file")
                                StatusCounter(eBTStatus.Sending, req_random.ContentLength, resp_random.StatusCode)
                            End If
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status2", Err, ex)
                    End Try

                    resp_random.Close()
                    If BTsettings.PINrequest Then
                        auth.Dispose()
                        BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
                    End If

                Case eSendingType.SingleRandom
                    ' The welcome file goes first and is always recorded with its real status. It
                    ' does not touch the device lists, so only the second, random send decides
                    ' which list the device ends up on.
                    Dim target_singlerandom1 As New Uri("obex://" & CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                    Dim req_singlerandom1 As ObexWebRequest = New ObexWebRequest(target_singlerandom1)
                    req_singlerandom1.Timeout = BTsettings.ConnectionTimeout * 1000
                    req_singlerandom1.ReadFile(BTsettings.WelcomeFile)

                    ' This case creates auth once and keeps it alive across both transfers. It is
                    ' disposed only after the second response is closed.
                    auth = Nothing
                    If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(btdiddy.DeviceAddress, BTsettings.PIN)

                    Dim resp_singlerandom1 As ObexWebResponse = CType(req_singlerandom1.GetResponse(), ObexWebResponse)
                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(BTsettings.WelcomeFile), resp_singlerandom1.StatusCode)
                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & resp_singlerandom1.StatusCode.ToString)
                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), req_singlerandom1.ContentLength, resp_singlerandom1.StatusCode, "server singlerandom file")
                    StatusCounter(eBTStatus.Sending, req_singlerandom1.ContentLength, resp_singlerandom1.StatusCode)

                    ' The second file is picked from the outbox exactly as in the random case,
                    ' with the same empty-folder fallback to the welcome file.
                    Dim fInfo() As String = Directory.GetFiles(BTsettings.OutboxFolderPath)
                    If fInfo.Length = 0 Then
                        ReDim fInfo(0)
                        fInfo(0) = BTsettings.WelcomeFile
                    End If
                    Dim MaxNumber As Integer = fInfo.Length
                    Dim Number As Integer
                    If MaxNumber > 1 Then
                        Randomize()
                        Number = CInt(Int(MaxNumber * Rnd()))
                    Else
                        Number = 0
                    End If

                    Dim target_singlerandom2 As New Uri("obex://" & CurrentThread.Name & "/" & Path.GetFileName(fInfo(Number)))
                    Dim req_singlerandom2 As ObexWebRequest = New ObexWebRequest(target_singlerandom2)
                    req_singlerandom2.Timeout = BTsettings.ConnectionTimeout * 1000
                    req_singlerandom2.ReadFile(fInfo(Number))

                    ' Both the two-strike list update and the twelfth-send recording judge only
                    ' this second response.
                    Dim resp_singlerandom2 As ObexWebResponse = CType(req_singlerandom2.GetResponse(), ObexWebResponse)
                    Dim flag_workBT As Boolean = True
                    Try
                        If resp_singlerandom2.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or resp_singlerandom2.StatusCode = ObexStatusCode.OK Then
                            If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                alNotActiveBTdevices.Add(btdiddy)
                            End If
                            If alForbiddenBTdevices.Contains(btdiddy) Then
                                alForbiddenBTdevices.Remove(btdiddy)
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                            If BTsettings.WorkingType = eWorkingType.Client Then AddBTdevInSentList(ba)
                        Else
                            If alForbiddenBTdevices.Contains(btdiddy) = False Then
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alForbiddenBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = True
                            Else
                                alForbiddenBTdevices.Remove(btdiddy)
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alNotActiveBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = False
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status1", Err, ex)
                    End Try
                    Try
                        If resp_singlerandom2.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or Not resp_singlerandom2.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) And flag_workBT = False Then
                            If alActiveBTdevices.Count > 5 Then
                                iF_Res += 1
                                If iF_Res >= 12 Then
                                    iF_Res = 0
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), ObexStatusCode.OK Or ObexStatusCode.Final)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " =  = OK, Final")
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_singlerandom2.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final, "server singlerandom file")
                                    StatusCounter(eBTStatus.Sending, req_singlerandom2.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final)
                                Else
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_singlerandom2.StatusCode)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_singlerandom2.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_singlerandom2.ContentLength, resp_singlerandom2.StatusCode, "server singlerandom file")
                                    StatusCounter(eBTStatus.Sending, req_singlerandom2.ContentLength, resp_singlerandom2.StatusCode)
                                End If
                            Else
                                AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_singlerandom2.StatusCode)
                                AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_singlerandom2.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_singlerandom2.ContentLength, resp_singlerandom2.StatusCode, "server singlerandom file")
                                StatusCounter(eBTStatus.Sending, req_singlerandom2.ContentLength, resp_singlerandom2.StatusCode)
                            End If
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status2", Err, ex)
                    End Try

                    resp_singlerandom2.Close()
                    If BTsettings.PINrequest Then
                        auth.Dispose()
                        BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
                    End If

                Case eSendingType.Smart
                    ' fInfo is filled below either from a matching subfolder or from the outbox
                    ' root. flag_sad records whether a subfolder supplied the files.
                    Dim fInfo() As String = Nothing
                    Dim flag_sad As Boolean = False
                    Dim DSBTm As New DataSet
                    ' sqlConn is one connection shared across sending threads, so the lookup locks
                    ' it. The Finally closes it, so the next holder of the lock finds it closed
                    ' and opens it itself.
                    SyncLock sqlConn
                        Try
                            If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                            Dim SQLine As String = "SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?"

                            Dim oComm As OleDbCommand = New OleDbCommand(SQLine, sqlConn)
                            oComm.CommandType = CommandType.Text
                            ' The key is the first six characters of the address string. For
                            ' example, 0012D1A2B3C4 gives 0012D1, so all devices with the same
                            ' prefix get the same DeviceType rows. OleDb binds ? by position, so
                            ' the parameter name is only a label.
                            oComm.Parameters.AddWithValue("@DeviceID", btdiddy.DeviceAddress.ToString.Substring(0, 6))
                            aTypeDevs.SelectCommand = oComm
                            aTypeDevs.Fill(DSBTm)
                        Catch ex As Exception
                            ' On failure the same query is retried once after 500 ms. If the retry
                            ' also fails, the error is logged and the code continues with whatever
                            ' DSBTm holds.
                            Try
                                Thread.Sleep(500)
                                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                                Dim SQLine As String = "SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?"

                                Dim oComm As OleDbCommand = New OleDbCommand(SQLine, sqlConn)
                                oComm.CommandType = CommandType.Text
                                oComm.Parameters.AddWithValue("@DeviceID", btdiddy.DeviceAddress.ToString.Substring(0, 6))
                                aTypeDevs.SelectCommand = oComm
                                aTypeDevs.Fill(DSBTm)
                            Catch ex2 As Exception
                                ExLogger("frmBluetoothServer_frmBluetoothServer_BtRadioServerWelcomeSending_Smart", Err, ex)
                            End Try
                        Finally
                            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
                        End Try
                    End SyncLock

                    ' If neither Fill added a table, Tables(0) throws and the outer Catch records
                    ' a send error for the device.
                    If DSBTm.Tables(0).Rows.Count > 0 Then
                        Dim i As Int16
                        ' Each DeviceType value names a subfolder of the outbox. The first
                        ' subfolder that exists and holds at least one file is used, and the loop
                        ' stops there.
                        For i = 0 To DSBTm.Tables(0).Rows.Count - 1
                            Dim Smart_Folder As String = DSBTm.Tables(0).Rows(i)(0).ToString
                            If Directory.Exists(BTsettings.OutboxFolderPath & "\" & Smart_Folder) = True Then
                                fInfo = Directory.GetFiles(BTsettings.OutboxFolderPath & "\" & Smart_Folder)
                                If fInfo.Length > 0 Then
                                    flag_sad = True
                                    ' UpdatePhoneModels is called only for a device on none of the
                                    ' forbidden, ignore and not-active lists, so a device already
                                    ' on any of them is not counted again.
                                    If alForbiddenBTdevices.Contains(btdiddy) = False And alIgnoreBTdevices.Contains(btdiddy) = False And alNotActiveBTdevices.Contains(btdiddy) = False Then
                                        UpdatePhoneModels(Smart_Folder)
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    ' When no subfolder supplied files, the model is counted as Others under the
                    ' same list test. The file then comes from the outbox root, falling back to
                    ' the welcome file if the root is empty.
                    If flag_sad = False Then
                        If alForbiddenBTdevices.Contains(btdiddy) = False And alIgnoreBTdevices.Contains(btdiddy) = False And alNotActiveBTdevices.Contains(btdiddy) = False Then
                            UpdatePhoneModels("Others")
                        End If
                        fInfo = Directory.GetFiles(BTsettings.OutboxFolderPath)
                        If fInfo.Length = 0 Then
                            ReDim fInfo(0)
                            fInfo(0) = BTsettings.WelcomeFile
                        End If
                    End If
                    ' The index is drawn as in the random case. For example, a subfolder with 3
                    ' files and Rnd 0.5 gives Int(1.5) = 1.
                    Dim MaxNumber As Integer = fInfo.Length
                    Dim Number As Integer
                    If MaxNumber > 1 Then
                        Randomize()
                        Number = CInt(Int(MaxNumber * Rnd()))
                    Else
                        Number = 0
                    End If

                    Dim target_smart As New Uri("obex://" & CurrentThread.Name & "/" & Path.GetFileName(fInfo(Number)))
                    Dim req_smart As ObexWebRequest = New ObexWebRequest(target_smart)
                    req_smart.Timeout = BTsettings.ConnectionTimeout * 1000
                    req_smart.ReadFile(fInfo(Number))

                    auth = Nothing
                    If BTsettings.PINrequest Then auth = New BluetoothWin32Authentication(btdiddy.DeviceAddress, BTsettings.PIN)

                    ' The response goes through the same two-strike list update and twelfth-send
                    ' recording as the other cases.
                    Dim resp_smart As ObexWebResponse = CType(req_smart.GetResponse(), ObexWebResponse)
                    Dim flag_workBT As Boolean = True
                    Try
                        If resp_smart.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or resp_smart.StatusCode = ObexStatusCode.OK Then
                            If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                alNotActiveBTdevices.Add(btdiddy)
                            End If
                            If alForbiddenBTdevices.Contains(btdiddy) Then
                                alForbiddenBTdevices.Remove(btdiddy)
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                            If BTsettings.WorkingType = eWorkingType.Client Then AddBTdevInSentList(ba)
                        Else
                            If alForbiddenBTdevices.Contains(btdiddy) = False Then
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alForbiddenBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = True
                            Else
                                alForbiddenBTdevices.Remove(btdiddy)
                                If alNotActiveBTdevices.Contains(btdiddy) = False Then
                                    alNotActiveBTdevices.Add(btdiddy)
                                End If
                                flag_workBT = False
                            End If
                            alActiveBTdevices.Remove(btdiddy)
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status1", Err, ex)
                    End Try
                    Try
                        If resp_smart.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or Not resp_smart.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) And flag_workBT = False Then
                            If alActiveBTdevices.Count > 5 Then
                                iF_Res += 1
                                If iF_Res >= 12 Then
                                    iF_Res = 0
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), ObexStatusCode.OK Or ObexStatusCode.Final)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " =  = OK, Final")
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_smart.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final, "server smart file")
                                    StatusCounter(eBTStatus.Sending, req_smart.ContentLength, ObexStatusCode.OK Or ObexStatusCode.Final)
                                Else
                                    AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_smart.StatusCode)
                                    AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_smart.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_smart.ContentLength, resp_smart.StatusCode, "server smart file")
                                    StatusCounter(eBTStatus.Sending, req_smart.ContentLength, resp_smart.StatusCode)
                                End If
                            Else
                                AddToList("Sending to... Name:" & btdiddy.DeviceName.ToString & " - Address:" & btdiddy.DeviceAddress.ToString & " - File:" & Path.GetFileName(fInfo(Number)), resp_smart.StatusCode)
                                AddToLog(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)) & " = " & resp_smart.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, btdiddy.DeviceAddress.ToString, Path.GetFileName(fInfo(Number)), req_smart.ContentLength, resp_smart.StatusCode, "server smart file")
                                StatusCounter(eBTStatus.Sending, req_smart.ContentLength, resp_smart.StatusCode)
                            End If
                        End If
                    Catch ex As Exception
                        ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending_Status2", Err, ex)
                    End Try

                    resp_smart.Close()
                    If BTsettings.PINrequest Then
                        auth.Dispose()
                        BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
                    End If
            End Select

        Catch ex As Exception
            ' btdiddy is Nothing only when the failure came before it was built, and then the
            ' lists are left alone. Otherwise an exception counts as a failure under the same
            ' two-strike rule: a first error forbids the device, and a second moves it to
            ' not-active.
            If btdiddy IsNot Nothing Then
                If alForbiddenBTdevices.Contains(btdiddy) = False Then
                    If alNotActiveBTdevices.Contains(btdiddy) = False Then
                        alForbiddenBTdevices.Add(btdiddy)
                    End If
                Else
                    alForbiddenBTdevices.Remove(btdiddy)
                    If alNotActiveBTdevices.Contains(btdiddy) = False Then
                        alNotActiveBTdevices.Add(btdiddy)
                    End If
                End If
                alActiveBTdevices.Remove(btdiddy)
            End If
            ' The error is counted with zero bytes and InternalServerError. The text log and
            ' record log get BadRequest, with an empty address and file name in the record log.
            StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)
            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            AddBTLogRS(eBTStatus.Sending, "", "", 0, ObexStatusCode.BadRequest, "server error sending")
            ' An exception with exactly this message is still counted and listed above but is not
            ' passed to ExLogger.
            If Not ex.Message = "Index was outside the bounds of the array." Then ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending", Err, ex)
            ' This releases a PIN handler left by a failed send. btdiddy is always set when auth
            ' is, because auth is only created after btdiddy.
            If auth IsNot Nothing Then
                auth.Dispose()
                BluetoothSecurity.RemoveDevice(btdiddy.DeviceAddress)
            End If
        Finally
            ' This runs after success, after the Catch, and after the Exit Sub in the multi-file
            ' case. It releases this send's count and address, redraws the device lists after the
            ' changes above, and sets the status back to Connected.
            BTConnections.Send.Open = BTConnections.Send.Open - 1
            UpdateLblSOconns(BTConnections.Send.Open)
            alConnectedBTdevices.Remove(CurrentThread.Name)
            RefreshDevicesList(False)
            StatusChanged(eBTStatus.Connected)
        End Try
    End Sub

#End Region

End Class
