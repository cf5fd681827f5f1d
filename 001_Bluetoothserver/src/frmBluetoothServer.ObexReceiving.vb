Option Compare Text

#Region " Imports "

Imports System.IO
Imports System.Threading
Imports Bluetooth.Net
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net.Bluetooth
Imports System.Data
Imports System.Data.OleDb
Imports Registration
Imports System.Xml
Imports System.Windows.Forms

#End Region

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region " BT OBEX process "

    ''' <summary>
    ''' Serves the OBEX listener ol on the calling thread, one incoming object per pass. Each pass
    ''' stores the object in the Inbox and pulls a text out of it by file type. It then runs, in
    ''' this order, the chat, ordering, RSS, personal-code and PPC-command handlers on that text,
    ''' and finally counts the receive. An exception ends only the current pass: the Catch logs it,
    ''' the Finally restores the open-connection counter and the status, and the loop goes back to
    ''' waiting for the next object.
    ''' </summary>
    Public Sub BtObexReceiving()

        ' The condition is tested before each GetContext call, so stopping the listener ends the
        ' loop once the object in progress has been handled. The Exit Do statements inside the
        ' pass leave the loop earlier.
        Do While ol.IsListening

            ' Outside the Try, so the Catch can release a PIN handler whose reply failed.
            Dim auth As BluetoothWin32Authentication = Nothing
            ' rep is set as soon as a request has been read. The Catch uses it only when auth is
            ' set, and every auth below is created after rep has been assigned, so rep is never
            ' Nothing when the Catch un-pairs a device. Both variables start over as Nothing on
            ' each pass.
            Dim rep As BluetoothEndPoint = Nothing
            Try

                ' Blocks this thread until a remote device pushes an object.
                ' BTsettings.ReceiveFileSizeMax is passed through to the listener with the call.
                Dim ctx As ObexListenerContext = ol.GetContext(BTsettings.ReceiveFileSizeMax)
                ' Demo limit: without registration, once the running total shown in
                ' lblFilesSizeTotal is above 500000, the loop ends and this thread stops serving
                ' objects. The Finally still runs on the way out. CLng throws if the label text is
                ' not numeric, and the Catch then reports that as a receive error.
                If Not boolRegd AndAlso CLng(lblFilesSizeTotal.Text) > 500000 Then
                    AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", Bluetooth.Net.ObexStatusCode.NoContent)
                    Exit Do
                End If
                ' Marks one more open receive connection for the status display. The Finally
                ' lowers the count again on every pass, including passes that end through Exit Do
                ' or an exception.
                StatusChanged(eBTStatus.Receiving)
                BTConnections.Receive.Open += 1S
                UpdateLblROconns(BTConnections.Receive.Open)
                ' GetContext gives Nothing once the listener is stopped: the loop ends, not an error.
                If ctx Is Nothing Then Exit Do

                Dim rq As ObexListenerRequest = ctx.Request
                rep = ctx.Request.RemoteEndPoint
                ' The leading "/" is trimmed and only the last path segment of the pushed name is
                ' kept. For example, "/pics/a.jpg" becomes "a.jpg", so any folder part sent by the
                ' phone is dropped before the name is joined to the Inbox or Outbox path.
                Dim sName As String = Path.GetFileName(rq.RawUrl2.TrimStart("/"c))

                ' An object named "Upload_..." that comes from the configured admin address while
                ' PPC is active is also written to the Outbox, with the seven-character prefix
                ' removed. For example, "Upload_menu.jpg" becomes "menu.jpg". It is then stored in
                ' the Inbox under the stripped name like any other object. The address test uses
                ' VB's = operator, which Option Compare Text makes case-insensitive, and And
                ' evaluates all three tests even when an earlier one is False.
                If sName.StartsWith("Upload_") And BTsettings.PPCActive And rep.Address.ToString = BTsettings.PPCAdminAddress Then
                    sName = sName.Remove(0, 7)
                    rq.WriteFile(BTsettings.OutboxFolderPath & "\" & sName)
                    AddToList("Received new admin settings: Uploaded file:'" & sName & "'!", Bluetooth.Net.ObexStatusCode.NoContent)
                    AddToLog(eBTStatus.na, "Received new admin settings: Uploaded file:'" & sName & "'!")
                End If

                ' With UniqueReceiving on, a twelve-digit timestamp (two digits each for year
                ' through second) and an underscore are put in front of the name. Two pushes of
                ' the same name then get different Inbox files unless they arrive in the same
                ' second. From here on sName carries the prefix, so the exact "PPC_cmd.txt" test
                ' below cannot match while this option is on.
                If BTsettings.UniqueReceiving Then
                    sName = sName.Insert(0, DateTime.Now.ToString("yyMMddHHmmss") & "_")
                End If

                ' The object is saved first, and the text handling below reads it back from this
                ' same Inbox path, so both places must build the path the same way.
                rq.WriteFile(BTsettings.InboxFolderPath & "\" & sName)
                ' ContentLength64 and ContentType are the values the request carries, shown as
                ' received.
                AddToList("Received from: " & rep.Address.ToString & " - Name:" & sName & " - Length:" & rq.ContentLength64 & " - Type:" & rq.ContentType, Bluetooth.Net.ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Receiving, rep.Address.ToString, sName & " = " & Bluetooth.Net.ObexStatusCode.Ok.ToString)
                ' AddBTLogRS records the object with status Accepted, while the AddToLog call
                ' above writes Ok. Both entries describe the same stored object.
                AddBTLogRS(eBTStatus.Receiving, rep.Address.ToString, sName, rq.ContentLength64, ObexStatusCode.Accepted, "receiving")

                ' Text is extracted only when the request stream is readable and at least one of
                ' ordering, chat or PPC is on. The RSS and personal-code handlers also sit inside
                ' this block, so they do nothing while all three of those options are off, even if
                ' their own options are on.
                If rq.InputStream.CanRead And (BTsettings.OrderingFilesActive Or BTsettings.ChatActive Or BTsettings.PPCActive) Then

                    Dim strF As String
                    Dim strExt As String
                    Dim sReverseText As String
                    ' SR is declared As Object so it can hold either a BinaryReader or a
                    ' StreamReader. The ReadBytes, ReadToEnd and Close calls on it are therefore
                    ' late-bound.
                    Dim SR As Object
                    ' This is an exact name test, case-insensitive under Option Compare Text. A
                    ' PPC command file is read as raw bytes and decoded with the system's default
                    ' ANSI code page. Every other object is decoded as ASCII, which turns each
                    ' byte above 127 into "?".
                    If sName = "PPC_cmd.txt" Then
                        Dim fs As New FileStream(BTsettings.InboxFolderPath & "\" & sName, FileMode.Open, FileAccess.Read)
                        SR = New BinaryReader(fs)
                        Try
                            ' ReadBytes is given the whole file length, so the complete file
                            ' becomes one string. A read error leaves strF empty, and the handlers
                            ' below then work on "" instead of stopping the pass.
                            strF = System.Text.Encoding.Default.GetString(SR.ReadBytes(fs.Length))
                        Catch ex As Exception
                            strF = ""
                        Finally
                            ' The stream and the reader are both closed in Finally, whether or not
                            ' the read succeeded, so the Inbox file is released before any handler
                            ' below touches the folders.
                            fs.Close()
                            SR.Close()
                        End Try
                    Else
                        ' Non-command objects are read as text through a StreamReader with ASCII
                        ' encoding. A failed read again leaves strF as "" rather than ending the
                        ' pass.
                        SR = New StreamReader(BTsettings.InboxFolderPath & "\" & sName, System.Text.Encoding.ASCII)
                        Try
                            strF = SR.ReadToEnd
                        Catch ex As Exception
                            strF = ""
                        Finally
                            SR.Close()
                        End Try
                    End If
                    ' sKeyword will hold full paths of Outbox candidates, and sFindFile the bare
                    ' name of the file Smart sending chooses. Both start empty for every object.
                    Dim sKeyword() As String = Nothing
                    Dim sFindFile As String = ""
                    ' GetExtension keeps the leading dot, for example ".vcf". A longer one such as
                    ' ".html" is cut to the four characters after the dot, "html", which matches
                    ' none of the cases below and so keeps the whole text through Case Else. Case
                    ' labels compare case-insensitively under Option Compare Text, so ".TXT"
                    ' matches ".txt".
                    strExt = Path.GetExtension(sName)
                    If strExt.Length > 4 Then strExt = strExt.Substring(1, 4)
                    Select Case strExt
                        Case ".txt"
                            sReverseText = strF
                        Case ".vnt"
                            'cut BODY text
                            Dim intBodyBegin As Short = InStr(strF, "BODY")
                            ' InStr is 1-based and returns 0 when nothing is found. For a body
                            ' line "BODY;ENCODING=QUOTED-PRINTABLE:hello" followed by CR, the text
                            ' starts after the first ":" at or after BODY and ends before the next
                            ' CR, giving "hello". If BODY is missing, InStr is called with start 0
                            ' and throws. Positions are held in Short, so a position past 32767
                            ' overflows. Both errors end in the outer Catch.
                            Dim intTextBegin As Short = InStr(intBodyBegin, strF, ":") + 1
                            Dim intTextEnd As Short = InStr(intTextBegin, strF, vbCr)
                            ' Mid takes intTextEnd minus intTextBegin characters, so the CR itself
                            ' is left out. If no CR follows, InStr returns 0, the length becomes
                            ' negative and Mid raises an error that the outer Catch reports.
                            sReverseText = Mid(strF, intTextBegin, intTextEnd - intTextBegin)
                        Case ".pwi"
                            'cut text after raport title
                            Dim intTextBegin As Short = 371
                            Dim intTextEnd As Short = InStr(intTextBegin, strF, "?")
                            sReverseText = Mid(strF, intTextBegin, intTextEnd - intTextBegin)
                        Case ".vcf"
                            'cut text after heading "N:"
                            Dim intTextBegin As Short = InStr(strF, vbNewLine & "N:") + 3
                            Dim intTextEnd As Short = InStr(intTextBegin, strF, vbCr)
                            sReverseText = Mid(strF, intTextBegin, intTextEnd - intTextBegin)
                            ' Removing the ";" field separators joins the name parts with no space
                            ' between them. The text compared with Outbox file names or codes is
                            ' therefore the parts run together.
                            sReverseText = sReverseText.Replace(";", "")
                            sReverseText = sReverseText.Replace(":", "")
                        Case Else
                            ' Every other extension, including any longer than four characters,
                            ' uses the whole decoded file as the text for all handlers below.
                            sReverseText = strF
                    End Select

                    'chat
                    If BTsettings.ChatActive Then
                        Dim sChatText As String = sReverseText
                        ' Takes as many leading characters of the text as the chat keyword has
                        ' (fewer if the text is shorter) and compares both in upper case. For
                        ' example, keyword "CHAT" matches text "chat hi". A text starting with
                        ' "Chat" also counts as chat; String.StartsWith is not affected by Option
                        ' Compare Text, so that test is case-sensitive.
                        Dim sTextCompare As String = sChatText.Substring(0, Math.Min(BTsettings.ChatText.Length, sChatText.Length))
                        If sTextCompare.ToUpper = BTsettings.ChatText.ToUpper Or sChatText.StartsWith("Chat") Then
                            ' The keyword plus one more character are cut off: with keyword
                            ' "CHAT", "chat hi" becomes "hi". A text no longer than the keyword is
                            ' shorter than the removal length, so Remove throws and the outer
                            ' Catch handles the pass.
                            sChatText = sReverseText.Remove(0, BTsettings.ChatText.Length + 1)
                            Dim addr As BluetoothAddress = rep.Address
                            ' A BluetoothDeviceInfo is built from the sender's address only to get
                            ' DeviceName for the list entry and the chat window row.
                            Dim dev As New BluetoothDeviceInfo(addr)

                            AddToList("Received from... Name:" & dev.DeviceName & " - Address:" & dev.DeviceAddress.ToString & " - Text:" & sChatText, Bluetooth.Net.ObexStatusCode.Ok)
                            AddToLog(eBTStatus.Receiving, rep.Address.ToString, "Chat = '" & sChatText & "'")
                            ' Inserting at index 0 puts the newest message at the top of the chat
                            ' window list. The current time becomes the row's text, and the device
                            ' name and the message become its two subitems.
                            With formChatWindow.lvwChat.Items.Insert(0, DateTime.Now)
                                .SubItems.Add(dev.DeviceName)
                                .SubItems.Add(sChatText)
                            End With
                        End If
                    End If

                    'sending files
                    If BTsettings.OrderingFilesActive Then
                        ' Smart sending first looks for the requested file in an Outbox subfolder
                        ' chosen by device type and sends at most one file. Every other sending
                        ' type searches only the Outbox root and sends each file that matches.
                        Select Case BTsettings.SendingType
                            Case clsBT.eSendingType.Smart
                                'SMART sending
                                Dim blnSubFold As Boolean = False
                                Dim ds As New DataSet
                                ' The shared OleDb connection is locked for the whole open, query
                                ' and close sequence, so other code that locks sqlConn waits until
                                ' this lookup is done. The connection is closed again in Finally
                                ' whatever the outcome.
                                SyncLock sqlConn
                                    Try
                                        If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                                        Dim myCommand As New OleDbCommand("SELECT DeviceType FROM tblBluePrints WHERE DeviceID = ?", sqlConn)
                                        myCommand.CommandType = CommandType.Text
                                        ' The device type is looked up by the first six characters
                                        ' of the sender's address text. OleDb parameters are
                                        ' matched by position, so the name "@DeviceID" only labels
                                        ' the single "?" in the query.
                                        myCommand.Parameters.AddWithValue("@DeviceID", rep.Address.ToString.Substring(0, 6))
                                        Me.aTypeDevs.SelectCommand = myCommand
                                        Me.aTypeDevs.Fill(ds)
                                    Catch
                                        ' A failed lookup is only logged, and the code below then
                                        ' works with whatever ds holds after Fill.
                                        ErrorLogger("frmBluetoothServer_BtObexReceiving_Smart", Err)
                                    Finally
                                        If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
                                    End Try
                                End SyncLock
                                Dim intI As Short
                                ' Rows are tried in their returned order. The first DeviceType
                                ' whose Outbox subfolder exists and holds at least one file wins,
                                ' and sKeyword keeps that folder's files. A missing or empty
                                ' subfolder moves on to the next row.
                                If ds.Tables(0).Rows.Count > 0 Then
                                    For intI = 0 To ds.Tables(0).Rows.Count - 1
                                        Dim strSubFold As String = ds.Tables(0).Rows.Item(intI).Item(0).ToString
                                        If Directory.Exists(BTsettings.OutboxFolderPath & "\" & strSubFold) Then
                                            sKeyword = Directory.GetFiles(BTsettings.OutboxFolderPath & "\" & strSubFold)
                                            If sKeyword.Length > 0 Then
                                                blnSubFold = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                ' If no row gave a usable subfolder, the files in the Outbox root
                                ' become the candidates instead.
                                If blnSubFold = False Then
                                    sKeyword = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                End If
                                Dim intI2 As Integer
                                ' A candidate matches when the text equals its file name with or
                                ' without the extension, case-insensitively under Option Compare
                                ' Text. For example, "menu" and "MENU.jpg" both match "menu.jpg".
                                ' Exit For leaves intI2 on the matching index, and ReadFile
                                ' further down relies on that index.
                                For intI2 = 0 To sKeyword.Length - 1
                                    If sReverseText = Path.GetFileNameWithoutExtension(sKeyword.GetValue(intI2)) Or sReverseText = Path.GetFileName(sKeyword.GetValue(intI2)) Then
                                        sFindFile = Path.GetFileName(sKeyword.GetValue(intI2))
                                        Exit For
                                    End If
                                Next
                                ' When the subfolder gave no match, the Outbox root is searched in
                                ' the same way. sKeyword and intI2 are replaced together, so the
                                ' index still points into the array that produced the match.
                                If sFindFile.Length = 0 Then
                                    sKeyword = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                    For intI2 = 0 To sKeyword.Length - 1
                                        If sReverseText = Path.GetFileNameWithoutExtension(sKeyword.GetValue(intI2)) Or sReverseText = Path.GetFileName(sKeyword.GetValue(intI2)) Then
                                            sFindFile = Path.GetFileName(sKeyword.GetValue(intI2))
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Nothing is sent when neither search found a match. The object is
                                ' still counted as received at the end of the pass.
                                If sFindFile.Length > 0 Then
                                    StatusChanged(eBTStatus.Sending)
                                    ' The OBEX URI combines the requester's address with the bare
                                    ' file name. Because that name is taken from the match, a
                                    ' subfolder file keeps its own name.
                                    Dim uriOB As New Uri("obex://" + rep.Address.ToString + "/" + sFindFile)
                                    Dim requestOB As New ObexWebRequest(uriOB)

                                    ' ConnectionTimeout is taken as seconds and converted to
                                    ' milliseconds: 30 gives a Timeout of 30000.
                                    requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                                    ' ReadFile loads the file by its full path from sKeyword at
                                    ' intI2, which is either the subfolder array or the root
                                    ' array, depending on which search matched.
                                    requestOB.ReadFile(sKeyword.GetValue(intI2))

                                    ' The thread pauses for half a second after the file is loaded
                                    ' and before the PIN handler is set up and the request is
                                    ' sent.
                                    Thread.Sleep(500)
                                    ' auth is reset before each send so that, after an exception,
                                    ' the Catch releases only a handler created by the send that
                                    ' failed.
                                    auth = Nothing
                                    If BTsettings.PINrequest Then
                                        ' The handler is created with the device's address and the
                                        ' configured PIN before GetResponse, so it is in place for
                                        ' the whole push.
                                        auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                    End If

                                    ' GetResponse carries out the push. Its StatusCode is what the
                                    ' list, the logs and the counters below record, whatever its
                                    ' value.
                                    Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                    AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & sFindFile, responseOB.StatusCode)
                                    AddToLog(eBTStatus.Sending, rep.Address.ToString, sFindFile & " = " & responseOB.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, sFindFile, requestOB.ContentLength, responseOB.StatusCode, "receiving/sending")
                                    StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                    ' The response is closed before the handler is disposed and
                                    ' BluetoothSecurity.RemoveDevice is called for the phone's
                                    ' address, so the pairing steps follow the completed push.
                                    responseOB.Close()
                                    If BTsettings.PINrequest Then
                                        auth.Dispose()
                                        BluetoothSecurity.RemoveDevice(rep.Address)
                                    End If

                                End If

                            Case Else
                                ' For the non-Smart sending types, every Outbox root file whose
                                ' name matches the text with or without its extension is pushed,
                                ' one request each. There is no Exit For, so the text "menu" sends
                                ' both "menu.jpg" and "menu.txt".
                                sKeyword = Directory.GetFiles(BTsettings.OutboxFolderPath)
                                For intI As Integer = 0 To sKeyword.Length - 1
                                    If sReverseText = Path.GetFileNameWithoutExtension(sKeyword.GetValue(intI)) Or sReverseText = Path.GetFileName(sKeyword.GetValue(intI)) Then

                                        StatusChanged(eBTStatus.Sending)
                                        ' Each matching file is pushed under its own bare name,
                                        ' built again from sKeyword at the current loop index.
                                        Dim uriOB As New Uri("obex://" + rep.Address.ToString + "/" + Path.GetFileName(sKeyword.GetValue(intI)))
                                        Dim requestOB As New ObexWebRequest(uriOB)

                                        requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                                        requestOB.ReadFile(sKeyword.GetValue(intI))

                                        Thread.Sleep(500)
                                        ' Each file in this loop gets its own reset auth, its own
                                        ' PIN handler when PINrequest is on, and its own dispose
                                        ' and RemoveDevice after the response.
                                        auth = Nothing
                                        If BTsettings.PINrequest Then
                                            auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                        End If

                                        ' The status of each push is logged and counted
                                        ' separately, so a failure on one file does not hide the
                                        ' result of the others that went before it.
                                        Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                        AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & Path.GetFileName(sKeyword.GetValue(intI)), responseOB.StatusCode)
                                        AddToLog(eBTStatus.Sending, rep.Address.ToString, Path.GetFileName(sKeyword.GetValue(intI)) & " = " & responseOB.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, Path.GetFileName(sKeyword.GetValue(intI)), requestOB.ContentLength, responseOB.StatusCode, "receiving/sending")
                                        StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                        responseOB.Close()
                                        If BTsettings.PINrequest Then
                                            auth.Dispose()
                                            BluetoothSecurity.RemoveDevice(rep.Address)
                                        End If

                                    End If
                                Next
                        End Select
                    End If

                    'RSS feeds sending
                    If BTsettings.RSSfeedsSending Then

                        'generating new RSS feed
                        Dim strRSSfeed As String = ""
                        ' Case-insensitive under Option Compare Text. If the text is the menu
                        ' name, the reply lists the dsRSSmenu rows as "first column - second
                        ' column" instead of a feed item.
                        If sReverseText = strRSSmenuName Then
                            'choose feed from menu
                            Try
                                ' The menu format follows the received file type. ".txt" and
                                ' ".pwi" get lines ending in CR LF. ".vnt" gets "=0A", the
                                ' quoted-printable form of a line feed, because the reply goes
                                ' into a quoted-printable BODY line below. Any other type leaves
                                ' strRSSfeed empty, and nothing is sent.
                                Select Case Path.GetExtension(sName)
                                    Case ".txt", ".pwi"
                                        For intI As Integer = 0 To dsRSSmenu.Tables(0).Rows.Count - 1
                                            strRSSfeed = strRSSfeed & dsRSSmenu.Tables(0).Rows(intI)(0).ToString & " - " & dsRSSmenu.Tables(0).Rows(intI)(1).ToString & vbNewLine
                                        Next
                                    Case ".vnt"
                                        For intI As Integer = 0 To dsRSSmenu.Tables(0).Rows.Count - 1
                                            strRSSfeed = strRSSfeed & dsRSSmenu.Tables(0).Rows(intI)(0).ToString & " - " & dsRSSmenu.Tables(0).Rows(intI)(1).ToString & "=0A"
                                        Next
                                End Select
                            Catch myEx As Exception
                                ' If dsRSSmenu has no rows table or a row lacks a column, the
                                ' reply is emptied and the send below is skipped.
                                strRSSfeed = ""
                            End Try
                        Else
                            'choose random feed from category
                            Try
                                Dim xdText As XmlDocument                   'one feed full XML
                                Dim xnRSS As XmlNode = Nothing
                                Dim xnCh As XmlNode = Nothing
                                ' hTableIDX collects every position in alRSSfeedsCategory whose
                                ' category equals the text. alRSSfeedsDOC is read at the same
                                ' position, so the two lists must stay in step.
                                Dim hTableIDX As New ArrayList 'to search for all items matching to category
                                Dim intI As Integer
                                For intI = 0 To alRSSfeedsCategory.Count - 1
                                    ' This = comparison runs under Option Compare Text, so
                                    ' category names match regardless of case.
                                    If alRSSfeedsCategory.Item(intI) = sReverseText Then
                                        hTableIDX.Add(intI)
                                    End If
                                Next intI
                                'items.count found!:)
                                Randomize()
                                ' Rnd returns a value from 0 up to but not including 1, so Int of
                                ' count times Rnd gives 0 to count minus 1. With 3 matches and Rnd
                                ' 0.7, 2.1 floors to 2. With no match, count is 0, ii is 0, and
                                ' reading hTableIDX.Item(0) throws, so the feed stays empty and
                                ' nothing is sent.
                                Dim ii As Integer = Int(hTableIDX.Count * Rnd())
                                xdText = alRSSfeedsDOC.Item(hTableIDX.Item(ii)) 'take as feed matched to random category item
                                'reed feed with position ii in array list
                                intI = 0
                                For intI = 0 To xdText.ChildNodes.Count - 1
                                    ' The last top-level node named "rss" is kept. A document
                                    ' without one leaves xnRSS Nothing, and the next loop throws
                                    ' into this Try's Catch.
                                    If xdText.ChildNodes(intI).Name = "rss" Then xnRSS = xdText.ChildNodes(intI)
                                Next intI
                                intI = 0
                                For intI = 0 To xnRSS.ChildNodes.Count - 1
                                    ' In the same way, the last "channel" child of the rss node is
                                    ' kept. Without one, SelectNodes below throws and the feed is
                                    ' emptied.
                                    If xnRSS.ChildNodes(intI).Name = "channel" Then xnCh = xnRSS.ChildNodes(intI)
                                Next intI
                                'read from xmlchannel 1 title and 1 description, of a random item
                                Dim xnItems As XmlNodeList = xnCh.SelectNodes("item")
                                ' With several items, one is picked at random in the same way as
                                ' the feed. A single item is index 0. With none, nothing is added
                                ' and the feed stays empty.
                                If xnItems.Count > 1 Then
                                    Randomize()
                                    ii = Int(xnItems.Count * Rnd())
                                Else
                                    ii = 0
                                End If
                                If xnItems.Count > 0 Then
                                    Dim xdR As XmlNode = xnItems(ii)
                                    ' The reply is "title - description", with HTML removed from
                                    ' the description by StripHTML. An item missing either element
                                    ' throws, and the feed is emptied.
                                    strRSSfeed = strRSSfeed & xdR.Item("title").InnerText & " - "
                                    strRSSfeed = strRSSfeed & StripHTML(xdR.Item("description").InnerText)
                                End If
                            Catch myEx As Exception
                                strRSSfeed = ""
                            End Try
                        End If

                        'sending RSS feed
                        If strRSSfeed.Length > 0 Then
                            ' The temp file sits in the system temp folder, named with a
                            ' twelve-digit timestamp plus the extension chosen below. Its name is
                            ' also the name pushed to the phone. Two replies in the same second
                            ' share the name, and FileMode.Create overwrites the earlier file.
                            Dim strTempF As String = Path.GetTempPath & DateTime.Now.ToString("yyMMddHHmmss")
                            Select Case Path.GetExtension(sName)
                                Case ".txt"
                                    strTempF = strTempF & ".txt"
                                    ' ".txt" replies are written as UTF-16 (Encoding.Unicode),
                                    ' with the byte-order mark StreamWriter puts at the start of
                                    ' the file.
                                    Dim SRout As New StreamWriter(File.Open(strTempF, FileMode.Create), System.Text.Encoding.Unicode)
                                    SRout.Write(strRSSfeed)
                                    SRout.Close()

                                Case ".vnt"
                                    strTempF = strTempF & ".vnt"
                                    ' Without an encoding argument, StreamWriter writes UTF-8
                                    ' without a byte-order mark. The whole reply goes on one BODY
                                    ' line; menu rows joined with "=0A" stay on that line.
                                    Dim SRout As New StreamWriter(File.Open(strTempF, FileMode.Create))
                                    SRout.WriteLine("BEGIN:VNOTE")
                                    SRout.WriteLine("VERSION:1.1")
                                    SRout.WriteLine("BODY;ENCODING=QUOTED-PRINTABLE:" & strRSSfeed)
                                    SRout.WriteLine("X-IRMC-LUID:1")
                                    ' DCREATED is today's date as yyyyMMdd, then "T", then the
                                    ' current time as HHmmss.
                                    SRout.WriteLine("DCREATED:" & Format(Today, "yyyyMMdd") & "T" & Format(Now, "HHmmss"))
                                    SRout.WriteLine("END:VNOTE")
                                    SRout.Close()
                                Case ".pwi"
                                    strTempF = strTempF & ".pwi"
                                    ' The ".pwi" reply is built from three parts written back to
                                    ' back: this fixed 370-byte header (indexes 0 to 369), the
                                    ' reply text, and the fixed 42-byte trailer below. None of the
                                    ' fixed bytes depends on the text.
                                    Dim bytePWI1(369) As Byte
                                    bytePWI1(0) = &H7B
                                    bytePWI1(1) = &H5C
                                    bytePWI1(2) = &H70
                                    bytePWI1(3) = &H77
                                    bytePWI1(4) = &H69
                                    bytePWI1(5) = &H15
                                    bytePWI1(6) = &H0
                                    bytePWI1(7) = &H0
                                    bytePWI1(8) = &H1
                                    bytePWI1(9) = &H1
                                    bytePWI1(10) = &H6
                                    bytePWI1(11) = &H0
                                    bytePWI1(12) = &H0
                                    bytePWI1(13) = &H0
                                    bytePWI1(14) = &H0
                                    bytePWI1(15) = &H0
                                    bytePWI1(16) = &H2
                                    bytePWI1(17) = &H0
                                    bytePWI1(18) = &H18
                                    bytePWI1(19) = &H0
                                    bytePWI1(20) = &H1
                                    bytePWI1(21) = &H0
                                    bytePWI1(22) = &HA
                                    bytePWI1(23) = &H0
                                    bytePWI1(24) = &H1
                                    bytePWI1(25) = &H0
                                    bytePWI1(26) = &H64
                                    bytePWI1(27) = &H0
                                    bytePWI1(28) = &H64
                                    bytePWI1(29) = &H0
                                    bytePWI1(30) = &H0
                                    bytePWI1(31) = &H0
                                    bytePWI1(32) = &H0
                                    bytePWI1(33) = &H0
                                    bytePWI1(34) = &H0
                                    bytePWI1(35) = &H0
                                    bytePWI1(36) = &H1
                                    bytePWI1(37) = &H0
                                    bytePWI1(38) = &H1
                                    bytePWI1(39) = &H0
                                    bytePWI1(40) = &H0
                                    bytePWI1(41) = &H0
                                    bytePWI1(42) = &H0
                                    bytePWI1(43) = &H0
                                    bytePWI1(44) = &H0
                                    bytePWI1(45) = &H0
                                    bytePWI1(46) = &H0
                                    bytePWI1(47) = &H0
                                    bytePWI1(48) = &H0
                                    bytePWI1(49) = &H0
                                    bytePWI1(50) = &H0
                                    bytePWI1(51) = &H0
                                    bytePWI1(52) = &H54
                                    bytePWI1(53) = &H0
                                    bytePWI1(54) = &H61
                                    bytePWI1(55) = &H0
                                    bytePWI1(56) = &H68
                                    bytePWI1(57) = &H0
                                    bytePWI1(58) = &H6F
                                    bytePWI1(59) = &H0
                                    bytePWI1(60) = &H6D
                                    bytePWI1(61) = &H0
                                    bytePWI1(62) = &H61
                                    bytePWI1(63) = &H0
                                    bytePWI1(64) = &H0
                                    bytePWI1(65) = &H0
                                    bytePWI1(66) = &H0
                                    bytePWI1(67) = &H0
                                    bytePWI1(68) = &H0
                                    bytePWI1(69) = &H0
                                    bytePWI1(70) = &H0
                                    bytePWI1(71) = &H0
                                    bytePWI1(72) = &H0
                                    bytePWI1(73) = &H0
                                    bytePWI1(74) = &H0
                                    bytePWI1(75) = &H0
                                    bytePWI1(76) = &H0
                                    bytePWI1(77) = &H0
                                    bytePWI1(78) = &H0
                                    bytePWI1(79) = &H0
                                    bytePWI1(80) = &H0
                                    bytePWI1(81) = &H0
                                    bytePWI1(82) = &H0
                                    bytePWI1(83) = &H0
                                    bytePWI1(84) = &H0
                                    bytePWI1(85) = &H0
                                    bytePWI1(86) = &H0
                                    bytePWI1(87) = &H0
                                    bytePWI1(88) = &H0
                                    bytePWI1(89) = &H0
                                    bytePWI1(90) = &H0
                                    bytePWI1(91) = &H0
                                    bytePWI1(92) = &H0
                                    bytePWI1(93) = &H0
                                    bytePWI1(94) = &H0
                                    bytePWI1(95) = &H0
                                    bytePWI1(96) = &H0
                                    bytePWI1(97) = &H0
                                    bytePWI1(98) = &H0
                                    bytePWI1(99) = &H0
                                    bytePWI1(100) = &H0
                                    bytePWI1(101) = &H0
                                    bytePWI1(102) = &H0
                                    bytePWI1(103) = &H0
                                    bytePWI1(104) = &H0
                                    bytePWI1(105) = &H0
                                    bytePWI1(106) = &H0
                                    bytePWI1(107) = &H0
                                    bytePWI1(108) = &H0
                                    bytePWI1(109) = &H0
                                    bytePWI1(110) = &H0
                                    bytePWI1(111) = &H0
                                    bytePWI1(112) = &H0
                                    bytePWI1(113) = &H0
                                    bytePWI1(114) = &H0
                                    bytePWI1(115) = &H0
                                    bytePWI1(116) = &H14
                                    bytePWI1(117) = &H0
                                    bytePWI1(118) = &H4
                                    bytePWI1(119) = &H0
                                    bytePWI1(120) = &H1
                                    bytePWI1(121) = &H0
                                    bytePWI1(122) = &H0
                                    bytePWI1(123) = &H0
                                    bytePWI1(124) = &H0
                                    bytePWI1(125) = &H0
                                    bytePWI1(126) = &H15
                                    bytePWI1(127) = &H0
                                    bytePWI1(128) = &H5
                                    bytePWI1(129) = &H0
                                    bytePWI1(130) = &H1
                                    bytePWI1(131) = &H0
                                    bytePWI1(132) = &H0
                                    bytePWI1(133) = &H0
                                    bytePWI1(134) = &H0
                                    bytePWI1(135) = &H0
                                    bytePWI1(136) = &H7
                                    bytePWI1(137) = &H0
                                    bytePWI1(138) = &H6
                                    bytePWI1(139) = &H0
                                    bytePWI1(140) = &H15
                                    bytePWI1(141) = &H0
                                    bytePWI1(142) = &H50
                                    bytePWI1(143) = &H0
                                    bytePWI1(144) = &H1
                                    bytePWI1(145) = &H0
                                    bytePWI1(146) = &HD0
                                    bytePWI1(147) = &H2F
                                    bytePWI1(148) = &H0
                                    bytePWI1(149) = &H0
                                    bytePWI1(150) = &HE0
                                    bytePWI1(151) = &H3D
                                    bytePWI1(152) = &H0
                                    bytePWI1(153) = &H0
                                    bytePWI1(154) = &HF0
                                    bytePWI1(155) = &H0
                                    bytePWI1(156) = &H0
                                    bytePWI1(157) = &H0
                                    bytePWI1(158) = &HA0
                                    bytePWI1(159) = &H5
                                    bytePWI1(160) = &H0
                                    bytePWI1(161) = &H0
                                    bytePWI1(162) = &HA0
                                    bytePWI1(163) = &H5
                                    bytePWI1(164) = &H0
                                    bytePWI1(165) = &H0
                                    bytePWI1(166) = &HA0
                                    bytePWI1(167) = &H5
                                    bytePWI1(168) = &H0
                                    bytePWI1(169) = &H0
                                    bytePWI1(170) = &HA0
                                    bytePWI1(171) = &H5
                                    bytePWI1(172) = &H0
                                    bytePWI1(173) = &H0
                                    bytePWI1(174) = &H0
                                    bytePWI1(175) = &H0
                                    bytePWI1(176) = &H0
                                    bytePWI1(177) = &H0
                                    bytePWI1(178) = &H0
                                    bytePWI1(179) = &H0
                                    bytePWI1(180) = &H0
                                    bytePWI1(181) = &H0
                                    bytePWI1(182) = &H0
                                    bytePWI1(183) = &H0
                                    bytePWI1(184) = &H0
                                    bytePWI1(185) = &H0
                                    bytePWI1(186) = &H0
                                    bytePWI1(187) = &H0
                                    bytePWI1(188) = &HA
                                    bytePWI1(189) = &H0
                                    bytePWI1(190) = &H0
                                    bytePWI1(191) = &H0
                                    bytePWI1(192) = &H0
                                    bytePWI1(193) = &H0
                                    bytePWI1(194) = &H4
                                    bytePWI1(195) = &H0
                                    bytePWI1(196) = &H0
                                    bytePWI1(197) = &H0
                                    bytePWI1(198) = &H0
                                    bytePWI1(199) = &H0
                                    bytePWI1(200) = &H0
                                    bytePWI1(201) = &H0
                                    bytePWI1(202) = &H0
                                    bytePWI1(203) = &H0
                                    bytePWI1(204) = &HA
                                    bytePWI1(205) = &H0
                                    bytePWI1(206) = &H0
                                    bytePWI1(207) = &H0
                                    bytePWI1(208) = &H0
                                    bytePWI1(209) = &H0
                                    bytePWI1(210) = &H4
                                    bytePWI1(211) = &H0
                                    bytePWI1(212) = &H0
                                    bytePWI1(213) = &H0
                                    bytePWI1(214) = &H0
                                    bytePWI1(215) = &H0
                                    bytePWI1(216) = &H0
                                    bytePWI1(217) = &H0
                                    bytePWI1(218) = &H0
                                    bytePWI1(219) = &H0
                                    bytePWI1(220) = &H0
                                    bytePWI1(221) = &H0
                                    bytePWI1(222) = &H0
                                    bytePWI1(223) = &H0
                                    bytePWI1(224) = &H0
                                    bytePWI1(225) = &H0
                                    bytePWI1(226) = &H8
                                    bytePWI1(227) = &H0
                                    bytePWI1(228) = &H7
                                    bytePWI1(229) = &H0
                                    bytePWI1(230) = &H10
                                    bytePWI1(231) = &H0
                                    bytePWI1(232) = &H1
                                    bytePWI1(233) = &H0
                                    bytePWI1(234) = &H0
                                    bytePWI1(235) = &H0
                                    bytePWI1(236) = &H2
                                    bytePWI1(237) = &H0
                                    bytePWI1(238) = &H0
                                    bytePWI1(239) = &H0
                                    bytePWI1(240) = &H0
                                    bytePWI1(241) = &H0
                                    bytePWI1(242) = &H0
                                    bytePWI1(243) = &H0
                                    bytePWI1(244) = &H0
                                    bytePWI1(245) = &H0
                                    bytePWI1(246) = &H0
                                    bytePWI1(247) = &H0
                                    bytePWI1(248) = &H0
                                    bytePWI1(249) = &H0
                                    bytePWI1(250) = &H0
                                    bytePWI1(251) = &H0
                                    bytePWI1(252) = &H12
                                    bytePWI1(253) = &H0
                                    bytePWI1(254) = &H0
                                    bytePWI1(255) = &H0
                                    bytePWI1(256) = &H0
                                    bytePWI1(257) = &H0
                                    bytePWI1(258) = &H0
                                    bytePWI1(259) = &H0
                                    bytePWI1(260) = &HE4
                                    bytePWI1(261) = &H3
                                    bytePWI1(262) = &H0
                                    bytePWI1(263) = &H0
                                    bytePWI1(264) = &H53
                                    bytePWI1(265) = &H3
                                    bytePWI1(266) = &H0
                                    bytePWI1(267) = &H0
                                    bytePWI1(268) = &H0
                                    bytePWI1(269) = &H0
                                    bytePWI1(270) = &H0
                                    bytePWI1(271) = &H0
                                    bytePWI1(272) = &H0
                                    bytePWI1(273) = &H0
                                    bytePWI1(274) = &H0
                                    bytePWI1(275) = &H0
                                    bytePWI1(276) = &H2
                                    bytePWI1(277) = &H4
                                    bytePWI1(278) = &H0
                                    bytePWI1(279) = &H0
                                    bytePWI1(280) = &H53
                                    bytePWI1(281) = &H3
                                    bytePWI1(282) = &H0
                                    bytePWI1(283) = &H0
                                    bytePWI1(284) = &H0
                                    bytePWI1(285) = &H0
                                    bytePWI1(286) = &H0
                                    bytePWI1(287) = &H0
                                    bytePWI1(288) = &H0
                                    bytePWI1(289) = &H0
                                    bytePWI1(290) = &H0
                                    bytePWI1(291) = &H0
                                    bytePWI1(292) = &H0
                                    bytePWI1(293) = &H0
                                    bytePWI1(294) = &H0
                                    bytePWI1(295) = &H0
                                    bytePWI1(296) = &H40
                                    bytePWI1(297) = &H0
                                    bytePWI1(298) = &H8
                                    bytePWI1(299) = &H0
                                    bytePWI1(300) = &H8
                                    bytePWI1(301) = &H0
                                    bytePWI1(302) = &H1
                                    bytePWI1(303) = &H0
                                    bytePWI1(304) = &H0
                                    bytePWI1(305) = &H0
                                    bytePWI1(306) = &H1
                                    bytePWI1(307) = &H0
                                    bytePWI1(308) = &H0
                                    bytePWI1(309) = &H0
                                    bytePWI1(310) = &H5
                                    bytePWI1(311) = &H0
                                    bytePWI1(312) = &H0
                                    bytePWI1(313) = &H0
                                    bytePWI1(314) = &H1
                                    bytePWI1(315) = &H0
                                    bytePWI1(316) = &H0
                                    bytePWI1(317) = &H0
                                    bytePWI1(318) = &H0
                                    bytePWI1(319) = &H0
                                    bytePWI1(320) = &H0
                                    bytePWI1(321) = &H0
                                    bytePWI1(322) = &H0
                                    bytePWI1(323) = &H0
                                    bytePWI1(324) = &H0
                                    bytePWI1(325) = &H0
                                    bytePWI1(326) = &H1
                                    bytePWI1(327) = &H0
                                    bytePWI1(328) = &H5
                                    bytePWI1(329) = &H0
                                    bytePWI1(330) = &H2A
                                    bytePWI1(331) = &H0
                                    bytePWI1(332) = &H0
                                    bytePWI1(333) = &H0
                                    bytePWI1(334) = &H41
                                    bytePWI1(335) = &H0
                                    bytePWI1(336) = &H2A
                                    bytePWI1(337) = &H0
                                    bytePWI1(338) = &HA
                                    bytePWI1(339) = &H0
                                    bytePWI1(340) = &H5
                                    bytePWI1(341) = &H0
                                    bytePWI1(342) = &HC
                                    bytePWI1(343) = &H0
                                    bytePWI1(344) = &H1
                                    bytePWI1(345) = &H0
                                    bytePWI1(346) = &H0
                                    bytePWI1(347) = &H0
                                    bytePWI1(348) = &H2B
                                    bytePWI1(349) = &H0
                                    bytePWI1(350) = &H0
                                    bytePWI1(351) = &H0
                                    bytePWI1(352) = &H0
                                    bytePWI1(353) = &H0
                                    bytePWI1(354) = &H0
                                    bytePWI1(355) = &H0
                                    bytePWI1(356) = &H0
                                    bytePWI1(357) = &H0
                                    bytePWI1(358) = &H0
                                    bytePWI1(359) = &H0
                                    bytePWI1(360) = &H0
                                    bytePWI1(361) = &H0
                                    bytePWI1(362) = &H0
                                    bytePWI1(363) = &H0
                                    bytePWI1(364) = &HE5
                                    bytePWI1(365) = &H1
                                    bytePWI1(366) = &H0
                                    bytePWI1(367) = &HE6
                                    bytePWI1(368) = &HA
                                    bytePWI1(369) = &H0

                                    ' Fixed 42-byte trailer (indexes 0 to 41), written after the
                                    ' text.
                                    Dim bytePWI2(41) As Byte
                                    bytePWI2(0) = &HC4
                                    bytePWI2(1) = &H0
                                    bytePWI2(2) = &H0
                                    bytePWI2(3) = &H0
                                    bytePWI2(4) = &H0
                                    bytePWI2(5) = &H0
                                    bytePWI2(6) = &H42
                                    bytePWI2(7) = &H0
                                    bytePWI2(8) = &H2B
                                    bytePWI2(9) = &H0
                                    bytePWI2(10) = &H3
                                    bytePWI2(11) = &H0
                                    bytePWI2(12) = &H5
                                    bytePWI2(13) = &H0
                                    bytePWI2(14) = &H0
                                    bytePWI2(15) = &H0
                                    bytePWI2(16) = &H0
                                    bytePWI2(17) = &H0
                                    bytePWI2(18) = &H75
                                    bytePWI2(19) = &H0
                                    bytePWI2(20) = &HD
                                    bytePWI2(21) = &H3
                                    bytePWI2(22) = &H0
                                    bytePWI2(23) = &H0
                                    bytePWI2(24) = &H82
                                    bytePWI2(25) = &H0
                                    bytePWI2(26) = &H9
                                    bytePWI2(27) = &H0
                                    bytePWI2(28) = &H3
                                    bytePWI2(29) = &H0
                                    bytePWI2(30) = &H82
                                    bytePWI2(31) = &H0
                                    bytePWI2(32) = &H0
                                    bytePWI2(33) = &H0
                                    bytePWI2(34) = &H0
                                    bytePWI2(35) = &H0
                                    bytePWI2(36) = &H0
                                    bytePWI2(37) = &H0
                                    bytePWI2(38) = &H0
                                    bytePWI2(39) = &H0
                                    bytePWI2(40) = &H0
                                    bytePWI2(41) = &H0

                                    ' The text is converted with the system's default ANSI code
                                    ' page, the same encoding used when reading PPC command files.
                                    Dim byteText() As Byte = System.Text.Encoding.Default.GetBytes(strRSSfeed)
                                    ' BinaryWriter.Write with a byte array writes the bytes with
                                    ' no length prefix, so the file is exactly the 370 header
                                    ' bytes, the text bytes and the 42 trailer bytes. Closing in
                                    ' Finally releases the file even if a write fails.
                                    Dim bw As New System.IO.BinaryWriter(File.Open(strTempF, FileMode.Create))
                                    Try
                                        bw.Write(bytePWI1)
                                        bw.Write(byteText)
                                        bw.Write(bytePWI2)
                                    Finally
                                        bw.Close()
                                    End Try
                            End Select
                            ' The temp file is pushed with the same pattern as the ordered files:
                            ' a timeout in milliseconds, a half-second pause, an optional PIN
                            ' handler, then logging and counting of the status.
                            StatusChanged(eBTStatus.Sending)
                            Dim uriOB As New Uri("obex://" + rep.Address.ToString + "/" + Path.GetFileName(strTempF))
                            Dim requestOB As New ObexWebRequest(uriOB)

                            requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                            requestOB.ReadFile(strTempF)

                            Thread.Sleep(500)
                            auth = Nothing
                            If BTsettings.PINrequest Then
                                auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                            End If

                            Dim responseOB As ObexWebResponse = requestOB.GetResponse
                            AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & Path.GetFileName(strTempF), responseOB.StatusCode)
                            AddToLog(eBTStatus.Sending, rep.Address.ToString, Path.GetFileName(strTempF) & " = " & responseOB.StatusCode.ToString)
                            AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, Path.GetFileName(strTempF), requestOB.ContentLength, responseOB.StatusCode, "receiving/sending")
                            StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                            responseOB.Close()
                            If BTsettings.PINrequest Then
                                auth.Dispose()
                                BluetoothSecurity.RemoveDevice(rep.Address)
                            End If
                            ' The temp file is deleted only after the push and its logging
                            ' complete. An exception earlier in the pass leaves it in the temp
                            ' folder.
                            File.Delete(strTempF)
                        End If
                    End If

                    'personal codes
                    If BTsettings.PersonalSending Then
                        ' Clearing removes the rows left from the previous object, so a text that
                        ' finds no code does not reuse an old row.
                        dsPersonalSending.Clear()
                        SyncLock sqlConn
                            Try
                                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                                ' The text is looked up as a personal code in tblPersonalCodes
                                ' under the sqlConn lock. The single "?" is filled by position
                                ' with the text.
                                Dim myCommand As New OleDbCommand("SELECT CodeID,FilePath FROM tblPersonalCodes WHERE CodeID = ?", sqlConn)
                                myCommand.CommandType = CommandType.Text
                                myCommand.Parameters.AddWithValue("@CodeID", sReverseText)
                                Me.aPersonalSending.SelectCommand = myCommand
                                Me.aPersonalSending.Fill(dsPersonalSending)
                            Catch
                                ErrorLogger("frmBluetoothServer_BtListenerActive_PersonalSending", Err)
                            Finally
                                If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
                            End Try
                        End SyncLock
                        ' Only the first matching row is used. Its FilePath column is joined to
                        ' the Outbox path with "/", and GetFileName below takes the part after the
                        ' last separator as the pushed name.
                        If dsPersonalSending.Tables(0).Rows.Count > 0 Then
                            Dim dev As BluetoothDeviceInfo = Nothing
                            Dim strPersonalFile As String = BTsettings.OutboxFolderPath + "/" + dsPersonalSending.Tables(0).Rows(0).Item(1).ToString
                            StatusChanged(eBTStatus.Sending)
                            Dim addr As BluetoothAddress = rep.Address
                            dev = New BluetoothDeviceInfo(addr)
                            ' The URI uses dev.DeviceAddress, the same address as rep, and the
                            ' bare name of the personal file.
                            Dim uriOB As New Uri("obex://" + dev.DeviceAddress.ToString + "/" + Path.GetFileName(strPersonalFile))
                            Dim requestOB As New ObexWebRequest(uriOB)

                            requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                            requestOB.ReadFile(strPersonalFile)

                            Thread.Sleep(500)
                            auth = Nothing
                            If BTsettings.PINrequest Then
                                ' Same PIN handling as the other sends, keyed to
                                ' dev.DeviceAddress.
                                auth = New BluetoothWin32Authentication(dev.DeviceAddress, BTsettings.PIN)
                            End If

                            Dim responseOB As ObexWebResponse = requestOB.GetResponse
                            ' The code is deleted only when the push answered 160 or Ok, so a code
                            ' is spent only by a successful send. Any other status keeps it in the
                            ' table for another request.
                            If responseOB.StatusCode = 160 Or responseOB.StatusCode = Bluetooth.Net.ObexStatusCode.Ok Then
                                SyncLock sqlConn
                                    Try
                                        If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                                        ' The DELETE runs under the same lock-open-close pattern
                                        ' as the lookup. A failure is only logged, and the code
                                        ' then stays in the table.
                                        Dim myCommand As New OleDbCommand("DELETE FROM tblPersonalCodes WHERE CodeID = ?", sqlConn)
                                        myCommand.CommandType = CommandType.Text
                                        myCommand.Parameters.AddWithValue("@CodeID", sReverseText)
                                        myCommand.ExecuteNonQuery()
                                    Catch
                                        ErrorLogger("frmBluetoothServer_BtListenerActive_PersonalSending2", Err)
                                    Finally
                                        If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
                                    End Try
                                End SyncLock
                            End If
                            ' This entry shows the device name, where the other sends show the
                            ' address twice. The status is logged whether or not the code was
                            ' deleted.
                            AddToList("Sending to... Name:" & dev.DeviceName.ToString & " - Address:" & dev.DeviceAddress.ToString & " - File:" & Path.GetFileName(strPersonalFile), responseOB.StatusCode)
                            AddToLog(eBTStatus.Sending, dev.DeviceAddress.ToString, Path.GetFileName(strPersonalFile) & " = " & responseOB.StatusCode.ToString)
                            AddBTLogRS(eBTStatus.Sending, dev.DeviceAddress.ToString, Path.GetFileName(strPersonalFile), requestOB.ContentLength, responseOB.StatusCode, "personal file")
                            StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                            responseOB.Close()
                            If BTsettings.PINrequest Then
                                auth.Dispose()
                                BluetoothSecurity.RemoveDevice(dev.DeviceAddress)
                            End If
                        End If
                    End If

                    'Commands
                    If BTsettings.PPCActive Then

                        ' Select Case True runs the first Case whose test is True, in the order
                        ' written, so one text triggers at most one command. Contains is a String
                        ' method and stays case-sensitive under Option Compare Text. Each marker
                        ' is removed by its length from the start of the text, so the marker must
                        ' begin the text.
                        Select Case True

                            Case sReverseText.Contains("PPC:ReadFileList")
                                'send list of files
                                Dim fileArray As String() = Directory.GetFiles(strAppPath & "\Outbox")
                                StatusChanged(eBTStatus.Sending)
                                Dim uriOB As New Uri("obex-push://" + rep.Address.ToString + "/ReadFileList.txt")
                                ' With ObexWebRequest2 on an obex-push URI, the content is written
                                ' into the request stream, one bare file name per line, instead of
                                ' being loaded from a file. The Using blocks close the stream
                                ' before GetResponse sends it. No Timeout or half-second pause is
                                ' set on this path.
                                Dim requestOB As New ObexWebRequest2(uriOB)
                                Using stream As System.IO.Stream = requestOB.GetRequestStream
                                    Using sw As New System.IO.StreamWriter(stream)
                                        For i As Integer = 0 To fileArray.Length - 1
                                            sw.WriteLine(Path.GetFileName(fileArray.GetValue(i)))
                                        Next
                                    End Using
                                End Using

                                auth = Nothing
                                If BTsettings.PINrequest Then
                                    auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                End If

                                Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & "ReadFileList.txt", responseOB.StatusCode)
                                AddToLog(eBTStatus.Sending, rep.Address.ToString, "ReadFileList.txt" & " = " & responseOB.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, "ReadFileList.txt", requestOB.ContentLength, responseOB.StatusCode, "receiving/sending PPC")
                                StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                responseOB.Close()
                                If BTsettings.PINrequest Then
                                    auth.Dispose()
                                    BluetoothSecurity.RemoveDevice(rep.Address)
                                End If

                            Case sReverseText.Contains("PPC:Download-")
                                'send requested file
                                Dim strDeliv As String = sReverseText.Remove(0, 13)
                                Dim strDelivFile As String = BTsettings.OutboxFolderPath & "\" & strDeliv
                                ' IsPlainFileName turns away names containing a path separator or
                                ' other invalid character, and "." or "..", so the pushed file is
                                ' taken directly from the Outbox folder. A name that fails either
                                ' test is ignored with no reply or log entry.
                                If IsPlainFileName(strDeliv) AndAlso File.Exists(strDelivFile) Then
                                    StatusChanged(eBTStatus.Sending)
                                    Dim uriOB As New Uri("obex://" + rep.Address.ToString + "/" + strDeliv)
                                    Dim requestOB As New ObexWebRequest(uriOB)

                                    requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                                    requestOB.ReadFile(strDelivFile)

                                    Thread.Sleep(500)
                                    auth = Nothing
                                    If BTsettings.PINrequest Then
                                        auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                    End If

                                    Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                    AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & strDeliv, responseOB.StatusCode)
                                    AddToLog(eBTStatus.Sending, rep.Address.ToString, strDeliv & " = " & responseOB.StatusCode.ToString)
                                    AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, strDeliv, requestOB.ContentLength, responseOB.StatusCode, "receiving/sending PPC")
                                    StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                    responseOB.Close()
                                    If BTsettings.PINrequest Then
                                        auth.Dispose()
                                        BluetoothSecurity.RemoveDevice(rep.Address)
                                    End If
                                End If

                            Case sReverseText.Contains("PPC:Command-")
                                'SERVER SETTINGS
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    ' "PPC:Command-" is 12 characters long, so
                                    ' "PPC:Command-Lottery:True" gives "Lottery:True". Case Is =
                                    ' compares case-insensitively under Option Compare Text. A
                                    ' string not listed here changes nothing.
                                    Dim strC As String = sReverseText.Remove(0, 12)
                                    Select Case strC
                                        Case Is = "SendingTypeSingle"
                                            BTsettings.SendingType = clsBT.eSendingType.SingleFile
                                            AddToList("Received new admin settings: Sending type-Single!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Sending type-Single!")
                                        Case Is = "SendingTypeMulti"
                                            BTsettings.SendingType = clsBT.eSendingType.MultiFile
                                            AddToList("Received new admin settings: Sending type-Multi!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Sending type-Multi!")
                                        Case Is = "SendingTypeRandom"
                                            BTsettings.SendingType = clsBT.eSendingType.Random
                                            AddToList("Received new admin settings: Sending type-Random!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Sending type-Random!")
                                        Case Is = "SendingTypeSingleRandom"
                                            BTsettings.SendingType = clsBT.eSendingType.SingleRandom
                                            AddToList("Received new admin settings: Sending type-Single+Random!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Sending type-Single+Random!")
                                        Case Is = "SendingTypeSMART"
                                            BTsettings.SendingType = clsBT.eSendingType.Smart
                                            AddToList("Received new admin settings: Sending type-SMART!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Sending type-SMART!")

                                        ' The DiscoverDevsTimer commands store the number from the
                                        ' command string as written (30, 60, 120, 180 or 300).
                                        Case Is = "DiscoverDevsTimer:30"
                                            BTsettings.DiscoverDevicesTimer = 30
                                            AddToList("Received new admin settings: Discover devs timer:30sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discover devs timer:30sec.!")
                                        Case Is = "DiscoverDevsTimer:60"
                                            BTsettings.DiscoverDevicesTimer = 60
                                            AddToList("Received new admin settings: Discover devs timer:60sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discover devs timer:60sec.!")
                                        Case Is = "DiscoverDevsTimer:120"
                                            BTsettings.DiscoverDevicesTimer = 120
                                            AddToList("Received new admin settings: Discover devs timer:120sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discover devs timer:120sec.!")
                                        Case Is = "DiscoverDevsTimer:180"
                                            BTsettings.DiscoverDevicesTimer = 180
                                            AddToList("Received new admin settings: Discover devs timer:180sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discover devs timer:180sec.!")
                                        Case Is = "DiscoverDevsTimer:300"
                                            BTsettings.DiscoverDevicesTimer = 300
                                            AddToList("Received new admin settings: Discover devs timer:300sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discover devs timer:300sec.!")

                                        ' The RememberDevsTimer commands store the number from the
                                        ' command string as written (10, 20, 30, 45 or 60).
                                        Case Is = "RememberDevsTimer:10"
                                            BTsettings.RememberDevicesTimer = 10
                                            AddToList("Received new admin settings: Remember devs period:10min.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Remember devs period:10min.!")
                                        Case Is = "RememberDevsTimer:20"
                                            BTsettings.RememberDevicesTimer = 20
                                            AddToList("Received new admin settings: Remember devs period:20min.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Remember devs period:20min.!")
                                        Case Is = "RememberDevsTimer:30"
                                            BTsettings.RememberDevicesTimer = 30
                                            AddToList("Received new admin settings: Remember devs period:30min.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Remember devs period:30min.!")
                                        Case Is = "RememberDevsTimer:45"
                                            BTsettings.RememberDevicesTimer = 45
                                            AddToList("Received new admin settings: Remember devs period:45min.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Remember devs period:45min.!")
                                        Case Is = "RememberDevsTimer:60"
                                            BTsettings.RememberDevicesTimer = 60
                                            AddToList("Received new admin settings: Remember devs period:60min.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Remember devs period:60min.!")

                                        ' The command must arrive spelled "DiscoveryLenght".
                                        ' QueryLength is stored as a TimeSpan of the given
                                        ' seconds.
                                        Case Is = "DiscoveryLenght:4"
                                            BTsettings.QueryLength = TimeSpan.FromSeconds(4)
                                            AddToList("Received new admin settings: Discovery length:4sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discovery length:4sec.!")
                                        Case Is = "DiscoveryLenght:8"
                                            BTsettings.QueryLength = TimeSpan.FromSeconds(8)
                                            AddToList("Received new admin settings: Discovery length:8sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discovery length:8sec.!")
                                        Case Is = "DiscoveryLenght:12"
                                            BTsettings.QueryLength = TimeSpan.FromSeconds(12)
                                            AddToList("Received new admin settings: Discovery length:12sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discovery length:12sec.!")
                                        Case Is = "DiscoveryLenght:16"
                                            BTsettings.QueryLength = TimeSpan.FromSeconds(16)
                                            AddToList("Received new admin settings: Discovery length:16sec.!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Discovery length:16sec.!")

                                        ' Each True/False pair switches one feature flag for later
                                        ' objects. For example, "Ordering:False" stops the
                                        ' ordering handler above from running on the next object.
                                        Case Is = "Ordering:True"
                                            BTsettings.OrderingFilesActive = True
                                            AddToList("Received new admin settings: Ordering:Start!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Ordering:Start!")
                                        Case Is = "Ordering:False"
                                            BTsettings.OrderingFilesActive = False
                                            AddToList("Received new admin settings: Ordering:Stop!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Ordering:Stop!")

                                        Case Is = "PersonalSending:True"
                                            BTsettings.PersonalSending = True
                                            AddToList("Received new admin settings: Personal sending:Start!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Personal sending:Start!")
                                        Case Is = "PersonalSending:False"
                                            BTsettings.PersonalSending = False
                                            AddToList("Received new admin settings: Personal sending:Stop!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Personal sending:Stop!")

                                        Case Is = "Lottery:True"
                                            BTsettings.LottaryTicketActive = True
                                            AddToList("Received new admin settings: Lottary:Start!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Lottary:Start!")
                                        Case Is = "Lottery:False"
                                            BTsettings.LottaryTicketActive = False
                                            AddToList("Received new admin settings: Lottary:Stop!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Lottary:Stop!")

                                        Case Is = "Campaign:True"
                                            BTsettings.CampaignSending = True
                                            AddToList("Received new admin settings: Campaign sending:Start!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Campaign sending:Start!")
                                        Case Is = "Campaign:False"
                                            BTsettings.CampaignSending = False
                                            AddToList("Received new admin settings: Campaign sending:Stop!", Bluetooth.Net.ObexStatusCode.NoContent)
                                            AddToLog(eBTStatus.na, "Received new admin settings: Campaign sending:Stop!")
                                    End Select
                                    ' This runs after every command string from the admin address,
                                    ' including one that matched no case.
                                    BTsettings.ReReadServerOptionsValues()
                                End If

                            Case sReverseText.Contains("PPC:RestartReceiving")
                                'restart receiving
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    ' Like the other admin commands, a restart requested from any
                                    ' other address is ignored without a log entry.
                                    AddToList("Received new admin command: Restart receiving!", Bluetooth.Net.ObexStatusCode.NoContent)
                                    AddToLog(eBTStatus.na, "Received new admin command: Restart receiving!")
                                    ' The form's thread restarts it, so this receiving thread ends with its listener.
                                    Me.BeginInvoke(New MethodInvoker(AddressOf RestartListener))
                                End If

                            Case sReverseText.Contains("PPC:SendingStart")
                                'start sending
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    AddToList("Received new admin command: Sending start!", Bluetooth.Net.ObexStatusCode.NoContent)
                                    AddToLog(eBTStatus.na, "Received new admin command: Sending start!")
                                    ' ServerStart is called directly on this receiving thread,
                                    ' while the restart above is handed to the form's thread with
                                    ' BeginInvoke.
                                    ServerStart()
                                End If

                            Case sReverseText.Contains("PPC:SendingStop")
                                'stop sending
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    AddToList("Received new admin command: Sending stop!", Bluetooth.Net.ObexStatusCode.NoContent)
                                    AddToLog(eBTStatus.na, "Received new admin command: Sending stop!")
                                    ' ServerStop is likewise called directly on this receiving
                                    ' thread.
                                    ServerStop()
                                End If

                            Case sReverseText.Contains("PPC:DownloadSpc-")
                                'send program
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    ' "PPC:DownloadSpc-" is 16 characters long, so
                                    ' "PPC:DownloadSpc-x.cfg" gives "x.cfg". The file comes from
                                    ' the program folder (strAppPath), not the Outbox, and only
                                    ' the admin address gets it.
                                    Dim strDlSpc As String = sReverseText.Remove(0, 16)
                                    Dim strSpcFile As String = strAppPath + "\" + strDlSpc
                                    ' The same plain-name check as Download applies. A name with a
                                    ' path part, or a file that does not exist, is ignored.
                                    If IsPlainFileName(strDlSpc) AndAlso File.Exists(strSpcFile) Then
                                        StatusChanged(eBTStatus.Sending)
                                        Dim uriOB As New Uri("obex://" + rep.Address.ToString + "/" + strDlSpc)
                                        Dim requestOB As New ObexWebRequest(uriOB)

                                        requestOB.Timeout = BTsettings.ConnectionTimeout * 1000
                                        requestOB.ReadFile(strSpcFile)

                                        Thread.Sleep(500)
                                        auth = Nothing
                                        If BTsettings.PINrequest Then
                                            auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                        End If

                                        Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                        AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & strDlSpc, responseOB.StatusCode)
                                        AddToLog(eBTStatus.Sending, rep.Address.ToString, strDlSpc & " = " & responseOB.StatusCode.ToString)
                                        AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, strDlSpc, requestOB.ContentLength, responseOB.StatusCode, "receiving/sending PPC")
                                        StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                        responseOB.Close()
                                        If BTsettings.PINrequest Then
                                            auth.Dispose()
                                            BluetoothSecurity.RemoveDevice(rep.Address)
                                        End If
                                    End If
                                End If

                            Case sReverseText.Contains("PPC:DeleteFile-")
                                'delete requested file
                                If BTsettings.PPCAdminAddress = rep.Address.ToString Then
                                    ' "PPC:DeleteFile-" is 15 characters long, so
                                    ' "PPC:DeleteFile-old.jpg" deletes "old.jpg" from the Outbox
                                    ' folder. The same Remove is recomputed for the check and the
                                    ' messages and gives the same name each time.
                                    Dim strDelFile As String = BTsettings.OutboxFolderPath & "\" & sReverseText.Remove(0, 15)
                                    If IsPlainFileName(sReverseText.Remove(0, 15)) AndAlso File.Exists(strDelFile) Then
                                        File.Delete(strDelFile)
                                        AddToList("Received new admin settings: Deleted file:'" & sReverseText.Remove(0, 15) & "'!", Bluetooth.Net.ObexStatusCode.NoContent)
                                        AddToLog(eBTStatus.na, "Received new admin settings: Deleted file:'" & sReverseText.Remove(0, 15) & "'!")
                                    End If
                                End If

                            Case sReverseText.Contains("PPC:ReadSettings")
                                'send server manageable settings
                                StatusChanged(eBTStatus.Sending)
                                ' Eight lines in a fixed order: the sending type as its number,
                                ' the discover timer divided by 1000, the remember timer divided
                                ' by 60000, the query length in seconds, then the ordering,
                                ' personal, lottery and campaign flags as "True" or "False". A
                                ' reader of ReadSettings.txt depends on this order.
                                Dim uriOB As New Uri("obex-push://" + rep.Address.ToString + "/ReadSettings.txt")
                                Dim requestOB As New ObexWebRequest2(uriOB)
                                Using stream As System.IO.Stream = requestOB.GetRequestStream
                                    Using sw As New System.IO.StreamWriter(stream)
                                        sw.WriteLine(CInt(BTsettings.SendingType))
                                        ' "/" on whole numbers gives a Double, so a value that is
                                        ' not a multiple of 1000 is written with a fraction in the
                                        ' current culture's format. For example, 1500 gives 1.5.
                                        sw.WriteLine(BTsettings.DiscoverDevicesTimer / 1000)
                                        sw.WriteLine(BTsettings.RememberDevicesTimer / 60000)
                                        ' Seconds is the seconds part of the TimeSpan, which
                                        ' equals the total for the 4 to 16 second lengths the
                                        ' commands above can set.
                                        sw.WriteLine(BTsettings.QueryLength.Seconds)
                                        sw.WriteLine(BTsettings.OrderingFilesActive)
                                        sw.WriteLine(BTsettings.PersonalSending)
                                        sw.WriteLine(BTsettings.LottaryTicketActive)
                                        sw.WriteLine(BTsettings.CampaignSending)
                                    End Using
                                End Using

                                auth = Nothing
                                If BTsettings.PINrequest Then
                                    auth = New BluetoothWin32Authentication(rep.Address, BTsettings.PIN)
                                End If

                                Dim responseOB As ObexWebResponse = requestOB.GetResponse
                                AddToList("Sending to... Name:" & rep.Address.ToString & " - Address:" & rep.Address.ToString & " - File:" & "ReadSettings.txt", responseOB.StatusCode)
                                AddToLog(eBTStatus.Sending, rep.Address.ToString, "ReadSettings.txt" & " = " & responseOB.StatusCode.ToString)
                                AddBTLogRS(eBTStatus.Sending, rep.Address.ToString, "ReadSettings.txt", requestOB.ContentLength, responseOB.StatusCode, "receiving/sending PPC")
                                StatusCounter(eBTStatus.Sending, requestOB.ContentLength, responseOB.StatusCode)
                                responseOB.Close()
                                If BTsettings.PINrequest Then
                                    auth.Dispose()
                                    BluetoothSecurity.RemoveDevice(rep.Address)
                                End If

                        End Select

                    End If

                End If

                ' The object is counted as received only when the whole pass completed. An
                ' exception skips this line, and the Catch counts InternalServerError with 0 bytes
                ' instead.
                StatusCounter(eBTStatus.Receiving, rq.ContentLength64, Bluetooth.Net.ObexStatusCode.Ok)

            Catch myEx As Exception
                ' A thread abort is recognised by its message text and is neither counted nor
                ' logged as a receive error. The PIN cleanup below still runs for it.
                If Not myEx.Message = "Thread was being aborted." Then
                    StatusCounter(eBTStatus.Receiving, 0, Bluetooth.Net.ObexStatusCode.InternalServerError)
                    AddToList("Error in receiving object!", Bluetooth.Net.ObexStatusCode.NoContent)
                    AddToLog(eBTStatus.Receiving, Bluetooth.Net.ObexStatusCode.RequestTimeout.ToString)
                    ' "xxx" fills the address and name fields because the exception may have come
                    ' before either was known.
                    AddBTLogRS(eBTStatus.Receiving, "xxx", "xxx", 0, Bluetooth.Net.ObexStatusCode.BadRequest, "receiving error")
                    ExLogger("frmBluetoothServer_BtObexReceiving", Err, myEx)
                End If
                ' If a send failed after its PIN handler was created, the handler is released here
                ' and the device removed, the same steps a completed send takes.
                If auth IsNot Nothing Then
                    auth.Dispose()
                    BluetoothSecurity.RemoveDevice(rep.Address)
                End If

            Finally
                ' The Finally runs on every pass, including exceptions and the Exit Do exits, so
                ' the open count is lowered and the status returns to Connected.
                BTConnections.Receive.Open -= 1S
                UpdateLblROconns(BTConnections.Receive.Open)
                StatusChanged(eBTStatus.Connected)
            End Try

        Loop

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty name with no character from Path.GetInvalidFileNameChars,
    ''' which include "\" and "/", and which is not "." or "..". For example, "menu.jpg" passes,
    ''' while "..\menu.jpg" and "a/b" fail. Callers check with it before joining a requested name to
    ''' a folder path.
    ''' </summary>
    Private Shared Function IsPlainFileName(ByVal name As String) As Boolean
        If String.IsNullOrEmpty(name) OrElse name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return False
        ' "." and ".." contain no invalid file name characters, so they are turned away separately
        ' here.
        Return name <> "." AndAlso name <> ".."
    End Function

#End Region

End Class
