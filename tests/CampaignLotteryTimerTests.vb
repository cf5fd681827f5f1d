Imports System.Reflection
Imports Bluetooth_server
Imports Xunit

''' <summary>
''' Campaigns and the Campaign Manager, the lottery, the BT Timer window and timer sending. The server
''' runs unregistered: its exe-size check resets the server options at every start, so campaign
''' sending and the lottery are switched on in Server Options while it runs, as a user must.
''' </summary>
<Collection("Registry")>
Public Class CampaignLotteryTimerTests
    Implements IDisposable
    Private Const TimerKey As String = "Software\LansaVik Co\BlueMarket pro\Timer"
    Private Const ServerKey As String = "Software\DORLALIA Software Co\BlueMarket pro\Server"

    ''' <summary>The server options and the timer flag set here are not left to the next test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DeleteRegKey(ServerKey)
        DeleteRegKey(TimerKey)
    End Sub

    <Fact>
    Public Sub TheCampaignManagerAddsChangesAndRemovesCampaignsFromTheMenuAndFromServerOptions()
        Dim folder As String = NewServerFolder()
        Dim file As String = MakeImage(folder, "campaign.jpg")
        Dim f = OpenServer()
        Try
            Dim refusal As String = Nothing
            OpenDialog(Of frmCampaignManager)(f, "mnuCampaignManager_Click", Sub(cm)
                WhenShown(Function(mb) mb.GetType().Name = "MessageBoxForm", Sub(mb)
                    refusal = CStr(GetPrivate(mb, "msgbox_text"))
                    mb.Close()
                End Sub)
                cm.btnAdd.PerformClick()
                cm.cboSendingPeriod.SelectedIndex = 1
                cm.cboSendingType.SelectedIndex = 2
                cm.txtFileToSend.Text = file
                cm.btnAdd.PerformClick()
                cm.lvwCampaigns.Items(0).Selected = True
                cm.cboSendingType.SelectedIndex = 1
                cm.btnChange.PerformClick()
                cm.btnOK.PerformClick()
            End Sub)
            Assert.Equal("Select the file to send.", refusal)
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblCampaigns")))
            Assert.Equal("1|1|" & file & "|1", CStr(QueryScalar(folder, "SELECT SendingPeriod || '|' || SendingType || '|' || FileToSend || '|' || Active FROM tblCampaigns")))

            ' Server Options opens it beside itself, showing the same campaign.
            Dim shown As String = Nothing
            OpenDialog(Of frmServerOptions)(f, "mnuServerOptions_Click", Sub(so)
                CallPrivate(so, "LinkLblCampaignManager_LinkClicked", so, Nothing)
                Dim cm = Application.OpenForms.OfType(Of frmCampaignManager)().Single()
                shown = cm.lvwCampaigns.Items(0).SubItems(1).Text & ", " & cm.lvwCampaigns.Items(0).SubItems(4).Text
                cm.lvwCampaigns.Items(0).Selected = True
                cm.btnRemove.PerformClick()
                cm.btnClose.PerformClick()
                so.btnCancel.PerformClick()
            End Sub)
            Assert.Equal("Every day, Multi file", shown)
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblCampaigns")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub ADueCampaignSwitchesTheSendingFileForItsPeriodRestoresItAfterAndStartsAgainAtItsNextRun()
        Dim folder As String = NewServerFolder()
        Dim file As String = MakeImage(folder, "campaign.jpg")
        Dim start As Date = Stored(Date.Now.AddMinutes(-1))
        QueryScalar(folder, "INSERT INTO tblCampaigns (SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) VALUES " &
                    "(1,'" & Text(start) & "','" & Text(start.AddMinutes(2)) & "',2,'" & file & "',1)")
        Dim settings As New clsBT
        settings.CampaignSending = True
        Dim f = OpenServer()
        Try
            CallPrivate(f, "ServerStart")
            WaitFor(Function() f.lblSOconns.Text = "0" And LogCount(f, "Demo version") >= 3)
            ' Behind the exe-size check the start switched campaign sending off again, and the demo
            ' made its own image the welcome file.
            Assert.False(f.tCampaign.Enabled)
            Dim bt = CType(GetPrivate(f, "BTsettings"), clsBT)
            Dim demoFile As String = bt.WelcomeFile
            Assert.EndsWith("RIA.jpg", demoFile)
            SetServerOptions(f, Sub(so) so.chkSendCampaign.Checked = True)
            Assert.True(f.tCampaign.Enabled)

            CallPrivate(f, "tCampaign_Tick", f, EventArgs.Empty)
            Assert.Contains("Campaign started!", CStr(f.lstLog.Items(0)))
            Assert.Equal(clsBT.eSendingType.Random, bt.SendingType)
            Assert.Equal(file, bt.WelcomeFile)
            ' Started a minute late, it has a minute left.
            Assert.InRange(f.tCampaign.Interval, 1, 60000)

            ' The next tick falls at the campaign's end.
            CallPrivate(f, "tCampaign_Tick", f, EventArgs.Empty)
            Assert.Contains("Campaign finished!", CStr(f.lstLog.Items(0)))
            Assert.Equal(clsBT.eSendingType.SingleFile, bt.SendingType)
            Assert.Equal(demoFile, bt.WelcomeFile)
            Assert.Equal(start.AddDays(1), CDate(QueryScalar(folder, "SELECT DateTimeStart FROM tblCampaigns")))

            ' When its next run comes (here moved to now in the Campaign Manager), it starts again.
            OpenDialog(Of frmCampaignManager)(f, "mnuCampaignManager_Click", Sub(cm)
                cm.lvwCampaigns.Items(0).Selected = True
                cm.dtpStart.Value = start
                cm.dtpStop.Value = start.AddMinutes(2)
                cm.btnChange.PerformClick()
                cm.btnOK.PerformClick()
            End Sub)
            CallPrivate(f, "tCampaign_Tick", f, EventArgs.Empty)
            Assert.Contains("Campaign started!", CStr(f.lstLog.Items(0)))
            Assert.Equal(file, bt.WelcomeFile)
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub ACampaignThatIsOverMovesOnByItsOwnPeriodWhileAnEarlierOneRuns()
        Dim folder As String = NewServerFolder()
        Dim now As Date = Stored(Date.Now)
        ' Ordered by start: a running one-off campaign, then a weekly one that ended half an hour ago.
        QueryScalar(folder, "INSERT INTO tblCampaigns (SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) VALUES " &
                    "(0,'" & Text(now.AddHours(-2)) & "','" & Text(now.AddHours(2)) & "',0,'a.jpg',1), " &
                    "(2,'" & Text(now.AddMinutes(-90)) & "','" & Text(now.AddMinutes(-30)) & "',0,'b.jpg',1)")
        Dim f = OpenServer()
        Try
            CallPrivate(f, "ServerStart")
            SetServerOptions(f, Sub(so) so.chkSendCampaign.Checked = True)
            Assert.Equal(Text(now.AddMinutes(-90).AddDays(7)) & "|" & Text(now.AddMinutes(-30).AddDays(7)),
                         CStr(QueryScalar(folder, "SELECT DateTimeStart || '|' || DateTimeStop FROM tblCampaigns WHERE FileToSend = 'b.jpg'")))
            Assert.Equal(now.AddHours(-2), CDate(QueryScalar(folder, "SELECT DateTimeStart FROM tblCampaigns WHERE FileToSend = 'a.jpg'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheLotteryPushesTheWatermarkedPrizeToTheNthDeviceAndLogsTheWinner()
        Dim folder As String = NewServerFolder()
        ' Six phones in range, so a ticket five devices on falls in the next round.
        Dim more() As String = {"00112233AA01", "00112233AA02", "00112233AA03"}
        IO.File.AppendAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"), String.Join("", more.Select(Function(a) a & ", Nokia N95, 5243404" & vbLf)))
        Dim prize As String = MakeImage(folder, "prize.jpg")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Lottery"))
        Dim f = OpenServerIn(folder)
        Dim discovering As Threading.Thread = Nothing
        Try
            CallPrivate(f, "ServerStart")
            WaitFor(Function() f.lblSOconns.Text = "0" And LogCount(f, "Demo version") >= 6)
            SetServerOptions(f, Sub(so)
                so.chkLottaryTicket.Checked = True
                so.nudLottaryDiscNo.Value = 5
                so.txtLottaryWinFile.Text = prize
                so.chkWatermarked.Checked = True
                so.nudDiscoverTimer.Value = 5
            End Sub)
            ' The server's own discovery waits out the minute it was started with; the next rounds
            ' run as it runs them, every 5 s now. The first round sets the ticket 5 devices on: the
            ' fifth device of the round after it wins.
            discovering = New Threading.Thread(Sub() CallPrivate(f, "BtDeviceDiscover"))
            discovering.Start()
            Dim won As String = IO.Path.Combine(folder, "bluetooth", more(1), "prize.jpg")
            WaitFor(Function() IO.Directory.GetFiles(IO.Path.Combine(folder, "Lottery")).Length > 0, 20)
            Assert.Single(IO.Directory.GetFiles(IO.Path.Combine(folder, "bluetooth"), "prize.jpg", IO.SearchOption.AllDirectories))
            ' What was pushed is the watermarked copy, kept afterwards in the Lottery folder.
            Assert.NotEqual(IO.File.ReadAllBytes(prize), IO.File.ReadAllBytes(won))
            Dim kept As String = IO.Directory.GetFiles(IO.Path.Combine(folder, "Lottery")).Single()
            Assert.EndsWith("_prize.jpg", kept)
            Assert.Equal(IO.File.ReadAllBytes(kept), IO.File.ReadAllBytes(won))
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, "tmpprize.jpg")))
            Assert.Contains(f.lstLog.Items.Cast(Of Object), Function(i) CStr(i).Contains("Address:" & more(1) & " - File:prize.jpg- Lottery no:1"))
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE DeviceID = '" & more(1) & "' AND FileName = 'prize.jpg' AND Message = 'lottary'")))
        Finally
            If discovering IsNot Nothing Then discovering.Abort()
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheBTTimerWindowAddsAndRemovesScheduledSendsAndItsEnabledFlagStartsTheServersTimer()
        Dim folder As String = NewServerFolder()
        Dim file As String = MakeImage(folder, "timer.jpg")
        DeleteRegKey(TimerKey)
        Dim f = OpenServer()
        Try
            Dim listed As Integer
            OpenDialog(Of frmTimer)(f, "mnuBTtimer_Click", Sub(tw)
                tw.cboSendingPeriod.SelectedIndex = 1
                tw.dtpDateTime.Value = Date.Now.AddHours(1)
                tw.txtDeviceID.Text = Phones(1)
                tw.txtFileToSend.Text = file
                tw.btnAdd.PerformClick()
                tw.cboSendTo.SelectedIndex = 2
                tw.txtFileToSend.Text = file
                tw.btnAdd.PerformClick()
                ' Selecting a row fills the inputs, and Delete removes the row they describe.
                tw.lvwBTtimer.Items(0).Selected = True
                tw.btnDelete.PerformClick()
                tw.btnRefresh.PerformClick()
                listed = tw.lvwBTtimer.Items.Count
                tw.chkEnabled.Checked = True
                tw.btnClose.PerformClick()
            End Sub)
            Assert.Equal(1, listed)
            Assert.Equal("1|0|" & Phones(1) & "|0|" & file, CStr(QueryScalar(folder, "SELECT SendingPeriod || '|' || SendTo || '|' || DeviceID || '|' || SendingFileType || '|' || FileToSend FROM tblBTTimer")))
            Assert.True(f.tBtTimer.Enabled)
            Assert.Equal(1, f.lblActTimer.ImageIndex)

            OpenDialog(Of frmTimer)(f, "mnuBTtimer_Click", Sub(tw)
                tw.chkEnabled.Checked = False
                tw.btnClose.PerformClick()
            End Sub)
            Assert.False(f.tBtTimer.Enabled)
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub AtTheirTimesTheServerPushesEachScheduledFileOnceToItsDevice()
        Dim folder As String = NewServerFolder()
        Dim file As String = MakeImage(folder, "timer.jpg")
        AddTimerRow(folder, 0, 0, Phones(0), 0, file, 2)
        AddTimerRow(folder, 0, 0, Phones(1), 0, file, 1)
        Dim f = OpenServer()
        Try
            CallPrivate(f, "BtTimerCheck")
            ' While a discovery runs, a due entry waits for a later tick and the window stays free.
            SetDiscovering(f, 1)
            Dim discoveryEnds As Task = Task.Delay(4000).ContinueWith(Sub(t) SetDiscovering(f, 0))
            Dim watch As Stopwatch = Stopwatch.StartNew()
            CallPrivate(f, "tBtTimer_Tick", f, EventArgs.Empty)
            Assert.InRange(watch.ElapsedMilliseconds, 0, 2000)
            Assert.True(f.tBtTimer.Enabled)
            discoveryEnds.Wait()
            For Each phone As String In {Phones(0), Phones(1)}
                CallPrivate(f, "tBtTimer_Tick", f, EventArgs.Empty)
                WaitFor(Function() f.lblSOconns.Text = "0" And LogHas(f, phone & " - File:timer.jpg"))
            Next
            For Each phone As String In {Phones(0), Phones(1)}
                Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(IO.Path.Combine(folder, "bluetooth", phone, "timer.jpg")))
                Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE DeviceID = '" & phone & "' AND Message = 'timer single selected'")))
            Next
            Assert.False(IO.Directory.Exists(IO.Path.Combine(folder, "bluetooth", Phones(2))))
            ' One-off entries are done once sent, and the timer stops with none left.
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTTimer")))
            Assert.False(f.tBtTimer.Enabled)
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TimerRandomSendingPicksAmongAllOutboxFilesTheLastOneIncluded()
        Dim folder As String = NewServerFolder()
        Dim outbox As String = IO.Path.Combine(folder, "Outbox")
        IO.Directory.CreateDirectory(outbox)
        IO.File.WriteAllText(IO.Path.Combine(outbox, "one.txt"), "one")
        IO.File.WriteAllText(IO.Path.Combine(outbox, "two.txt"), "two")
        Dim f = OpenServerIn(folder)
        Try
            SetServerOptions(f, Sub(so) so.rbSendRandom.Checked = True)
            For i As Integer = 1 To 20
                AddTimerRow(folder, 0, 0, Phones(0), 1, "")
                CallPrivate(f, "BtTimerCheck")
                CallPrivate(f, "tBtTimer_Tick", f, EventArgs.Empty)
                WaitFor(Function() f.lblSOconns.Text = "0" And CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTTimer")) = 0)
                Threading.Thread.Sleep(20)
            Next
            Assert.Equal(20L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE Message = 'timer single server random file'")))
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", Phones(0), "one.txt")))
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", Phones(0), "two.txt")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TimerSingleAndRandomToAllDevicesSendsToEachDevice()
        Dim folder As String = NewServerFolder()
        Dim welcome As String = MakeImage(folder, "welcome.jpg")
        Dim outbox As String = IO.Path.Combine(folder, "Outbox")
        IO.Directory.CreateDirectory(outbox)
        IO.File.WriteAllText(IO.Path.Combine(outbox, "offer.txt"), "offer")
        AddTimerRow(folder, 0, 2, "", 1, "")
        Dim f = OpenServerIn(folder)
        Try
            SetServerOptions(f, Sub(so)
                so.rbSendSingleRandom.Checked = True
                so.txtWelcomeFile.Text = welcome
            End Sub)
            CallPrivate(f, "btnDiscover_Click", f, EventArgs.Empty)
            CallPrivate(f, "BtTimerCheck")
            CallPrivate(f, "tBtTimer_Tick", f, EventArgs.Empty)
            WaitFor(Function() f.lblSOconns.Text = "0" And CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTTimer")) = 0, 15)
            For Each phone As String In Phones
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", phone, "welcome.jpg")), phone)
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", phone, "offer.txt")), phone)
            Next
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TimerSmartSendingToTheActiveDevicesReachesEachOfThemAndEndsTheEntry()
        Dim folder As String = NewServerFolder()
        Dim outbox As String = IO.Path.Combine(folder, "Outbox")
        IO.Directory.CreateDirectory(outbox)
        IO.File.WriteAllText(IO.Path.Combine(outbox, "offer.txt"), "offer")
        AddTimerRow(folder, 0, 1, "", 1, "")
        Dim f = OpenServerIn(folder)
        Try
            SetServerOptions(f, Sub(so) so.rbSendSmart.Checked = True)
            ' The three phones in range are the active devices, as a discovery leaves them.
            Dim active As ArrayList = CType(GetPrivate(f, "alActiveBTdevices"), ArrayList)
            For Each phone As String In Phones
                active.Add(New Bluetooth.Net.Sockets.BluetoothDeviceInfo(Bluetooth.Net.BluetoothAddress.Parse(phone)))
            Next
            CallPrivate(f, "BtTimerCheck")
            CallPrivate(f, "tBtTimer_Tick", f, EventArgs.Empty)
            WaitFor(Function() f.lblSOconns.Text = "0" And CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTTimer")) = 0, 15)
            For Each phone As String In Phones
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", phone, "offer.txt")), phone)
            Next
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTTimer")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    ''' <summary>
    ''' Under the test host the program's folder would be the host's; the server here runs from the
    ''' test's folder instead, so what it keeps beside itself (Outbox, Lottery, tmp files, its log)
    ''' lands there.
    ''' </summary>
    Private Shared Function OpenServerIn(ByVal folder As String) As frmBluetoothServer
        Dim f As New frmBluetoothServer
        SetPrivate(f, "strAppPath", folder)
        SetPrivate(f, "strLogPath", IO.Path.Combine(folder, "ServerLog.txt"))
        SetPrivate(GetPrivate(f, "BTsettings"), "strAppPath", folder)
        f.Show()
        WaitFor(Function() f.Visible)
        Return f
    End Function

    ''' <summary>Server ▸ Options as the user uses it: the dialog is changed and closed with OK.</summary>
    Private Shared Sub SetServerOptions(ByVal f As frmBluetoothServer, ByVal change As Action(Of frmServerOptions))
        OpenDialog(Of frmServerOptions)(f, "mnuServerOptions_Click", Sub(so)
            change(so)
            so.btnOK.PerformClick()
        End Sub)
    End Sub

    ''' <summary>
    ''' Calls the handler that shows a modal dialog and runs action on the dialog once it is up. A
    ''' failing action closes the dialog and fails the test.
    ''' </summary>
    Private Shared Sub OpenDialog(Of T As Form)(ByVal f As frmBluetoothServer, ByVal handler As String, ByVal action As Action(Of T))
        Dim failure As Exception = Nothing
        WhenShown(Function(fo) TypeOf fo Is T, Sub(fo)
            Try
                action(CType(fo, T))
            Catch ex As Exception
                failure = ex
                fo.Close()
            End Try
        End Sub)
        CallPrivate(f, handler, f, EventArgs.Empty)
        If failure IsNot Nothing Then Throw New Exception("In " & GetType(T).Name & ": " & failure.ToString())
    End Sub

    ''' <summary>Runs action once on the first shown form that matches; gives up after 10 s.</summary>
    Private Shared Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim poll As New Windows.Forms.Timer With {.Interval = 50}
        Dim until As Date = Date.Now.AddSeconds(10)
        AddHandler poll.Tick, Sub()
            Dim fo As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso match(x))
            If fo Is Nothing And Date.Now < until Then Exit Sub
            poll.Stop()
            If fo IsNot Nothing Then action(fo)
        End Sub
        poll.Start()
    End Sub

    Private Shared Function LogHas(ByVal f As frmBluetoothServer, ByVal text As String) As Boolean
        Return LogCount(f, text) > 0
    End Function

    Private Shared Function LogCount(ByVal f As frmBluetoothServer, ByVal text As String) As Integer
        Return f.lstLog.Items.Cast(Of Object).Count(Function(i) CStr(i).Contains(text))
    End Function

    ' Sets the count of running discoveries, as a discovery's start and end do.
    Private Shared Sub SetDiscovering(ByVal f As frmBluetoothServer, ByVal open As Short)
        Dim connections As frmBluetoothServer.sConnections = GetPrivate(f, "BTConnections")
        connections.Discover.Open = open
        SetPrivate(f, "BTConnections", connections)
    End Sub

    Private Shared Sub AddTimerRow(ByVal folder As String, ByVal period As Integer, ByVal sendTo As Integer, ByVal device As String, ByVal fileType As Integer, ByVal file As String, Optional ByVal minutesAgo As Integer = 1)
        QueryScalar(folder, "INSERT INTO tblBTTimer (SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (" &
                    period & ",'" & Text(Date.Now.AddMinutes(-minutesAgo)) & "'," & sendTo & ",'" & device & "'," & fileType & ",'" & file & "')")
    End Sub

    ''' <summary>
    ''' A JPEG that states its resolution (96 dpi in its JFIF header), as cameras and editors write
    ''' them; the watermark copies the resolution over.
    ''' </summary>
    Private Shared Function MakeImage(ByVal folder As String, ByVal name As String) As String
        Dim path As String = IO.Path.Combine(folder, name)
        Using b As New Bitmap(160, 120)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.SteelBlue)
            End Using
            b.Save(path, Imaging.ImageFormat.Jpeg)
        End Using
        Dim bytes() As Byte = IO.File.ReadAllBytes(path)
        bytes(13) = 1 : bytes(15) = 96 : bytes(17) = 96
        IO.File.WriteAllBytes(path, bytes)
        Return path
    End Function

    ''' <summary>Dates are stored as text in whole seconds.</summary>
    Private Shared Function Stored(ByVal d As Date) As Date
        Return New Date(d.Year, d.Month, d.Day, d.Hour, d.Minute, d.Second)
    End Function

    Private Shared Function Text(ByVal d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
End Class
