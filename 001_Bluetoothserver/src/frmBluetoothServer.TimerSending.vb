Option Compare Text
Imports System.Threading
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.IO
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports Bluetooth.Net


Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters. Everything it needs comes from form fields that are set before it
    ''' starts: lngTimerID, iTimerSendPeriod, iTimerSendTo, iTimerSendingFileType, strTimerDevID and
    ''' strTimerFileToSend. It is written for a worker thread: it locks sqlConn and reaches the form
    ''' again through BeginInvoke. The outer Catch does not rethrow exceptions from a push. It turns
    ''' them into one logged error entry, and the method returns normally without updating the timer
    ''' entry.
    ''' </summary>
    Private Sub BtSendTimer()
        Dim i As Int32 'Loop Variable
        ' These locals are copies of the timer fields, taken once at the start. The rest of the
        ' run reads only these copies, so a field that another tick changes while the pushes are
        ' running does not alter the targets, the file or the timer update of this run.
        Dim timerID As Long
        Dim timerPeriod As Int16
        Dim timerSendTo As Int16
        Dim timerSendingType As Int16
        Dim timerDevID As String
        Dim timerFileToSend As String

        Try
            ' Marks the server as sending for the whole run. The outer Finally sets
            ' eBTStatus.Connected again, so the status does not stay at Sending after the method
            ' exits, whether it succeeded, failed or left through Exit Sub.
            StatusChanged(eBTStatus.Sending)

            'Get timer ID and other parameters
            timerID = lngTimerID
            timerPeriod = iTimerSendPeriod
            timerSendTo = iTimerSendTo
            timerSendingType = iTimerSendingFileType
            timerDevID = strTimerDevID
            timerFileToSend = strTimerFileToSend

            ' timerSendTo picks the targets. 0 means one device whose address text is in
            ' strTimerDevID, 1 means each device in a snapshot of alActiveBTdevices, and 2 means
            ' each item in cbDevices. Any other value sends nothing but still reaches the timer
            ' update below.
            Select Case timerSendTo
                Case 0
                    ' BluetoothAddress.Parse throws on text it cannot read as an address. That
                    ' exception goes straight to the outer Catch, so the run is logged as an error
                    ' and the timer entry keeps its old state.
                    Dim btAddress As BluetoothAddress = BluetoothAddress.Parse(timerDevID)
                    Dim btDevice As New BluetoothDeviceInfo(btAddress)

                    ' timerSendingType chooses what to send. 0 sends strTimerFileToSend, the file
                    ' attached to the timer entry. 1 defers to BTsettings.SendingType, the same
                    ' modes the server uses for its own sends. Other values send nothing to this
                    ' device.
                    Select Case timerSendingType
                        Case 0 'Timer single selected device
                            ' The OBEX object name is only the file name, without its folder, so
                            ' the receiving device sees a name such as promo.jpg rather than a
                            ' local path. The host part of the URI is the device address text.
                            Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(timerFileToSend))
                            Dim request As New ObexWebRequest(uriRequest)
                            ' ConnectionTimeout is kept in seconds and the request takes
                            ' milliseconds, so a setting of 30 becomes 30000. The same conversion
                            ' is repeated for every request in this method.
                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                            ' ReadFile loads the local file into the request before any connection
                            ' is made. A missing or locked file throws here, outside the inner
                            ' Try, so no PIN handler exists yet and the pairing cleanup in Finally
                            ' is not reached. The exception ends the run through the outer Catch.
                            request.ReadFile(timerFileToSend)
                            ' Declared outside the Try and set to Nothing, so that the Finally
                            ' below can reach it.
                            Dim authRequest As BluetoothWin32Authentication = Nothing
                            Try
                                ' With PINrequest set, a BluetoothWin32Authentication is
                                ' registered for this device address with the configured PIN
                                ' before the push. A pairing request raised by the connection is
                                ' then answered with that PIN without user input.
                                If BTsettings.PINrequest Then
                                    authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                End If
                                ' GetResponse opens the OBEX connection, pushes the loaded file
                                ' and waits for the device's answer or for the timeout. A failure
                                ' that throws skips all the reporting below and, after the
                                ' Finally, ends the whole run in the outer Catch.
                                Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse) ' Bluetooth.Net.ObexWebResponse
                                ' A successful response is reported in four places. AddToList
                                ' writes a UI line with the status code, AddToLog writes the text
                                ' log, AddBTLogRS writes a record tagged with the path taken
                                ' ("timer single selected" here), and StatusCounter updates the
                                ' counters.
                                AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(timerFileToSend)), response.StatusCode)
                                AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend) & " = " & response.StatusCode.ToString)
                                ' request.ContentLength is the value recorded as the size of this
                                ' push, both in the database record and in the counters.
                                AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend), request.ContentLength, response.StatusCode, "timer single selected")
                                ' StatusCounter runs only after a response has arrived. A push
                                ' that throws is counted once by the outer Catch instead, with
                                ' size 0 and InternalServerError.
                                StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                ' The response is closed before the Finally removes the pairing,
                                ' so the device is unpaired only after its answer has been fully
                                ' handled.
                                response.Close()
                            Catch exAuth As ExceptionAuthentication
                                ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                Throw exAuth
                            Finally
                                ' Runs on success and on failure. The PIN handler is disposed, and
                                ' BluetoothSecurity.RemoveDevice drops the device's pairing, so
                                ' each timed push starts unpaired and needs the PIN again.
                                If BTsettings.PINrequest Then
                                    authRequest.Dispose()
                                    BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                End If
                            End Try
                        ' The one parsed device receives whatever the server's own sending mode
                        ' dictates. A SendingType value not listed below sends nothing.
                        Case 1 'SINGLE
                            Select Case BTsettings.SendingType
                                Case clsBT.eSendingType.SingleFile 'Single File
                                    ' SingleFile pushes BTsettings.WelcomeFile and nothing else.
                                    ' The record tag "timer single server" tells these pushes
                                    ' apart from the timer-file ones above.
                                    Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                    Dim request As New ObexWebRequest(uriRequest)
                                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                                    request.ReadFile(BTsettings.WelcomeFile)
                                    Dim authRequest As BluetoothWin32Authentication = Nothing
                                    Try
                                        If BTsettings.PINrequest Then
                                            authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                        End If
                                        Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                        AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                        AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "timer single server")
                                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                        response.Close()
                                    Catch exAuth As ExceptionAuthentication
                                        ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                        Throw exAuth
                                    Finally
                                        If BTsettings.PINrequest Then
                                            authRequest.Dispose()
                                            BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                        End If
                                    End Try
                                ' MultiFile pushes every file directly inside the outbox folder.
                                ' GetFiles does not descend into subfolders, and each file goes
                                ' out as a separate OBEX request. An empty folder sends nothing
                                ' but still lets the timer update run. A throw on any file stops
                                ' the remaining files.
                                Case clsBT.eSendingType.MultiFile 'Multi File
                                    Dim dirInfo As New DirectoryInfo(BTsettings.OutboxFolderPath)
                                    Dim arrFiles As FileInfo() = dirInfo.GetFiles
                                    Dim FI As FileInfo

                                    For Each FI In arrFiles
                                        ' FI.Name alone becomes the object name in the URI, while
                                        ' FI.FullName below is the local path that gets read.
                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & FI.Name)
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(FI.FullName)
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            ' Pairing is set up and removed once per file. With
                                            ' PINrequest on, a device that receives three outbox
                                            ' files is paired and unpaired three times in one run.
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & FI.Name, response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name & " = " & response.StatusCode.ToString)
                                            ' The record tag "timer single server multi file" is
                                            ' written once per file, so one run produces as many
                                            ' AddBTLogRS records as there are files in the outbox.
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name, request.ContentLength, response.StatusCode, "timer single server multi file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    Next
                                ' Random pushes exactly one outbox file, picked at random, and
                                ' sends no welcome file first.
                                Case clsBT.eSendingType.Random ' Random
                                    Dim arrFilesInDir() As String
                                    Dim iUboundArray As Int32
                                    Dim iPlaceInList As Int32
                                    arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                    iUboundArray = arrFilesInDir.Length
                                    ' Randomize with no argument reseeds Rnd from the system
                                    ' timer, so each run starts a new sequence.
                                    Randomize()  ' Initialize random-number generator.
                                    ' Rnd returns a value in [0,1). With 4 files and Rnd = 0.6
                                    ' this gives Int(2.4 + 1) = 3, and the next line lowers it to
                                    ' index 2. When the folder has files, the pick always falls
                                    ' between 0 and count - 1.
                                    iPlaceInList = CInt(Int((iUboundArray * Rnd()) + 1))
                                    iPlaceInList -= 1

                                    ' The chosen entry is a full path from Directory.GetFiles.
                                    ' Only its file name goes into the URI, and the full path is
                                    ' passed to ReadFile.
                                    Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                    Dim request As New ObexWebRequest(uriRequest)
                                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                                    request.ReadFile(arrFilesInDir(iPlaceInList))
                                    Dim authRequest As BluetoothWin32Authentication = Nothing
                                    Try
                                        If BTsettings.PINrequest Then
                                            authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                        End If
                                        Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                        AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                        AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                        ' The tag "timer single server random file" marks this
                                        ' path in AddBTLogRS. The file name is logged, not the
                                        ' index, so the same file can appear in consecutive
                                        ' records.
                                        AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer single server random file")
                                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                        response.Close()
                                    Catch exAuth As ExceptionAuthentication
                                        ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                        Throw exAuth
                                    Finally
                                        If BTsettings.PINrequest Then
                                            authRequest.Dispose()
                                            BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                        End If
                                    End Try
                                ' SingleRandom sends two files inside one inner Try: first the
                                ' welcome file, then one random outbox file. If the first push
                                ' fails, the second is never attempted.
                                Case clsBT.eSendingType.SingleRandom ' SINGLE RANDOM
                                    Dim arrFilesInDir() As String
                                    Dim iUboundArray As Int32
                                    Dim iPlaceInList As Int32
                                    Dim uriRequest As Uri
                                    Dim request As ObexWebRequest
                                    Dim authRequest As BluetoothWin32Authentication = Nothing

                                    'Send Welcome File
                                    uriRequest = New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                    ' Here both URIs take their host from
                                    ' Thread.CurrentThread.Name. The PIN registration, pairing
                                    ' removal and all log entries use btDevice.DeviceAddress. The
                                    ' outer Finally removes that same thread name from
                                    ' alConnectedBTdevices.
                                    request = New ObexWebRequest(uriRequest)
                                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                                    request.ReadFile(BTsettings.WelcomeFile)
                                    Try
                                        If BTsettings.PINrequest Then
                                            authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                        End If
                                        Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                        AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                        AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "server single file")
                                        ' The welcome push is counted and logged before the outbox
                                        ' is read. A full SingleRandom run therefore adds two
                                        ' StatusCounter entries and two AddBTLogRS records.
                                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                                        ' An empty outbox is replaced by a one-element array
                                        ' holding the welcome file. Index 0 below is therefore
                                        ' always valid, and in that case the welcome file is
                                        ' pushed a second time.
                                        arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                        If arrFilesInDir.Length = 0 Then
                                            ReDim arrFilesInDir(0)
                                            arrFilesInDir(0) = BTsettings.WelcomeFile
                                        End If
                                        iUboundArray = arrFilesInDir.Length
                                        'Send a Random File after the Welcome File
                                        If iUboundArray > 1 Then
                                            'we have files other than welcome so send one random 
                                            Randomize()  ' Initialize random-number generator.
                                            ' Int(n * Rnd()) needs no +1/-1 adjustment. With 3
                                            ' files and Rnd = 0.7 it gives Int(2.1) = 2, the last
                                            ' index, and with Rnd near 0 it gives 0. With exactly
                                            ' one file this branch is skipped, and index 0 is that
                                            ' file.
                                            iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                        Else
                                            'we do not have files other than welcome so send the welcome one...
                                            iPlaceInList = 0
                                        End If
                                        uriRequest = New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                        request = New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(arrFilesInDir(iPlaceInList))
                                        ' The second push reuses the request and response
                                        ' variables declared for the welcome push. Its record tag
                                        ' "server random file" is the same one the Smart path
                                        ' uses.
                                        response = DirectCast(request.GetResponse, ObexWebResponse)
                                        AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                        AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "server random file")
                                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                        response.Close()
                                    Catch ex As Exception
                                        ErrorLogger("frmBluetoothServer_BtRadioServerSending_SingleRandom", Err)
                                        Throw ex
                                    Finally
                                        If BTsettings.PINrequest Then
                                            authRequest.Dispose()
                                            BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                        End If
                                    End Try
                                ' Smart looks up the device's types in tblBluePrints and sends one
                                ' random file from the first outbox subfolder that is named after
                                ' a returned type and holds files. Failing that, it falls back to
                                ' the outbox itself. After a successful push, the device moves
                                ' from the active list to the not-active list.
                                Case clsBT.eSendingType.Smart ' SMART SEND
                                    Dim arrFilesInDir() As String = Nothing
                                    Dim DevDirFound As Boolean = False
                                    Dim dsTypeDevs As New DataSet
                                    Dim adoComm As OleDb.OleDbCommand
                                    ' sqlConn and the adapter aTypeDevs are shared fields, so
                                    ' open, query and close all happen under one lock. Without it,
                                    ' two send threads could open or close the connection under
                                    ' each other, or replace the adapter's SelectCommand in the
                                    ' middle of a Fill.
                                    SyncLock sqlConn
                                        Try
                                            ' The connection is opened only when it is closed, and
                                            ' closed again in Finally when it is open. The query
                                            ' therefore leaves it in the closed state for the next
                                            ' user.
                                            If sqlConn.State = ConnectionState.Closed Then
                                                sqlConn.Open()
                                            End If
                                            ' OleDb binds parameters by position to the ? marker,
                                            ' so the name @DeviceID is only a label. The value is
                                            ' the first six characters of the device's address
                                            ' text, so every device sharing that prefix maps to
                                            ' the same rows.
                                            adoComm = New OleDbCommand("SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?", sqlConn)
                                            ' Substring(0, 6) requires the address text to have at
                                            ' least six characters. Shorter text throws, and the
                                            ' Catch below logs it instead of letting it escape.
                                            adoComm.Parameters.AddWithValue("@DeviceID", btDevice.DeviceAddress.ToString.Substring(0, 6))
                                            adoComm.CommandType = CommandType.Text
                                            ' The shared adapter receives a new SelectCommand on
                                            ' every Smart lookup. This is the second reason the
                                            ' Fill must stay inside the lock.
                                            aTypeDevs.SelectCommand = adoComm
                                            ' Fill adds a table to dsTypeDevs holding the
                                            ' DeviceType column of each matching row. A prefix
                                            ' with no match gives an empty table and leads to the
                                            ' outbox fallback below.
                                            aTypeDevs.Fill(dsTypeDevs)
                                        Catch
                                            ErrorLogger("frmBluetoothServer_BtRadioServerSending_Smart", Err)
                                        Finally
                                            If sqlConn.State = ConnectionState.Open Then
                                                sqlConn.Close()
                                            End If
                                        End Try
                                    End SyncLock

                                    ' Rows are tried in the order the query returned them. Each
                                    ' DeviceType value is used as a subfolder name under the
                                    ' outbox, and the first folder that exists and holds at least
                                    ' one file wins. Example: with rows phone and default, where
                                    ' outbox\phone is missing and outbox\default holds two files,
                                    ' one of those two is sent.
                                    If dsTypeDevs.Tables(0).Rows.Count > 0 Then
                                        For iRow As Int16 = 0 To dsTypeDevs.Tables(0).Rows.Count - 1
                                            Dim strDirToSearch As String = dsTypeDevs.Tables(0).Rows(iRow).Item(0).ToString
                                            If Directory.Exists(BTsettings.OutboxFolderPath & "\" & strDirToSearch) Then
                                                arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath & "\" & strDirToSearch)
                                                If arrFilesInDir.Length > 0 Then
                                                    DevDirFound = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If

                                    'No directory found, we send a complete random (including welcome file)
                                    If DevDirFound = False Then
                                        ' The fallback works like SingleRandom: it uses the files
                                        ' in the outbox root, or the welcome file alone when the
                                        ' root is empty. This also covers a type folder that
                                        ' exists but is empty.
                                        arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                        If arrFilesInDir.Length = 0 Then
                                            ReDim arrFilesInDir(0)
                                            arrFilesInDir(0) = BTsettings.WelcomeFile
                                        End If
                                    End If

                                    ' The same index rule as SingleRandom applies. One candidate
                                    ' means index 0. Several mean Int(n * Rnd()); for example, 4
                                    ' files and Rnd = 0.3 give index 1.
                                    Dim iUboundArray As Int32 = arrFilesInDir.Length
                                    Dim iPlaceInList As Int32
                                    If iUboundArray > 1 Then
                                        Randomize()  ' Initialize random-number generator.
                                        iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                    Else
                                        iPlaceInList = 0
                                    End If

                                    ' The URI host here is the device address. The object name is
                                    ' the bare file name, even when the file came from a type
                                    ' subfolder.
                                    Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                    Dim request As New ObexWebRequest(uriRequest)
                                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                                    request.ReadFile(arrFilesInDir(iPlaceInList))
                                    Dim authRequest As BluetoothWin32Authentication = Nothing
                                    Try
                                        If BTsettings.PINrequest Then
                                            authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                        End If
                                        Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                        AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                        AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "server random file")
                                        ' The device leaves alActiveBTdevices and joins
                                        ' alNotActiveBTdevices only after a successful push.
                                        ' Contains keeps it from being added twice, and
                                        ' ArrayList.Remove does nothing when the device is already
                                        ' gone. A failed push leaves both lists unchanged.
                                        If alNotActiveBTdevices.Contains(btDevice) = False Then
                                            alNotActiveBTdevices.Add(btDevice) 'Add to not active
                                        End If
                                        alActiveBTdevices.Remove(btDevice)  'Remove from active
                                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                        response.Close()
                                    Catch exAuth As ExceptionAuthentication
                                        ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                        Throw exAuth
                                    Finally
                                        If BTsettings.PINrequest Then
                                            authRequest.Dispose()
                                            BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                        End If
                                    End Try
                            End Select


                    End Select
                ' Devices in alActiveBTdevices are sent to one at a time by index, from a copy,
                ' since a Smart send removes its device from the list. A failure on any device
                ' stops the loop for the rest.
                Case 1 'ACTIVE DEVICES IN THE LIST (NOT SIGNALS CONTROLLER)
                    ' Clone copies the list of references, so the loop's range is fixed when the
                    ' run starts. Devices added to alActiveBTdevices during the run wait for a
                    ' later tick.
                    Dim alTimerDevices As ArrayList = DirectCast(alActiveBTdevices.Clone, ArrayList)
                    For i = 0 To alTimerDevices.Count - 1
                        Dim btDevice As BluetoothDeviceInfo
                        ' DirectCast requires every entry to be a BluetoothDeviceInfo. Any other
                        ' object throws and ends the loop through the outer Catch.
                        btDevice = DirectCast(alTimerDevices(i), BluetoothDeviceInfo)
                        Select Case timerSendingType
                            ' The timer's own file is pushed to each active device in turn. The
                            ' record tag "timer active selected" marks this path, and a throw on
                            ' one device stops the pushes to the devices after it.
                            Case 0 'Timer multiple devices SELECTION
                                Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(timerFileToSend))
                                Dim request As New ObexWebRequest(uriRequest)
                                request.Timeout = BTsettings.ConnectionTimeout * 1000
                                request.ReadFile(timerFileToSend)
                                Dim authRequest As BluetoothWin32Authentication = Nothing
                                Try
                                    If BTsettings.PINrequest Then
                                        authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                    End If
                                    ' Each device gets a new request and a separate GetResponse. A
                                    ' timeout on one device costs up to ConnectionTimeout seconds
                                    ' before the loop ends in the outer Catch.
                                    Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                    AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(timerFileToSend)), response.StatusCode)
                                    AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend) & " = " & response.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend), request.ContentLength, response.StatusCode, "timer active selected")
                                    StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                    response.Close()
                                Catch exAuth As ExceptionAuthentication
                                    ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                    Throw exAuth
                                Finally
                                    If BTsettings.PINrequest Then
                                        authRequest.Dispose()
                                        BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                    End If
                                End Try

                            ' The server's sending mode is applied to each active device
                            ' separately. Random, SingleRandom and Smart therefore draw again for
                            ' every device, and different devices can receive different files in
                            ' one run.
                            Case 1 ' ACTIVE
                                Select Case BTsettings.SendingType
                                    Case clsBT.eSendingType.SingleFile 'SingleFile
                                        ' The welcome file is pushed under the tag "timer active
                                        ' server". The device stays in the active list, because
                                        ' only Smart moves it.
                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(BTsettings.WelcomeFile)
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "timer active server")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    ' The outbox is listed again for every device. A file added
                                    ' while the run is in progress can reach later devices but not
                                    ' earlier ones.
                                    Case clsBT.eSendingType.MultiFile ' MULTI FILE
                                        Dim dirInfo As New DirectoryInfo(BTsettings.OutboxFolderPath)
                                        Dim arrFiles As FileInfo() = dirInfo.GetFiles
                                        Dim FI As FileInfo

                                        For Each FI In arrFiles
                                            Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & FI.Name)
                                            Dim request As New ObexWebRequest(uriRequest)
                                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                                            ' Each file is read from disk again for each device,
                                            ' because a new request is built per file and per
                                            ' device.
                                            request.ReadFile(FI.FullName)
                                            Dim authRequest As BluetoothWin32Authentication = Nothing
                                            Try
                                                If BTsettings.PINrequest Then
                                                    authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                                End If
                                                Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                                AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & FI.Name, response.StatusCode)
                                                AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name & " = " & response.StatusCode.ToString)
                                                AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name, request.ContentLength, response.StatusCode, "timer active server multi file")
                                                StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                                response.Close()
                                            Catch exAuth As ExceptionAuthentication
                                                ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                                Throw exAuth
                                            Finally
                                                If BTsettings.PINrequest Then
                                                    authRequest.Dispose()
                                                    BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                                End If
                                            End Try
                                        Next

                                    ' Random draws afresh for every active device, and Randomize
                                    ' reseeds from the system timer on each draw.
                                    Case clsBT.eSendingType.Random ' RANDOM FILE
                                        Dim arrFilesInDir() As String
                                        Dim iUboundArray As Int32
                                        Dim iPlaceInList As Int32
                                        arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                        iUboundArray = arrFilesInDir.Length
                                        Randomize()  ' Initialize random-number generator.
                                        ' Example with 5 files and Rnd = 0.05: Int(0.25 + 1) = 1,
                                        ' and subtracting 1 gives index 0, the first file returned
                                        ' by GetFiles.
                                        iPlaceInList = CInt(Int((iUboundArray * Rnd()) + 1))
                                        iPlaceInList -= 1

                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(arrFilesInDir(iPlaceInList))
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer active server random file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try

                                    ' The welcome file is followed by one random outbox file, as
                                    ' in the single-device case.
                                    Case clsBT.eSendingType.SingleRandom ' SINGLE RANDOM
                                        Dim arrFilesInDir() As String
                                        Dim iUboundArray As Int32
                                        Dim iPlaceInList As Int32
                                        Dim uriRequest As Uri
                                        Dim request As ObexWebRequest
                                        Dim authRequest As BluetoothWin32Authentication = Nothing

                                        'Send Welcome File
                                        uriRequest = New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                        ' Unlike the single-device SingleRandom branch, both URIs
                                        ' here use the device address as host.
                                        request = New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(BTsettings.WelcomeFile)
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                            ' Both pushes share the inner Try, so any exception
                                            ' after the welcome push skips the random push. The
                                            ' welcome push has already been counted and logged by
                                            ' then.
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "timer single file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                                            ' The outbox is read per device, after that device's
                                            ' welcome push. An empty outbox makes the welcome file
                                            ' the only candidate.
                                            arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                            If arrFilesInDir.Length = 0 Then
                                                ReDim arrFilesInDir(0)
                                                arrFilesInDir(0) = BTsettings.WelcomeFile
                                            End If
                                            iUboundArray = arrFilesInDir.Length
                                            'Send a Random File after the Welcome File
                                            If iUboundArray > 1 Then
                                                'we have files other than welcome so send one random 
                                                Randomize()  ' Initialize random-number generator.
                                                ' Example with 2 files and Rnd = 0.49: Int(0.98) =
                                                ' 0, so the first file is sent; any Rnd of 0.5 or
                                                ' more picks the second.
                                                iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                            Else
                                                'we do not have files other than welcome so send the welcome one...
                                                iPlaceInList = 0
                                            End If
                                            uriRequest = New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                            request = New ObexWebRequest(uriRequest)
                                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                                            request.ReadFile(arrFilesInDir(iPlaceInList))
                                            response = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer random file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch ex As Exception
                                            ' Any exception is logged with the SingleRandom tag
                                            ' and thrown on. One device's failure therefore ends
                                            ' the loop over the rest of the active list.
                                            ErrorLogger("frmBluetoothServer_BtRadioServerSending_SingleRandom", Err)
                                            Throw ex
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    ' Smart runs the device-type lookup once per active device,
                                    ' and each lookup takes the shared lock separately. Other
                                    ' threads can therefore use the connection between two devices
                                    ' of this run.
                                    Case clsBT.eSendingType.Smart ' SMART SEND
                                        Dim arrFilesInDir() As String = Nothing
                                        Dim DevDirFound As Boolean = False
                                        Dim dsTypeDevs As New DataSet
                                        Dim adoComm As OleDb.OleDbCommand
                                        SyncLock sqlConn
                                            Try
                                                If sqlConn.State = ConnectionState.Closed Then
                                                    sqlConn.Open()
                                                End If
                                                adoComm = New OleDbCommand("SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?", sqlConn)
                                                ' Only the first six characters of this device's
                                                ' address text are sent to the query, as in the
                                                ' single-device Smart branch.
                                                adoComm.Parameters.AddWithValue("@DeviceID", btDevice.DeviceAddress.ToString.Substring(0, 6))
                                                adoComm.CommandType = CommandType.Text
                                                aTypeDevs.SelectCommand = adoComm
                                                aTypeDevs.Fill(dsTypeDevs)
                                            Catch
                                                ErrorLogger("frmBluetoothServer_BtRadioServerSending_Smart", Err)
                                            Finally
                                                If sqlConn.State = ConnectionState.Open Then
                                                    sqlConn.Close()
                                                End If
                                            End Try
                                        End SyncLock

                                        ' The folder search is repeated per device. Devices of
                                        ' different types can be served from different subfolders
                                        ' within one run.
                                        If dsTypeDevs.Tables(0).Rows.Count > 0 Then
                                            For iRow As Int16 = 0 To dsTypeDevs.Tables(0).Rows.Count - 1
                                                Dim strDirToSearch As String = dsTypeDevs.Tables(0).Rows(iRow).Item(0).ToString
                                                If Directory.Exists(BTsettings.OutboxFolderPath & "\" & strDirToSearch) Then
                                                    arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath & "\" & strDirToSearch)
                                                    If arrFilesInDir.Length > 0 Then
                                                        DevDirFound = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If

                                        'No directory found, we send a complete random (including welcome file)
                                        If DevDirFound = False Then
                                            arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                            If arrFilesInDir.Length = 0 Then
                                                ReDim arrFilesInDir(0)
                                                arrFilesInDir(0) = BTsettings.WelcomeFile
                                            End If
                                        End If

                                        Dim iUboundArray As Int32 = arrFilesInDir.Length
                                        Dim iPlaceInList As Int32
                                        If iUboundArray > 1 Then
                                            Randomize()  ' Initialize random-number generator.
                                            ' With several candidate files the pick is Int(n *
                                            ' Rnd()). For example, 6 files and Rnd = 0.95 give
                                            ' Int(5.7) = 5, the last index.
                                            iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                        Else
                                            iPlaceInList = 0
                                        End If

                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(arrFilesInDir(iPlaceInList))
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer random file")
                                            ' Removing the device from alActiveBTdevices does not
                                            ' disturb this loop, because the loop walks the clone.
                                            ' The original list shrinks as each device is served,
                                            ' so a device served here is left out of the next
                                            ' active-list run.
                                            If alNotActiveBTdevices.Contains(btDevice) = False Then
                                                alNotActiveBTdevices.Add(btDevice) 'Add to not active
                                            End If
                                            alActiveBTdevices.Remove(btDevice)  'Remove from active
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try

                                End Select
                        End Select
                    Next
                ' Targets every device shown in the cbDevices combo box, in display order, whether
                ' it is active or not. Items are cast to BluetoothDeviceInfo, so the box must hold
                ' those objects rather than display strings.
                Case 2 'ALL DEVICES IN THE LIST
                    ' The upper bound is evaluated once, when the loop starts. Items must not be
                    ' removed from cbDevices during the run, or the index can pass the end and
                    ' throw.
                    For i = 0 To cbDevices.Items.Count - 1
                        Dim btDevice As BluetoothDeviceInfo
                        btDevice = DirectCast(cbDevices.Items(i), BluetoothDeviceInfo)
                        Select Case timerSendingType
                            ' The timer's own file goes to every listed device under the tag
                            ' "timer all selected". A failure on one device stops the devices
                            ' listed after it.
                            Case 0 'Timer all devices
                                Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(timerFileToSend))
                                Dim request As New ObexWebRequest(uriRequest)
                                request.Timeout = BTsettings.ConnectionTimeout * 1000
                                request.ReadFile(timerFileToSend)
                                Dim authRequest As BluetoothWin32Authentication = Nothing
                                Try
                                    If BTsettings.PINrequest Then
                                        authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                    End If
                                    Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                    AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(timerFileToSend)), response.StatusCode)
                                    AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend) & " = " & response.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(timerFileToSend), request.ContentLength, response.StatusCode, "timer all selected")
                                    StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                    response.Close()
                                Catch exAuth As ExceptionAuthentication
                                    ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                    Throw exAuth
                                Finally
                                    If BTsettings.PINrequest Then
                                        authRequest.Dispose()
                                        BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                    End If
                                End Try

                            Case 1 ' ALL
                                ' The server's sending mode is applied to every listed device. A
                                ' SendingType value not matched below sends nothing to that device
                                ' but does not stop the loop.
                                Select Case BTsettings.SendingType
                                    Case clsBT.eSendingType.SingleFile  'SINGLE FILE
                                        ' The welcome file is pushed to each listed device under
                                        ' the tag "timer all server".
                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(BTsettings.WelcomeFile)
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "timer all server")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    Case clsBT.eSendingType.MultiFile 'MULTI FILE
                                        ' The outbox is listed again for each device, and every
                                        ' file becomes its own request with its own PIN
                                        ' registration.
                                        Dim dirInfo As New DirectoryInfo(BTsettings.OutboxFolderPath)
                                        Dim arrFiles As FileInfo() = dirInfo.GetFiles
                                        Dim FI As FileInfo

                                        For Each FI In arrFiles
                                            Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & FI.Name)
                                            Dim request As New ObexWebRequest(uriRequest)
                                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                                            request.ReadFile(FI.FullName)
                                            Dim authRequest As BluetoothWin32Authentication = Nothing
                                            Try
                                                If BTsettings.PINrequest Then
                                                    authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                                End If
                                                Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                                AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & FI.Name, response.StatusCode)
                                                AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name & " = " & response.StatusCode.ToString)
                                                AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, FI.Name, request.ContentLength, response.StatusCode, "timer all server multi file")
                                                StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                                response.Close()
                                            Catch exAuth As ExceptionAuthentication
                                                ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                                Throw exAuth
                                            Finally
                                                If BTsettings.PINrequest Then
                                                    authRequest.Dispose()
                                                    BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                                End If
                                            End Try
                                        Next
                                    Case clsBT.eSendingType.Random 'RANDOM
                                        Dim arrFilesInDir() As String
                                        Dim iUboundArray As Int32
                                        Dim iPlaceInList As Int32
                                        arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                        iUboundArray = arrFilesInDir.Length
                                        Randomize()  ' Initialize random-number generator.
                                        ' Example with 3 files and Rnd = 0.999: Int(2.997 + 1) =
                                        ' 3, and subtracting 1 gives index 2, the last file. The
                                        ' upper end of Rnd never reaches 1, so index 3 cannot
                                        ' occur.
                                        iPlaceInList = CInt(Int((iUboundArray * Rnd()) + 1))
                                        iPlaceInList -= 1

                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(arrFilesInDir(iPlaceInList))
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer all server random file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    ' The welcome file is followed by one random outbox file.
                                    Case clsBT.eSendingType.SingleRandom ' SINGLE RANDOM
                                        Dim arrFilesInDir() As String
                                        Dim iUboundArray As Int32
                                        Dim iPlaceInList As Int32
                                        Dim uriRequest As Uri
                                        Dim request As ObexWebRequest
                                        Dim authRequest As BluetoothWin32Authentication = Nothing

                                        'Send Welcome File
                                        uriRequest = New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                                        ' As in the active-list branch, both URIs use the device
                                        ' address as host, and the welcome push is logged and
                                        ' counted before the random pick.
                                        request = New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(BTsettings.WelcomeFile)
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(BTsettings.WelcomeFile)), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "timer single file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                                            ' An empty outbox again collapses to the welcome file
                                            ' alone, so this device receives the welcome file
                                            ' twice.
                                            arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                            If arrFilesInDir.Length = 0 Then
                                                ReDim arrFilesInDir(0)
                                                arrFilesInDir(0) = BTsettings.WelcomeFile
                                            End If
                                            iUboundArray = arrFilesInDir.Length
                                            'Send a Random File after the Welcome File
                                            If iUboundArray > 1 Then
                                                'we have files other than welcome so send one random 
                                                Randomize()  ' Initialize random-number generator.
                                                ' The pick uses Int(n * Rnd()), giving 0 to n - 1;
                                                ' with 10 files and Rnd = 0.42 it gives index 4.
                                                iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                            Else
                                                'we do not have files other than welcome so send the welcome one...
                                                iPlaceInList = 0
                                            End If
                                            uriRequest = New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                            request = New ObexWebRequest(uriRequest)
                                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                                            request.ReadFile(arrFilesInDir(iPlaceInList))
                                            response = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "timer random file")
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch ex As Exception
                                            ' Any exception is logged under the SingleRandom tag
                                            ' and rethrown, which ends the loop over the remaining
                                            ' cbDevices items.
                                            ErrorLogger("frmBluetoothServer_BtRadioServerSending_SingleRandom", Err)
                                            Throw ex
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                    ' Smart for every listed device. A device that was never in
                                    ' alActiveBTdevices is still added to alNotActiveBTdevices
                                    ' after a successful push, and its Remove from the active list
                                    ' then does nothing.
                                    Case clsBT.eSendingType.Smart ' SMART SEND
                                        Dim arrFilesInDir() As String = Nothing
                                        Dim DevDirFound As Boolean = False
                                        Dim dsTypeDevs As New DataSet
                                        Dim adoComm As OleDb.OleDbCommand
                                        SyncLock sqlConn
                                            Try
                                                If sqlConn.State = ConnectionState.Closed Then
                                                    sqlConn.Open()
                                                End If
                                                adoComm = New OleDbCommand("SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?", sqlConn)
                                                ' The lookup key is again the first six characters
                                                ' of the address text.
                                                adoComm.Parameters.AddWithValue("@DeviceID", btDevice.DeviceAddress.ToString.Substring(0, 6))
                                                adoComm.CommandType = CommandType.Text
                                                aTypeDevs.SelectCommand = adoComm
                                                aTypeDevs.Fill(dsTypeDevs)
                                            Catch
                                                ErrorLogger("frmBluetoothServer_BtRadioServerSending_Smart", Err)
                                            Finally
                                                If sqlConn.State = ConnectionState.Open Then
                                                    sqlConn.Close()
                                                End If
                                            End Try
                                        End SyncLock

                                        ' The first matching type folder that holds files wins.
                                        ' Otherwise the outbox root is used, or the welcome file
                                        ' when the root is empty.
                                        If dsTypeDevs.Tables(0).Rows.Count > 0 Then
                                            For iRow As Int16 = 0 To dsTypeDevs.Tables(0).Rows.Count - 1
                                                Dim strDirToSearch As String = dsTypeDevs.Tables(0).Rows(iRow).Item(0).ToString
                                                If Directory.Exists(BTsettings.OutboxFolderPath & "\" & strDirToSearch) Then
                                                    arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath & "\" & strDirToSearch)
                                                    If arrFilesInDir.Length > 0 Then
                                                        DevDirFound = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If

                                        'No directory found, we send a complete random (including welcome file)
                                        If DevDirFound = False Then
                                            arrFilesInDir = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                            If arrFilesInDir.Length = 0 Then
                                                ReDim arrFilesInDir(0)
                                                arrFilesInDir(0) = BTsettings.WelcomeFile
                                            End If
                                        End If

                                        Dim iUboundArray As Int32 = arrFilesInDir.Length
                                        Dim iPlaceInList As Int32
                                        If iUboundArray > 1 Then
                                            Randomize()  ' Initialize random-number generator.
                                            ' Several candidates give Int(n * Rnd()); one
                                            ' candidate gives index 0 without calling Rnd.
                                            iPlaceInList = CInt(Int((iUboundArray * Rnd())))
                                        Else
                                            iPlaceInList = 0
                                        End If

                                        Dim uriRequest As New Uri("obex://" & btDevice.DeviceAddress.ToString & "/" & Path.GetFileName(arrFilesInDir(iPlaceInList)))
                                        Dim request As New ObexWebRequest(uriRequest)
                                        request.Timeout = BTsettings.ConnectionTimeout * 1000
                                        request.ReadFile(arrFilesInDir(iPlaceInList))
                                        Dim authRequest As BluetoothWin32Authentication = Nothing
                                        Try
                                            If BTsettings.PINrequest Then
                                                authRequest = New BluetoothWin32Authentication(btDevice.DeviceAddress, BTsettings.PIN)
                                            End If
                                            Dim response As ObexWebResponse = DirectCast(request.GetResponse, ObexWebResponse)
                                            AddToList("Sending to... Name:" & btDevice.DeviceName.ToString & " - Address:" & btDevice.DeviceAddress.ToString & " - File:" & (Path.GetFileName(arrFilesInDir(iPlaceInList))), response.StatusCode)
                                            AddToLog(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)) & " = " & response.StatusCode.ToString)
                                            AddBTLogRS(eBTStatus.Sending, btDevice.DeviceAddress.ToString, System.IO.Path.GetFileName(arrFilesInDir(iPlaceInList)), request.ContentLength, response.StatusCode, "server random file")
                                            ' The device joins the not-active list only once. The
                                            ' combo box itself is not changed, so the next
                                            ' all-devices run sends to it again.
                                            If alNotActiveBTdevices.Contains(btDevice) = False Then
                                                alNotActiveBTdevices.Add(btDevice) 'Add to not active
                                            End If
                                            alActiveBTdevices.Remove(btDevice)  'Remove from active
                                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                                            response.Close()
                                        Catch exAuth As ExceptionAuthentication
                                            ErrorLogger("ExceptionAuthentication:" & exAuth.Message, Err)
                                            Throw exAuth
                                        Finally
                                            If BTsettings.PINrequest Then
                                                authRequest.Dispose()
                                                BluetoothSecurity.RemoveDevice(btDevice.DeviceAddress)
                                            End If
                                        End Try
                                End Select
                        End Select
                    Next
            End Select

            ' timerPeriod decides what happens to the entry after a run that did not throw. 0
            ' disables it through BtTimerUpdateItem with 0, and 1 moves it to its next execution
            ' date with 2. Any other value leaves the method at once: Finally still runs, but
            ' BtTimerCheck is not queued.
            Select Case timerPeriod
                Case 0 'Once
                    BtTimerUpdateItem(timerID, 0, 10) 'Deactivate
                Case 1 'Periodical
                    BtTimerUpdateItem(timerID, 2, 10) 'Set next Timer.ExecutionDate
                Case Else
                    Exit Sub
            End Select
            ' The tick read the entries again before this run updated its own, so they are read
            ' once more on the form's thread; otherwise the next tick runs this entry again.
            Me.BeginInvoke(New MethodInvoker(AddressOf BtTimerCheck))
        Catch
            ' The outer Catch handles anything thrown above. One failed send is counted with
            ' InternalServerError, and a generic error line goes to the list, the text log and the
            ' database with an empty device and file. The exception ends here, so the method
            ' returns normally and the timer entry is not updated.
            StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)
            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            AddBTLogRS(eBTStatus.Sending, "", "", 0, ObexStatusCode.BadRequest, "timer error sending")
            ' A Catch without a variable still fills Err, so ErrorLogger receives its number and
            ' description. The log call is skipped when Err holds no error number.
            If Err.Number <> 0 Then
                ErrorLogger("frmBluetoothServer_BtSendTimer", Err)
            End If
        Finally
            ' Runs after success, failure and Exit Sub alike. The open-send count drops by one,
            ' and the label is refreshed with the new value.
            BTConnections.Send.Open -= 1
            UpdateLblSOconns(BTConnections.Send.Open)
            ' The entry keyed by this thread's name is removed from alConnectedBTdevices.
            ' ArrayList.Remove does nothing if that name is not in the list.
            alConnectedBTdevices.Remove(Thread.CurrentThread.Name)
            ' The status returns to Connected last, after the counters and lists are settled. This
            ' undoes the Sending status set at the start.
            StatusChanged(eBTStatus.Connected)
        End Try
    End Sub

End Class
