Imports Bluetooth_server
Imports Xunit

<Collection("Registry")>
Public Class ServerJobsTests

    <Fact>
    Public Sub TheRadioModeMenuSetsTheModeAndRefreshReadsTheRadioAgain()
        ' A fresh server folder comes with bluetooth\radio.txt, whose lines are the radio address,
        ' its name and its mode.
        Dim folder As String = NewServerFolder()
        Dim radioFile As String = IO.Path.Combine(folder, "bluetooth", "radio.txt")
        Dim f = OpenServer()
        Try
            Assert.Equal("Unknown", f.lblBTManufacturer.Text)
            Assert.Equal("DesktopComputer", f.lblBTClassOfDevice.Text)
            Assert.Equal("True", f.lblBTDeviceSupported.Text)
            Assert.Equal("Discoverable", f.lblBTDeviceMode.Text)

            ' The mode items act as one choice: clicking PowerOff checks it, unchecks Discoverable
            ' and updates lblBTDeviceMode.
            f.mnuBtRadioModePowerOff.PerformClick()
            Assert.Equal("PowerOff", f.lblBTDeviceMode.Text)
            Assert.True(f.mnuBtRadioModePowerOff.Checked)
            Assert.False(f.mnuBtRadioModeDiscoverable.Checked)
            f.mnuBtRadioModeConnectable.PerformClick()
            ' The chosen mode is written to the third line of radio.txt (index 2).
            Assert.Equal("Connectable", IO.File.ReadAllLines(radioFile)(2))
            Assert.Equal("Connectable", f.lblBTDeviceMode.Text)

            ' Rewrites the radio file behind the form's back; the refresh button must re-read it,
            ' update the labels and menu checks, and store the new name in tblBTRadio.
            IO.File.WriteAllText(radioFile, RadioAddress & vbLf & "Renamed Radio" & vbLf & "Discoverable" & vbLf)
            f.btnRadioRefresh.PerformClick()
            Assert.Equal("Renamed Radio", f.lblBTDeviceName.Text)
            Assert.True(f.mnuBtRadioModeDiscoverable.Checked)
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTRadio WHERE Name = 'Renamed Radio'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub WithoutARadioTheProgramSaysSoAndRefusesToDiscoverOrStart()
        Dim folder As String = NewServerFolder()
        ' Without radio.txt the radio counts as not connected.
        IO.File.Delete(IO.Path.Combine(folder, "bluetooth", "radio.txt"))
        Dim f = OpenServer()
        Try
            Assert.True(f.Visible)
            ' New log lines go in at index 0; the not-connected warning is found at index 1 after
            ' the start-up logged another line above it.
            Assert.Contains("Bluetooth dongle is not connected!", CStr(f.lstLog.Items(1)))
            Assert.Equal("", f.txtBTDeviceAddress.Text)
            Assert.Equal("Not Connected", f.sbpRadioStatus.Text)
            f.btnDiscover.PerformClick()
            Assert.EndsWith("Device not connected!", CStr(f.lstLog.Items(0)))
            f.mnuServerStart.PerformClick()
            Assert.Contains("Device not connected! Try to initialize radio again", CStr(f.lstLog.Items(0)))
            ' Start stays enabled because the refused start never switched the server on.
            Assert.True(f.mnuServerStart.Enabled)
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub DiscoverFillsTheDeviceComboLogsTheInquiryAndReadInfoShowsTheSelectedDevice()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            ' Points the form's program folder and log path at the test folder, so ServerLog.txt
            ' can be read from there.
            UseFolderAsProgramFolder(f, folder)
            f.btnDiscover.PerformClick()
            ' The fresh folder's devices.txt lists the three Phones addresses. The first one found
            ' fills the device labels.
            Assert.Equal(3, f.cbDevices.Items.Count)
            Assert.Equal("Nokia 6300", f.lblDevName.Text)
            Assert.Equal(Phones(0), f.txtDevAddress.Text)
            Assert.Equal("SmartPhone", f.lblDevClass.Text)
            f.cbDevices.SelectedIndex = 1
            Assert.Equal("Samsung D900", f.lblDevName.Text)
            ' devices.txt lines read "address, name, class". The file now holds only Phones(1)
            ' with a new name, which Read Info picks up for the selected device.
            IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"), Phones(1) & ", Samsung D900 Renamed, 5243404" & vbLf)
            f.btnDeviceReadInfo.PerformClick()
            Assert.Equal("Samsung D900 Renamed", f.lblDevName.Text)

            ' A second inquiry, started from the menu, replaces the combo's contents with the one
            ' device left.
            f.mnuBtDeviceDiscover.PerformClick()
            Assert.Equal(1, f.cbDevices.Items.Count)
            ' Each inquiry adds one tblBTLogD row with its device count and a message naming what
            ' started it: the button gives 3 found, the menu 1.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogD WHERE DevFound = 3 AND Success AND Message = 'client discover button click'")))
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogD WHERE DevFound = 1 AND Message = 'client discover menu click'")))
            Assert.Contains("Searching, Devices found.: , 3", IO.File.ReadAllText(IO.Path.Combine(folder, "ServerLog.txt")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub SendPushesTheChosenFileToTheSelectedDeviceWithProgressCountersAndLogEachTime()
        Dim folder As String = NewServerFolder()
        Dim file As String = IO.Path.Combine(folder, "clip.3gp")
        ' VB array bounds are inclusive, so New Byte(199999) is 200000 bytes, the progress maximum
        ' expected below.
        IO.File.WriteAllBytes(file, New Byte(199999) {})
        Dim f = OpenServer()
        Try
            f.btnDiscover.PerformClick()
            ' Index 2 selects Phones(2), under whose folder the pushed copy appears.
            f.cbDevices.SelectedIndex = 2
            For sent As Integer = 1 To 2
                Dim sending = SendManually(f, file)
                ' Mid-push the abort link is shown and progress has moved past 0; each send must
                ' then end within 10 s and raise the sent count by one.
                Assert.True(WaitFor(Function() f.LinkLblAbort.Visible AndAlso f.progressRS.Value > 0, 5), "no progress shown in send " & sent)
                Assert.Equal(200000, f.progressRS.Maximum)
                Assert.True(WaitFor(Function() Not sending.IsAlive, 10), "send " & sent & " never ended")
                Assert.Equal(CStr(sent), f.lblFilesSentNo.Text)
            Next
            ' Two sends of 200000 bytes give a sent size of 400000, and the progress bar is hidden
            ' again afterwards.
            Assert.Equal("400000", f.lblFilesSentSize.Text)
            Assert.False(f.progressRS.Visible)
            Assert.Equal(200000L, New IO.FileInfo(IO.Path.Combine(folder, "bluetooth", Phones(2), "clip.3gp")).Length)
            ' Each finished push adds a tblBTLogRS row with status 4, the device, the file name
            ' and size, OBEX status 160 and the message 'client'. Two sends give two rows.
            Assert.Equal(2L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE StatusID = 4 AND DeviceID = '" & Phones(2) & "' AND FileName = 'clip.3gp' AND FileSize = 200000 AND ObexStatus = 160 AND Message = 'client'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnAbortedSendAndASendToADeviceThatLeftEndInTheErrorPath()
        Dim folder As String = NewServerFolder()
        Dim file As String = IO.Path.Combine(folder, "film.avi")
        ' 4000000 bytes keeps the push running long enough to abort it while progress is showing.
        IO.File.WriteAllBytes(file, New Byte(3999999) {})
        Dim f = OpenServer()
        Try
            f.btnDiscover.PerformClick()
            Dim sending = SendManually(f, file)
            Assert.True(WaitFor(Function() f.LinkLblAbort.Visible AndAlso f.progressRS.Value > 0, 5))
            ' The abort link's click handler is called directly; the send thread must then end
            ' within 5 s, count one error and leave no file on the phone.
            CallPrivate(f, "LinkLblAbort_Click", f.LinkLblAbort, EventArgs.Empty)
            Assert.True(WaitFor(Function() Not sending.IsAlive, 5))
            Assert.Equal("1", f.lblFilesErrorNo.Text)
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", Phones(0), "film.avi")))

            ' The phone leaves the range between discovery and the push: its call goes unanswered.
            IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"), "")
            sending = SendManually(f, file)
            ' An unanswered push takes longer to fail, hence the wait of up to 15 s.
            Assert.True(WaitFor(Function() Not sending.IsAlive, 15))
            Assert.Equal("2", f.lblFilesErrorNo.Text)
            Assert.Equal("0", f.lblFilesSentNo.Text)
            Assert.EndsWith("Error sending.", CStr(f.lstLog.Items(0)))
            ' Both failures are logged for Phones(0) with size 0, OBEX status 64 and 'client error
            ' sending', and no send counts as sent.
            Assert.Equal(2L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE DeviceID = '" & Phones(0) & "' AND FileSize = 0 AND ObexStatus = 64 AND Message = 'client error sending'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub StartPushesTheDemoImageToEachDeviceFoundOnceAndStopEndsTheCycleSoTheNextStartRunsAgain()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            UseFolderAsProgramFolder(f, folder)
            f.mnuServerStart.PerformClick()
            ' The cycle is done when all three devices sit in the not-active list and no push is
            ' still open.
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 3 AndAlso SendsOpen(f) = 0, 10))
            For Each phone As String In Phones
                Assert.Equal(37596L, New IO.FileInfo(IO.Path.Combine(folder, "bluetooth", phone, "RIA.jpg")).Length)
            Next
            Assert.Equal(0, f.lstActiveDevices.Items.Count)
            Assert.Equal("3", f.lblFilesSentNo.Text)
            ' Three pushes of the 37596-byte demo image total 3 × 37596 = 112788.
            Assert.Equal("112788", f.lblFilesSizeTotal.Text)
            Assert.Equal(3L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE FileName = 'RIA.jpg' AND FileSize = 37596 AND ObexStatus = 160 AND Message = 'server single file'")))
            Assert.Equal(3L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTDevices")))
            ' One server inquiry gives a single tblBTLogD row covering all three devices.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogD WHERE DevFound = 3 AND DevActive = 3 AND Message = 'server'")))
            ' \w{12} matches each 12-character device address on a successful-send line in
            ' ServerLog.txt, one per phone.
            Assert.Equal(3, Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(IO.Path.Combine(folder, "ServerLog.txt")), "Sending, \w{12}, RIA.jpg = OK, Final").Count)
            ' thrDiscovering is read from the form's private field so the test can watch it sleep
            ' and then join it.
            Dim discovering As Threading.Thread = GetPrivate(f, "thrDiscovering")
            Assert.True(f.tDiscoverDevices.Enabled And f.tDiscoverPause.Enabled And f.tRememberDevices.Enabled)
            ' While the cycle sleeps, the pause bar counts down to the next inquiry.
            Assert.True(WaitFor(Function() discovering.ThreadState = Threading.ThreadState.WaitSleepJoin, 5))
            ' One pause tick moves pbDiscoverPause to the label's value minus one, on a bar whose
            ' maximum is 60.
            Dim pause As Integer = CInt(f.lblTdiscover.Text)
            CallPrivate(f, "tDiscoverPause_Tick", f.tDiscoverPause, EventArgs.Empty)
            Assert.Equal(pause - 1, f.pbDiscoverPause.Value)
            Assert.Equal(60, f.pbDiscoverPause.Maximum)

            f.mnuServerStop.PerformClick()
            ' Stop must end the discovery thread within 5 s and disable all three timers, so that
            ' Start can run again.
            Assert.True(discovering.Join(5000))
            Assert.False(f.tDiscoverDevices.Enabled Or f.tDiscoverPause.Enabled Or f.tRememberDevices.Enabled)
            Assert.True(f.mnuServerStart.Enabled)

            ' The next start runs a new cycle; the devices already served stay in the not-active list and get nothing.
            f.mnuServerStart.PerformClick()
            ' The total-discovered label keeps counting across cycles (3 + 3 = 6). The three
            ' already served are listed as inactive in tblBTLogD, and tblBTLogRS stays at 3 rows,
            ' so no new push was made.
            Assert.True(WaitFor(Function() f.lblNoTotalDiscoveredDev.Text = "6" AndAlso f.lblNoNotActiveDev.Text = "3", 10))
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogD WHERE DevInactive = 3")))
            Assert.Equal(3L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub InClientModeOneCycleServingThreePhonesRecordsEachInTheSentListAndTheTransferLog()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        ' The settings object is fetched before the start, so its working type can be changed
        ' while the cycle waits.
        Dim settings As clsBT = CType(GetPrivate(f, "BTsettings"), clsBT)
        Try
            UseFolderAsProgramFolder(f, folder)
            f.mnuServerStart.PerformClick()
            ' The start put the default working type in force; the cycle waits on this thread, so it runs as a client.
            settings.WorkingType = clsBT.eWorkingType.Client
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 3 AndAlso SendsOpen(f) = 0, 10))
            ' In client mode each served phone also gets a row in tblTMPClientSentList, besides
            ' its transfer row.
            Assert.Equal(3L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblTMPClientSentList")))
            Assert.Equal(3L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS")))
        Finally
            ' Puts the Server working type back before the form is closed.
            settings.WorkingType = clsBT.eWorkingType.Server
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub UnregisteredTheServerSendsOnlyTheDemoImageOfItsOwnSizeAndStopsPast500KB()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            UseFolderAsProgramFolder(f, folder)
            ' A 1000-byte file in place of the demo image differs in size from the real one, so
            ' the unregistered server refuses it and no phone folder is created.
            IO.File.WriteAllBytes(IO.Path.Combine(folder, "RIA.jpg"), New Byte(999) {})
            f.mnuServerStart.PerformClick()
            Assert.True(WaitFor(Function() f.lstLog.Items.Count > 4 AndAlso SendsOpen(f) = 0, 10))
            Assert.EndsWith("Demo version. Register to get full version!", CStr(f.lstLog.Items(0)))
            Assert.False(IO.Directory.Exists(IO.Path.Combine(folder, "bluetooth", Phones(0))))
            f.mnuServerStop.PerformClick()

            ' The real demo image is restored, overwriting the 1000-byte file.
            IO.File.Copy(IO.Path.Combine(ProgramsFolder, "RIA.jpg"), IO.Path.Combine(folder, "RIA.jpg"), True)
            Dim crowd As New List(Of String)(Phones)
            ' The 17 extra addresses run from 001122334401 to 001122334411 (two hex digits each),
            ' giving a crowd of 20 with the three Phones.
            For i As Integer = 1 To 17
                crowd.Add("0011223344" & i.ToString("X2"))
            Next
            IO.File.WriteAllLines(IO.Path.Combine(folder, "bluetooth", "devices.txt"), crowd.ConvertAll(Function(p) p & ", Phone " & p & ", 5243404"))
            f.mnuServerStart.PerformClick()
            Dim discovering As Threading.Thread = GetPrivate(f, "thrDiscovering")
            Dim refused As Func(Of String, Boolean) = Function(line) line.EndsWith("Demo version allow only 500KB of file transfer. Register to get full version!")
            ' The waits run together: the refusal is logged, no push is open, all 20 devices are
            ' listed and the cycle thread sleeps. Together they mean the run has settled.
            Assert.True(WaitFor(Function() f.lstLog.Items.Cast(Of String).Any(refused) AndAlso SendsOpen(f) = 0 AndAlso f.lstActiveDevices.Items.Count + f.lstNotActiveDevices.Items.Count = 20 AndAlso discovering.ThreadState = Threading.ThreadState.WaitSleepJoin, 20))
            Dim served As Integer = crowd.FindAll(Function(p) IO.File.Exists(IO.Path.Combine(folder, "bluetooth", p, "RIA.jpg"))).Count
            ' Each push starts only while the total is at most 500000 bytes; up to five run at once.
            Assert.InRange(served, 14, 18)
            Assert.Equal(CStr(served * 37596), f.lblFilesSizeTotal.Text)
            Assert.Equal(CStr(served), f.lblFilesSentNo.Text)
            Assert.Equal(CLng(served), CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE Message = 'server single file'")))
            ' Devices not served stay in the active list: 20 minus those served.
            Assert.Equal(20 - served, f.lstActiveDevices.Items.Count)

            ' A manual send is held to the same total.
            f.cbDevices.SelectedIndex = 0
            IO.File.WriteAllBytes(IO.Path.Combine(folder, "note.vcf"), New Byte(99) {})
            ' A 100-byte manual send to crowd(0) is refused with the same 500KB message, since the
            ' total is already past the limit.
            Dim sending = SendManually(f, IO.Path.Combine(folder, "note.vcf"))
            Assert.True(WaitFor(Function() Not sending.IsAlive, 5))
            Assert.True(refused(CStr(f.lstLog.Items(0))))
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", crowd(0), "note.vcf")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub ADeviceDraggedToTheIgnoreListIsSkippedByTheNextCycleAndServedAgainOnceDraggedBack()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            UseFolderAsProgramFolder(f, folder)
            f.mnuServerStart.PerformClick()
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 3 AndAlso SendsOpen(f) = 0, 10))
            f.mnuServerStop.PerformClick()
            DragDevice(f, Phones(0), "lstNotActiveDevices", "lstIgnoreDevices")
            Assert.Equal(New Object() {Phones(0)}, f.lstIgnoreDevices.Items.Cast(Of Object).ToArray())
            ' The remember timer forgets the devices served, so the next cycle serves them again.
            QueryScalar(folder, "INSERT INTO tblTMPClientSentList VALUES ('" & Phones(1) & "')")
            CallPrivate(f, "tRememberDevices_Tick", f.tRememberDevices, EventArgs.Empty)
            Assert.Equal(0L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblTMPClientSentList")))

            f.mnuServerStart.PerformClick()
            ' The ignored phone is skipped: two devices are served and the ignored count reads
            ' "1".
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 2 AndAlso SendsOpen(f) = 0 AndAlso f.lblNoIgnoredDev.Text = "1", 10))
            ' Three rows from the first cycle plus two from this one make 5.
            Assert.Equal(5L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS")))
            Assert.DoesNotContain(Phones(0), f.lstActiveDevices.Items.Cast(Of String))
            f.mnuServerStop.PerformClick()

            DragDevice(f, Phones(0), "lstIgnoreDevices", "lstActiveDevices")
            Assert.Equal(0, f.lstIgnoreDevices.Items.Count)
            f.mnuServerStart.PerformClick()
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 3 AndAlso SendsOpen(f) = 0, 10))
            ' Dragged back, Phones(0) is served again, so it has two rows: one from the first
            ' cycle and one from this one.
            Assert.Equal(2L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE DeviceID = '" & Phones(0) & "'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub ADeviceStoredAsIgnoredIsSkippedAndTheDevicesListMenuReadsTheFlagAgain()
        Dim folder As String = NewServerFolder()
        ' The row is stored as ignored before the form opens, so the list of ignored devices is
        ' filled during start-up.
        QueryScalar(folder, "INSERT INTO tblBTDevices (ID, Name, Class, [Ignore]) VALUES ('" & Phones(1) & "', 'Samsung D900', 5243404, 1)")
        Dim f = OpenServer()
        Try
            UseFolderAsProgramFolder(f, folder)
            Assert.Equal(New Object() {Phones(1)}, f.lstIgnoreDevices.Items.Cast(Of Object).ToArray())
            f.mnuServerStart.PerformClick()
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 2 AndAlso SendsOpen(f) = 0, 10))
            Assert.False(IO.Directory.Exists(IO.Path.Combine(folder, "bluetooth", Phones(1))))
            f.mnuServerStop.PerformClick()

            ' What the Devices List window stores when the flag is taken off; Device(s) > List reads the flags again once it closes.
            QueryScalar(folder, "UPDATE tblBTDevices SET [Ignore] = 0")
            ' ReadIgnoreDevList is called directly after the flag is cleared in the table; it must
            ' empty lstIgnoreDevices.
            CallPrivate(f, "ReadIgnoreDevList")
            Assert.Equal(0, f.lstIgnoreDevices.Items.Count)
            f.mnuServerStart.PerformClick()
            Assert.True(WaitFor(Function() f.lstNotActiveDevices.Items.Count = 3 AndAlso SendsOpen(f) = 0, 10))
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", Phones(1), "RIA.jpg")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub InTheTrayTheMenuOffersItsItemsAndADoubleClickShowsTheWindowWithoutStartingAgain()
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            UseFolderAsProgramFolder(f, folder)
            ' What minimizing to the tray leaves (a display without a window manager can't minimize).
            f.ShowInTaskbar = False
            ' A right-button press on the tray icon attaches ContextMenuStrip1, whose menu items
            ' are checked by text and order.
            CallPrivate(f, "NotifyIcon1_MouseDown", f.NotifyIcon1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
            Assert.Same(f.ContextMenuStrip1, f.NotifyIcon1.ContextMenuStrip)
            Assert.Equal(New String() {"Show", "Settings", "Server options", "I/O Explorer", "Log viewer", "Exit"},
                         f.ContextMenuStrip1.Items.OfType(Of ToolStripMenuItem).Select(Function(item) item.Text).ToArray())
            CallPrivate(f, "NotifyIcon1_DoubleClick", f.NotifyIcon1, EventArgs.Empty)
            ' DoEvents lets the form handle the messages the double-click queued before visibility
            ' is checked.
            Application.DoEvents()
            Assert.True(f.ShowInTaskbar)
            Assert.True(f.Visible)
            ' The window was made anew twice on the way, and the start-up did not run again.
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, "ServerLog.txt")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    ''' <summary>A mouse drag from one device list to another: the press on the source, the drop on the target.</summary>
    Private Shared Sub DragDevice(ByVal f As frmBluetoothServer, ByVal address As String, ByVal source As String, ByVal target As String)
        ' The press on the source list starts the drag. The drop then carries the address as text,
        ' with Move as the effect.
        CallPrivate(f, source & "_MouseDown", f, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        CallPrivate(f, target & "_DragDrop", f, New DragEventArgs(New DataObject(DataFormats.Text, address), 1, 0, 0, DragDropEffects.All, DragDropEffects.Move))
    End Sub

    ''' <summary>The pushes under way, as the server counts them (its label may lag behind when several end at once).</summary>
    Private Shared Function SendsOpen(ByVal f As frmBluetoothServer) As Integer
        ' BTConnections, its Send field and its Open field are reached by reflection. Send and
        ' Open are read as public fields.
        Dim connections As Object = GetPrivate(f, "BTConnections")
        Dim send As Object = connections.GetType().GetField("Send").GetValue(connections)
        Return CInt(send.GetType().GetField("Open").GetValue(send))
    End Function

    ''' <summary>What btnSend_Click does once its file dialog returns the file.</summary>
    Private Shared Function SendManually(ByVal f As frmBluetoothServer, ByVal file As String) As Threading.Thread
        f.tRSprogress.Start()
        ' BtRadioSending is given no argument here; the file path goes only through the thread's
        ' Name. The send runs off the test thread like a real one.
        Dim sending As New Threading.Thread(Sub() CallPrivate(f, "BtRadioSending"))
        sending.Name = file
        sending.Start()
        Return sending
    End Function

    ''' <summary>Waits while the form handles the sending threads' calls, as its message loop would.</summary>
    ''' <summary>The program keeps its demo image and ServerLog.txt in its own folder: here the test's folder.</summary>
    Private Shared Sub UseFolderAsProgramFolder(ByVal f As frmBluetoothServer, ByVal folder As String)
        ' File.Copy without overwrite throws if RIA.jpg is already in the folder, so this must run
        ' once per fresh folder, before any image is written there.
        IO.File.Copy(IO.Path.Combine(ProgramsFolder, "RIA.jpg"), IO.Path.Combine(folder, "RIA.jpg"))
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' Overwrites the private strAppPath and strLogPath fields. The log path is the folder
        ' joined with a backslash and ServerLog.txt.
        f.GetType().GetField("strAppPath", flags).SetValue(f, folder)
        f.GetType().GetField("strLogPath", flags).SetValue(f, folder & "\ServerLog.txt")
    End Sub

End Class
