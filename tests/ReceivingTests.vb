Imports System.IO
Imports Bluetooth_server
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The server's listener as phones meet it: a file put under the stand-in's incoming\&lt;phone&gt;\
''' folder is received, and what it says drives ordering, RSS, personal codes, chat and remote
''' admin; the Admin Control window sends those commands.
''' </summary>
<Collection("Registry")>
Public Class ReceivingTests
    Implements IDisposable

    Private Const ServerKey As String = "Software\DORLALIA Software Co\BlueMarket pro\Server"
    Private Const SettingsKey As String = "Software\DORLALIA Software Co\BlueMarket pro\Settings"
    ''' <summary>
    ''' Every test instance gets its own folder, and the Inbox and Outbox fields below are built
    ''' from it before the constructor body runs, so the constructor can create them.
    ''' </summary>
    Private ReadOnly folder As String = NewServerFolder()
    Private ReadOnly inbox As String = Path.Combine(folder, "Inbox")
    Private ReadOnly outbox As String = Path.Combine(folder, "Outbox")

    ' Each test starts, and leaves, with no stored server options, as a fresh install.
    Public Sub New()
        ' Clearing the keys first removes anything an earlier run left behind if it ended before
        ' its own Dispose, so each test begins with no stored options.
        Dispose()
        ' Both folders must exist before Settings points the server at them. If they were missing,
        ' received files and pushed offers would have nowhere to go.
        Directory.CreateDirectory(inbox)
        Directory.CreateDirectory(outbox)
    End Sub

    ''' <summary>
    ''' Runs after every test. DeleteRegKey swallows its own errors, so keys that were never written
    ''' are fine.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DeleteRegKey(ServerKey)
        DeleteRegKey(SettingsKey)
        ' The Admin key holds the address that the Admin Control window stores. The second server
        ' key holds the RSS menu name written in the RSS test.
        DeleteRegKey("Software\DORLALIA Software Co\BlueMarket pro\Admin")
        DeleteRegKey("Software\QuavoVel\BlueMarket pro\Server")
    End Sub

    ' The server's settings, with the Inbox and Outbox in the test folder.
    Private Function Settings(ByVal f As frmBluetoothServer) As clsBT
        ' BTsettings is the form's settings object. Call this before StartReceiving so the
        ' listener takes files into the test Inbox and serves offers from the test Outbox.
        Dim s As clsBT = CType(GetPrivate(f, "BTsettings"), clsBT)
        s.InboxFolderPath = inbox
        s.OutboxFolderPath = outbox
        Return s
    End Function

    Private Shared Sub StartReceiving(ByVal f As frmBluetoothServer)
        ' The handler is called with its own menu item as sender, as a real click would be.
        CallPrivate(f, "mnuBtRadioReceiveStart_Click", f.mnuBtRadioReceiveStart, EventArgs.Empty)
    End Sub

    Private Shared Sub Done(ByVal f As frmBluetoothServer)
        ' Stop is run only while receiving still runs, that is while Stop is enabled. Tests that
        ' already stopped, or never started, go straight to CloseServer.
        If f.mnuBtRadioReceiveStop.Enabled Then CallPrivate(f, "mnuBtRadioReceiveStop_Click", f.mnuBtRadioReceiveStop, EventArgs.Empty)
        CloseServer(f)
    End Sub

    ' What a phone sends: a file in incoming\<phone>\.
    Private Sub Send(ByVal phone As String, ByVal name As String, ByVal content As String)
        ' The listener picks files up from folder\bluetooth\incoming\<phone>\. The folder is
        ' created on a phone's first send.
        Dim dir As String = Path.Combine(folder, "bluetooth", "incoming", phone)
        Directory.CreateDirectory(dir)
        ' WriteAllText overwrites an existing file, so sending the same name twice, such as
        ' code.txt, replaces the first content.
        File.WriteAllText(Path.Combine(dir, name), content)
    End Sub

    ' Where a file the server pushes to a phone lands.
    Private Function Pushed(ByVal phone As String, Optional ByVal name As String = "") As String
        ' With the default empty name, Path.Combine returns the phone's own folder. Tests use it
        ' with Directory.Exists to show that nothing was pushed at all.
        Return Path.Combine(folder, "bluetooth", phone, name)
    End Function

    ' Waits with the window's messages running: the listener reports through Invoke.
    ' True once n received files are wholly dealt with (the count goes up last).
    Private Shared Function Handled(ByVal f As frmBluetoothServer, ByVal n As Integer) As Boolean
        ' The label holds a running count as text, so n = 2 waits for "2". A False result means
        ' the 10 seconds that WaitFor allows by default ran out.
        Return WaitFor(Function() f.lblFilesReceivedNo.Text = CStr(n))
    End Function

    <Fact>
    Public Sub AFileAPhoneSendsIsTakenIntoTheInboxLoggedAndCountedUntilReceivingStops()
        ' The tick count makes the name differ between runs, so an older line in the shared log
        ' file cannot satisfy the log assertion below.
        Dim name As String = "note" & Environment.TickCount & ".txt"
        Dim f = OpenServer()
        Try
            Settings(f)
            StartReceiving(f)
            Assert.True(f.mnuBtRadioReceiveStop.Enabled)
            Send(Phones(0), name, "hello")
            Assert.True(Handled(f, 1))
            Assert.Equal("hello", File.ReadAllText(Path.Combine(inbox, name)))
            ' Exactly one tblBTLogRS row with StatusID 3 records this received file for this
            ' phone.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE StatusID = 3 AND DeviceID = '" & Phones(0) & "' AND FileName = '" & name & "'")))
            ' The log file's path is read from the form. Its line has the form "Receiving,
            ' <phone>, <name> = OK".
            Assert.Contains("Receiving, " & Phones(0) & ", " & name & " = OK", File.ReadAllText(CStr(GetPrivate(f, "strLogPath"))))
            ' WriteAllText writes UTF-8 without a byte order mark, so "hello" is 5 bytes, and the
            ' size label shows 5.
            Assert.Equal("5", f.lblFilesReceivedSize.Text)

            ' The worker is taken before stopping, because the stop handler may replace or clear
            ' the field.
            Dim worker As Threading.Thread = CType(GetPrivate(f, "thrListener"), Threading.Thread)
            CallPrivate(f, "mnuBtRadioReceiveStop_Click", f.mnuBtRadioReceiveStop, EventArgs.Empty)
            ' Stopping must end the listener thread, not only swap which menu items are enabled.
            Assert.True(WaitFor(Function() Not worker.IsAlive))
            Assert.True(f.mnuBtRadioReceiveStart.Enabled)
            ' Stopping is no failed transfer.
            Assert.Equal("0", f.lblFilesReceivedBadNo.Text)
            ' A stop caused by the user must not be logged or counted as a failed transfer.
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE Message = 'receiving error'")))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheReceiveLimitsHold()
        ' No receive connection allowed: no listener starts, as the log says.
        Registry.LocalMachine.CreateSubKey(ServerKey & "\Conns").SetValue("Connections receive max", "0")
        ' The limit of 0 is written before this form opens.
        Dim f = OpenServer()
        Try
            StartReceiving(f)
            ' The refusal is the first log line, with a time prefix in front of the fixed text.
            Assert.EndsWith(": Device can not receive! Max receive connections set to 0!", CStr(f.lstLog.Items(0)))
            Assert.True(f.mnuBtRadioReceiveStart.Enabled)
        Finally
            Done(f)
        End Try

        ' Two connections: two workers. A file over the size limit is refused and dropped; one
        ' within it is kept under a name made unique by the time.
        Registry.LocalMachine.CreateSubKey(ServerKey & "\Conns").SetValue("Connections receive max", "2")
        f = OpenServer()
        Try
            Dim s As clsBT = Settings(f)
            ' A limit of 10 lets through "0123456789" (10 bytes) and refuses "01234567890" (11
            ' bytes), so a size equal to the limit is accepted.
            s.ReceiveFileSizeMax = 10
            s.UniqueReceiving = True
            StartReceiving(f)
            ' With a maximum of two connections the form creates its second worker, thrReceiving.
            Assert.NotNull(GetPrivate(f, "thrReceiving"))
            Send(Phones(0), "big.txt", "01234567890")
            ' The oversized file is deleted from the phone's incoming folder instead of being
            ' moved into the Inbox. The wait ends when it is gone.
            Assert.True(WaitFor(Function() Not File.Exists(Path.Combine(folder, "bluetooth", "incoming", Phones(0), "big.txt"))))
            Send(Phones(0), "small.txt", "0123456789")
            Assert.True(Handled(f, 1))
            Dim kept() As String = Directory.GetFiles(inbox)
            ' Only the small file reaches the Inbox. UniqueReceiving prefixes its name with 12
            ' digits and an underscore, for example 123456789012_small.txt.
            Assert.Single(kept)
            Assert.Matches("^\d{12}_small\.txt$", Path.GetFileName(kept(0)))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnOrderedFileIsPushedBackFromTheOutbox()
        ' The offer must already be in the Outbox when the order comes in.
        Dim offer As String = Path.Combine(outbox, "offer.jpg")
        File.WriteAllText(offer, "picture")
        Dim f = OpenServer()
        Try
            Settings(f).OrderingFilesActive = True
            StartReceiving(f)
            ' The order's content is the bare name "offer". The server finds offer.jpg in the
            ' Outbox and pushes it to the phone that asked.
            Send(Phones(1), "order.txt", Path.GetFileNameWithoutExtension(offer))
            Assert.True(Handled(f, 1))
            Assert.Equal("picture", File.ReadAllText(Pushed(Phones(1), Path.GetFileName(offer))))
            ' The push is logged with StatusID 4, which sets it apart from the StatusID 3 used for
            ' received files.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE StatusID = 4 AND DeviceID = '" & Phones(1) & "' AND FileName = '" & Path.GetFileName(offer) & "'")))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub AKnownPersonalCodeGetsItsFileOnceAndAnUnknownOneNothing()
        ' The code row is added before the form opens. Its FilePath is relative to the Outbox.
        QueryScalar(folder, "INSERT INTO tblPersonalCodes (CodeID, FilePath) VALUES ('AB12CD34', 'coupon.jpg')")
        File.WriteAllText(Path.Combine(outbox, "coupon.jpg"), "coupon")
        Dim f = OpenServer()
        Try
            Dim s As clsBT = Settings(f)
            s.OrderingFilesActive = True
            s.PersonalSending = True
            StartReceiving(f)
            ' An unknown code is still counted as handled, but no folder for the phone is created,
            ' because nothing is pushed.
            Send(Phones(1), "code.txt", "ZZ99ZZ99")
            Assert.True(Handled(f, 1))
            Assert.False(Directory.Exists(Pushed(Phones(1))))
            ' The same file name is reused, so the known code overwrites the unknown one, and the
            ' count moves to 2.
            Send(Phones(1), "code.txt", "AB12CD34")
            Assert.True(Handled(f, 2))
            Assert.Equal("coupon", File.ReadAllText(Pushed(Phones(1), "coupon.jpg")))
            ' A code serves once.
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblPersonalCodes")))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub AChatMessageAppearsInTheChatWindow()
        Dim f = OpenServer()
        Try
            Settings(f).ChatActive = True
            StartReceiving(f)
            ' The chat window is read from the form after receiving has started with ChatActive
            ' set.
            Dim chat As frmChatWindow = CType(GetPrivate(f, "formChatWindow"), frmChatWindow)
            ' A chat file is "Chat " followed by the message. The window shows the sender's name
            ' in column 1 and the text after the prefix in column 2.
            Send(Phones(0), "chat.txt", "Chat Hello there")
            Assert.True(Handled(f, 1))
            Assert.Equal("Nokia 6300", chat.lvwChat.Items(0).SubItems(1).Text)
            Assert.Equal("Hello there", chat.lvwChat.Items(0).SubItems(2).Text)
        Finally
            Done(f)
        End Try
    End Sub

    ' The item's style sheet runs over two lines, as feeds write them.
    Private Const Feed As String = "<?xml version=""1.0""?><rss version=""2.0""><channel><title>Town</title><link>http://127.0.0.1/</link>" &
        "<description>Town news</description><language>en</language><item><title>Harbour opens</title>" &
        "<description>&lt;style&gt;p {" & vbLf & "color: navy }&lt;/style&gt;&lt;p&gt;The new &lt;b&gt;harbour&lt;/b&gt; opens today.&lt;/p&gt;</description></item></channel></rss>"

    ' A local web server handing out Feed.
    Private Shared Sub ServeFeed(ByVal result As IAsyncResult)
        ' AsyncState carries the listener that was passed to BeginGetContext, so one shared method
        ' can serve every request.
        Dim web As Net.HttpListener = CType(result.AsyncState, Net.HttpListener)
        Try
            Dim ctx As Net.HttpListenerContext = web.EndGetContext(result)
            Dim body() As Byte = Text.Encoding.UTF8.GetBytes(Feed)
            ctx.Response.OutputStream.Write(body, 0, body.Length)
            ctx.Response.Close()
            ' Re-arming after each reply lets the feed be fetched again on later requests. Once
            ' web.Close runs, EndGetContext throws, and the empty Catch ends the chain.
            web.BeginGetContext(AddressOf ServeFeed, web)
        Catch
        End Try
    End Sub

    ' The reply pushed to Phones(0) for the n-th received file, taken away once read.
    Private Function Reply(ByVal f As frmBluetoothServer, ByVal n As Integer) As String
        Assert.True(Handled(f, n))
        ' When nothing was pushed, an empty array makes Assert.Single fail with a plain count
        ' message instead of a missing-directory exception.
        Dim sent() As String = If(Directory.Exists(Pushed(Phones(0))), Directory.GetFiles(Pushed(Phones(0))), New String() {})
        Assert.Single(sent)
        ' Replies are read as UTF-16 (Encoding.Unicode), the encoding the test expects them to be
        ' written in.
        Dim answer As String = File.ReadAllText(sent(0), Text.Encoding.Unicode)
        ' Deleting the reply keeps the phone's folder down to one file, so the next call's
        ' Assert.Single sees only the new answer.
        File.Delete(sent(0))
        Return answer
    End Function

    <Fact>
    Public Sub AnRssRequestIsAnsweredWithTheMenuOrAnItemOfTheFeedFetchedFromTheWeb()
        ' A file whose content is "Menu" is answered with the list of menus.
        Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Server").SetValue("RSS menu name", "Menu")
        QueryScalar(folder, "INSERT INTO tblRSSmenu (ID, Name, [Include]) VALUES ('News', 'Town news', 1)")
        ' The feed's URL points at the local listener started below, and MenuID links the feed to
        ' the News menu row.
        QueryScalar(folder, "INSERT INTO tblRSSfeeds (Title, URL, MenuID, [Include]) VALUES ('Town', 'http://127.0.0.1:2281/feed.xml', 'News', 1)")
        Dim web As New Net.HttpListener
        web.Prefixes.Add("http://127.0.0.1:2281/")
        ' The listener must be serving before the form opens and receiving starts, because the
        ' feed is fetched then.
        web.Start()
        web.BeginGetContext(AddressOf ServeFeed, web)
        Dim f = OpenServer()
        Try
            Dim s As clsBT = Settings(f)
            s.OrderingFilesActive = True
            s.RSSfeedsSending = True
            StartReceiving(f)
            ' Requests are sent only after the log reports one channel loaded. Otherwise the first
            ' reply could be empty.
            Assert.True(WaitFor(Function() f.lstLog.Items.Cast(Of Object).Any(Function(l) l.ToString.EndsWith("Total channels: 1"))))
            Send(Phones(0), "menu.txt", "Menu")
            ' The menu answer lists one "ID - Name" line per included menu, each ending in CRLF.
            Assert.Equal("News - Town news" & vbCrLf, Reply(f, 1))
            ' The channel holds more than its item; each request still gets the item.
            For n As Integer = 2 To 3
                Send(Phones(0), "news.txt", "News")
                ' The reply is the item title, " - ", then the description as plain text. The
                ' style block is dropped even though it spans a line break, the tags are removed,
                ' and "<p>The new <b>harbour</b> opens today.</p>" becomes "The new harbour opens
                ' today.".
                Assert.Equal("Harbour opens - The new harbour opens today.", Reply(f, n))
            Next
            ' A vNote reply carries the time it was made.
            Dim asked As Date = Date.Now.AddSeconds(-1)
            ' In a vNote request the menu ID sits on the BODY line.
            Send(Phones(0), "news.vnt", "BEGIN:VNOTE" & vbCrLf & "BODY:News" & vbCrLf & "END:VNOTE" & vbCrLf)
            Assert.True(Handled(f, 4))
            Dim note As String = Directory.GetFiles(Pushed(Phones(0)))(0)
            ' "DCREATED:" is 9 characters, so Substring(9) leaves only the stamp.
            Dim made As String = File.ReadAllLines(note).Single(Function(l) l.StartsWith("DCREATED:")).Substring(9)
            ' The stamp has whole seconds only, so the lower bound is moved back one second.
            Assert.InRange(Date.ParseExact(made, "yyyyMMdd\THHmmss", Nothing), asked, Date.Now)
            File.Delete(note)

            ' A menu renamed in the RSS Explorer is answered once the receiver restarts, as the window asks.
            Dim explorer As New frmRSSExplorer
            explorer.Show()
            ' The new name is stored when the explorer closes, and the running listener only picks
            ' it up after a restart.
            explorer.txtMenuName.Text = "Topics"
            explorer.btnClose.PerformClick()
            CallPrivate(f, "mnuBtRadioReceiveStop_Click", f.mnuBtRadioReceiveStop, EventArgs.Empty)
            StartReceiving(f)
            Send(Phones(0), "menu.txt", "Topics")
            Assert.Equal("News - Town news" & vbCrLf, Reply(f, 5))
        Finally
            Done(f)
            ' The web listener closes after the server, so no fetch is cut off while the form
            ' shuts down.
            web.Close()
        End Try
    End Sub

    ' Remote admin on, with Phones(2) as the admin's address.
    Private Function Admin(ByVal f As frmBluetoothServer) As clsBT
        ' Only files from PPCAdminAddress run admin commands, and Phones(2) is used only for that
        ' role.
        Dim s As clsBT = Settings(f)
        s.PPCActive = True
        s.PPCAdminAddress = Phones(2)
        Return s
    End Function

    <Fact>
    Public Sub ACommandFromTheAdminIsRunAndReadSettingsAnswersIt()
        Dim f = OpenServer()
        Try
            Dim s As clsBT = Admin(f)
            StartReceiving(f)
            ' The command text after "Command-" chooses the setting. "SendingTypeSMART" sets
            ' SendingType to Smart.
            Send(Phones(2), "PPC_cmd.txt", "PPC:Command-SendingTypeSMART")
            Assert.True(Handled(f, 1))
            Assert.Equal(clsBT.eSendingType.Smart, s.SendingType)
            Send(Phones(2), "PPC_cmd.txt", "PPC:ReadSettings")
            Assert.True(Handled(f, 2))
            ' ReadSettings pushes eight lines back to the admin as ReadSettings.txt, and the push
            ' is logged with StatusID 4.
            Assert.Equal({"3", "60", "60", "16", "False", "False", "False", "False"}, File.ReadAllLines(Pushed(Phones(2), "ReadSettings.txt")))
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE StatusID = 4 AND DeviceID = '" & Phones(2) & "' AND FileName = 'ReadSettings.txt'")))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub SettingCommandsAreRunOnlyForTheAdminAddress()
        Dim f = OpenServer()
        Try
            Dim s As clsBT = Admin(f)
            StartReceiving(f)
            ' Each command goes in its own file. The count check after each one makes sure they
            ' are handled one at a time, in order.
            Dim commands() As String = {"DiscoverDevsTimer:120", "RememberDevsTimer:10", "DiscoveryLenght:8", "Ordering:True", "PersonalSending:True", "Lottery:True", "Campaign:True"}
            For i As Integer = 0 To commands.Length - 1
                Send(Phones(2), "PPC_cmd.txt", "PPC:Command-" & commands(i))
                Assert.True(Handled(f, i + 1))
            Next
            ' Read back from the registry in milliseconds.
            Assert.Equal(120000, s.DiscoverDevicesTimer)
            ' RememberDevsTimer is sent in minutes, so 10 becomes 10 × 60 × 1000 = 600000.
            Assert.Equal(600000L, s.RememberDevicesTimer)
            ' DiscoveryLenght is sent in seconds and read back as a TimeSpan.
            Assert.Equal(TimeSpan.FromSeconds(8), s.QueryLength)
            Assert.True(s.OrderingFilesActive And s.PersonalSending And s.LottaryTicketActive And s.CampaignSending)

            ' Sent from a phone other than the admin, the command is counted as handled, but
            ' LottaryTicketActive stays True.
            Send(Phones(0), "PPC_cmd.txt", "PPC:Command-Lottery:False")
            Assert.True(Handled(f, commands.Length + 1))
            Assert.True(s.LottaryTicketActive)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub FilesGoToAndFromTheServerOnlyForTheAdmin()
        File.WriteAllText(Path.Combine(outbox, "old.jpg"), "old")
        Dim f = OpenServer()
        ' DownloadSpc serves files beside the program.
        Dim program As String = Path.Combine(CStr(GetPrivate(f, "strAppPath")), "spc" & Environment.TickCount & ".txt")
        File.WriteAllText(program, "program")
        Try
            Admin(f)
            StartReceiving(f)
            ' An upload's target name is the file name with "Upload_" removed, so Upload_offer.txt
            ' becomes offer.txt in the Outbox. A non-admin's upload is dropped.
            Send(Phones(0), "Upload_stranger.txt", "x")
            Assert.True(Handled(f, 1))
            Assert.False(File.Exists(Path.Combine(outbox, "stranger.txt")))
            Send(Phones(2), "Upload_offer.txt", "new offer")
            Assert.True(Handled(f, 2))
            Assert.Equal("new offer", File.ReadAllText(Path.Combine(outbox, "offer.txt")))

            ' "DownloadSpc-" is followed by a file name in the program's folder. A non-admin gets
            ' nothing pushed.
            Send(Phones(0), "PPC_cmd.txt", "PPC:DownloadSpc-" & Path.GetFileName(program))
            Assert.True(Handled(f, 3))
            Assert.False(Directory.Exists(Pushed(Phones(0))))
            Send(Phones(2), "PPC_cmd.txt", "PPC:DownloadSpc-" & Path.GetFileName(program))
            Assert.True(Handled(f, 4))
            Assert.Equal("program", File.ReadAllText(Pushed(Phones(2), Path.GetFileName(program))))

            ' "DeleteFile-" names a file in the Outbox. Only the admin's request removes it.
            Send(Phones(0), "PPC_cmd.txt", "PPC:DeleteFile-old.jpg")
            Assert.True(Handled(f, 5))
            Assert.True(File.Exists(Path.Combine(outbox, "old.jpg")))
            Send(Phones(2), "PPC_cmd.txt", "PPC:DeleteFile-old.jpg")
            Assert.True(Handled(f, 6))
            Assert.False(File.Exists(Path.Combine(outbox, "old.jpg")))
        Finally
            Done(f)
            File.Delete(program)
        End Try
    End Sub

    <Fact>
    Public Sub RestartReceivingFromTheAdminLeavesOneReceivingThreadAndALiveChatWindow()
        Dim f = OpenServer()
        Try
            Admin(f).ChatActive = True
            StartReceiving(f)
            ' The first listener is kept so the test can show that the restart ended it.
            Dim before As Threading.Thread = CType(GetPrivate(f, "thrListener"), Threading.Thread)
            Send(Phones(2), "PPC_cmd.txt", "PPC:RestartReceiving")
            ' Two "Listener activated." lines mean the restart started a second listener. The wait
            ' is given 15 seconds.
            Assert.True(WaitFor(Function() f.lstLog.Items.Cast(Of Object).Count(Function(l) l.ToString.EndsWith("Listener activated.")) = 2, 15))
            ' Join returns True only if the old listener thread ended within 5 seconds, which
            ' leaves a single receiving thread.
            Assert.True(before.Join(5000))
            ' The new Chat Window belongs to the window's thread, where it paints and takes input.
            Dim chat As frmChatWindow = CType(GetPrivate(f, "formChatWindow"), frmChatWindow)
            ' InvokeRequired being False shows the recreated window was made on the test's UI
            ' thread, not on the listener thread.
            Assert.False(chat.InvokeRequired)
            Send(Phones(0), "chat.txt", "Chat Hello there")
            Assert.True(Handled(f, 2))
            Assert.Equal("Hello there", chat.lvwChat.Items(0).SubItems(2).Text)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub RemoteSendingStartAndStopDriveTheServer()
        Dim f = OpenServer()
        Try
            Dim s As clsBT = Admin(f)
            StartReceiving(f)
            ' SendingStart from a non-admin phone leaves the Start menu enabled, so the server has
            ' not started sending.
            Send(Phones(0), "PPC_cmd.txt", "PPC:SendingStart")
            Assert.True(Handled(f, 1))
            Assert.True(f.mnuServerStart.Enabled)
            Send(Phones(2), "PPC_cmd.txt", "PPC:SendingStart")
            Assert.True(Handled(f, 2))
            ' The admin's SendingStart starts the server, which shows as Start being disabled.
            Assert.False(f.mnuServerStart.Enabled)
            ' Starting runs the exe-size check, which puts the settings back to their defaults
            ' (remote admin off, Inbox beside the program): a stop sent now is not run...
            s.ReReadSettingsValues()
            ' After the settings are re-read, remote admin is off, so even the admin's stop is not
            ' run.
            Send(Phones(2), "PPC_cmd.txt", "PPC:SendingStop")
            Assert.True(Handled(f, 3))
            Assert.False(f.mnuServerStart.Enabled)
            ' ...until the stored server options are read again, as Server Options' OK does.
            s.ReReadServerOptionsValues()
            ' With the stored options read again, the same stop now re-enables Start.
            Send(Phones(2), "PPC_cmd.txt", "PPC:SendingStop")
            Assert.True(Handled(f, 4))
            Assert.True(f.mnuServerStart.Enabled)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheAdminControlWindowSendsCommandsAndShowsTheSettingsThatArrive()
        ' The Inbox path is written before the window is created.
        Registry.LocalMachine.CreateSubKey(SettingsKey).SetValue("InboxFolderPath", inbox)
        Dim flyer As String = Path.Combine(folder, "flyer.txt")
        File.WriteAllText(flyer, "sale")
        Dim a As New frmAdminControl
        a.Show()
        Try
            a.cboServerAddress.Text = Phones(1)
            ' Index 3 is shown as "SMART". The link click turns the shown text into the command.
            a.cboSendingType.SelectedIndex = 3
            CallPrivate(a, "LinkLblSendingType_Click", a.LinkLblSendingType, EventArgs.Empty)
            Assert.Equal("SMART", a.cboSendingType.Text)
            ' Each command overwrites PPC_cmd.txt in the server phone's push folder.
            Assert.Equal("PPC:Command-SendingTypeSMART", File.ReadAllText(Pushed(Phones(1), "PPC_cmd.txt")))
            a.txtFileUpload.Text = flyer
            ' The uploaded file is pushed as Upload_<name>, the prefix the server strips when it
            ' receives an upload.
            CallPrivate(a, "btnUpload_Click", a.btnUpload, EventArgs.Empty)
            Assert.Equal("sale", File.ReadAllText(Pushed(Phones(1), "Upload_flyer.txt")))

            CallPrivate(a, "btnSettingsDownload_Click", a.btnSettingsDownload, EventArgs.Empty)
            Assert.Equal("PPC:ReadSettings", File.ReadAllText(Pushed(Phones(1), "PPC_cmd.txt")))
            ' The server's answer arrives, and Refresh shows it.
            Send(Phones(1), "ReadSettings.txt", String.Join(vbCrLf, {"4", "120", "10", "8", "True", "False", "True", "False"}))
            ' The status label changes once the answer file has been received.
            Assert.True(WaitFor(Function() a.ToolStripStatusLabel1.Text = "Received file:ReadSettings.txt"))
            CallPrivate(a, "btnSettingsRefresh_Click", a.btnSettingsRefresh, EventArgs.Empty)
            ' Refresh shows the first value "4" as Single+Random, and the next three values
            ' unchanged.
            Assert.Equal({"Single+Random", "120", "10", "8"}, {a.cboSendingType.Text, a.cboDiscoverDevsTimer.Text, a.cboRememberDevsTimer.Text, a.cboDiscoveryLength.Text})
            ' The four True/False lines map in order onto Ordering, Personal Send, Lottery and
            ' Campaign Send.
            Assert.Equal({True, False, True, False}, {a.chkOrdering.Checked, a.chkPersonalSend.Checked, a.chkLottery.Checked, a.chkCampaignSend.Checked})
        Finally
            a.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EachSendLinkAndButtonOfTheAdminControlPushesItsCommandToTheSetServer()
        Dim a As New frmAdminControl
        a.Show()
        a.cboServerAddress.Text = Phones(1)
        ' The address set here outlives this window and becomes the next window's server.
        CallPrivate(a, "btnServerSet_Click", a.btnServerSet, EventArgs.Empty)
        a.Close()
        ' The address set is the next window's server.
        a = New frmAdminControl
        a.Show()
        Try
            ' Index 4 is sent as SingleRandom.
            a.cboSendingType.SelectedIndex = 4
            a.chkOrdering.Checked = True
            a.txtDeleteFileName.Text = "old.jpg"
            ' Each pair is a handler name and the exact command it must push. The other values are
            ' whatever the window shows without being set: 60, 60, 4, and unchecked boxes sent as
            ' False.
            For Each click As String() In {
                    ({"LinkLblSendingType_Click", "PPC:Command-SendingTypeSingleRandom"}),
                    ({"LinkLblDiscoverDevsTimer_Click", "PPC:Command-DiscoverDevsTimer:60"}),
                    ({"LinkLblRememberDevsTimer_Click", "PPC:Command-RememberDevsTimer:60"}),
                    ({"LinkLblDiscoveryLength_Click", "PPC:Command-DiscoveryLenght:4"}),
                    ({"LinkLblOrdering_Click", "PPC:Command-Ordering:True"}),
                    ({"LinkLblPersonalSend_Click", "PPC:Command-PersonalSending:False"}),
                    ({"LinkLblLottery_Click", "PPC:Command-Lottery:False"}),
                    ({"LinkLblCampaignSend_Click", "PPC:Command-Campaign:False"}),
                    ({"btnDownload_Click", "PPC:DownloadSpc-Database.mdb"}),
                    ({"btnDeleteFile_Click", "PPC:DeleteFile-old.jpg"})}
                ' Every handler is called with the form as sender. Because each call overwrites
                ' PPC_cmd.txt, the check after it reads only that click's command.
                CallPrivate(a, click(0), a, EventArgs.Empty)
                Assert.Equal(click(1), File.ReadAllText(Pushed(Phones(1), "PPC_cmd.txt")))
            Next
        Finally
            a.Close()
        End Try
    End Sub

End Class
