Imports Bluetooth_server
Imports Xunit

<Collection("Registry")>
Public Class ServerJobsTests

    <Fact>
    Public Sub TheRadioModeMenuSetsTheModeAndRefreshReadsTheRadioAgain()
        Dim folder As String = NewServerFolder()
        Dim radioFile As String = IO.Path.Combine(folder, "bluetooth", "radio.txt")
        Dim f = OpenServer()
        Try
            Assert.Equal("Unknown", f.lblBTManufacturer.Text)
            Assert.Equal("DesktopComputer", f.lblBTClassOfDevice.Text)
            Assert.Equal("True", f.lblBTDeviceSupported.Text)
            Assert.Equal("Discoverable", f.lblBTDeviceMode.Text)

            f.mnuBtRadioModePowerOff.PerformClick()
            Assert.Equal("PowerOff", f.lblBTDeviceMode.Text)
            Assert.True(f.mnuBtRadioModePowerOff.Checked)
            Assert.False(f.mnuBtRadioModeDiscoverable.Checked)
            f.mnuBtRadioModeConnectable.PerformClick()
            Assert.Equal("Connectable", IO.File.ReadAllLines(radioFile)(2))
            Assert.Equal("Connectable", f.lblBTDeviceMode.Text)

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
        IO.File.Delete(IO.Path.Combine(folder, "bluetooth", "radio.txt"))
        Dim f = OpenServer()
        Try
            Assert.True(f.Visible)
            Assert.Contains("Bluetooth dongle is not connected!", CStr(f.lstLog.Items(1)))
            Assert.Equal("", f.txtBTDeviceAddress.Text)
            Assert.Equal("Not Connected", f.sbpRadioStatus.Text)
            f.btnDiscover.PerformClick()
            Assert.EndsWith("Device not connected!", CStr(f.lstLog.Items(0)))
            f.mnuServerStart.PerformClick()
            Assert.Contains("Device not connected! Try to initialize radio again", CStr(f.lstLog.Items(0)))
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
            UseFolderAsProgramFolder(f, folder)
            f.btnDiscover.PerformClick()
            Assert.Equal(3, f.cbDevices.Items.Count)
            Assert.Equal("Nokia 6300", f.lblDevName.Text)
            Assert.Equal(Phones(0), f.txtDevAddress.Text)
            Assert.Equal("SmartPhone", f.lblDevClass.Text)
            f.cbDevices.SelectedIndex = 1
            Assert.Equal("Samsung D900", f.lblDevName.Text)
            IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"), Phones(1) & ", Samsung D900 Renamed, 5243404" & vbLf)
            f.btnDeviceReadInfo.PerformClick()
            Assert.Equal("Samsung D900 Renamed", f.lblDevName.Text)

            f.mnuBtDeviceDiscover.PerformClick()
            Assert.Equal(1, f.cbDevices.Items.Count)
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
        IO.File.WriteAllBytes(file, New Byte(199999) {})
        Dim f = OpenServer()
        Try
            f.btnDiscover.PerformClick()
            f.cbDevices.SelectedIndex = 2
            For sent As Integer = 1 To 2
                Dim sending = SendManually(f, file)
                Assert.True(WaitFor(Function() f.LinkLblAbort.Visible AndAlso f.progressRS.Value > 0, 5), "no progress shown in send " & sent)
                Assert.Equal(200000, f.progressRS.Maximum)
                Assert.True(WaitFor(Function() Not sending.IsAlive, 10), "send " & sent & " never ended")
                Assert.Equal(CStr(sent), f.lblFilesSentNo.Text)
            Next
            Assert.Equal("400000", f.lblFilesSentSize.Text)
            Assert.False(f.progressRS.Visible)
            Assert.Equal(200000L, New IO.FileInfo(IO.Path.Combine(folder, "bluetooth", Phones(2), "clip.3gp")).Length)
            Assert.Equal(2L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE StatusID = 4 AND DeviceID = '" & Phones(2) & "' AND FileName = 'clip.3gp' AND FileSize = 200000 AND ObexStatus = 160 AND Message = 'client'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnAbortedSendAndASendToADeviceThatLeftEndInTheErrorPath()
        Dim folder As String = NewServerFolder()
        Dim file As String = IO.Path.Combine(folder, "film.avi")
        IO.File.WriteAllBytes(file, New Byte(3999999) {})
        Dim f = OpenServer()
        Try
            f.btnDiscover.PerformClick()
            Dim sending = SendManually(f, file)
            Assert.True(WaitFor(Function() f.LinkLblAbort.Visible AndAlso f.progressRS.Value > 0, 5))
            CallPrivate(f, "LinkLblAbort_Click", f.LinkLblAbort, EventArgs.Empty)
            Assert.True(WaitFor(Function() Not sending.IsAlive, 5))
            Assert.Equal("1", f.lblFilesErrorNo.Text)
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, "bluetooth", Phones(0), "film.avi")))

            ' The phone leaves the range between discovery and the push: its call goes unanswered.
            IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"), "")
            sending = SendManually(f, file)
            Assert.True(WaitFor(Function() Not sending.IsAlive, 15))
            Assert.Equal("2", f.lblFilesErrorNo.Text)
            Assert.Equal("0", f.lblFilesSentNo.Text)
            Assert.EndsWith("Error sending.", CStr(f.lstLog.Items(0)))
            Assert.Equal(2L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogRS WHERE DeviceID = '" & Phones(0) & "' AND FileSize = 0 AND ObexStatus = 64 AND Message = 'client error sending'")))
        Finally
            CloseServer(f)
        End Try
    End Sub

    ''' <summary>What btnSend_Click does once its file dialog returns the file.</summary>
    Private Shared Function SendManually(ByVal f As frmBluetoothServer, ByVal file As String) As Threading.Thread
        f.tRSprogress.Start()
        Dim sending As New Threading.Thread(Sub() CallPrivate(f, "BtRadioSending"))
        sending.Name = file
        sending.Start()
        Return sending
    End Function

    ''' <summary>Waits while the form handles the sending threads' calls, as its message loop would.</summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>The program writes ServerLog.txt to its own folder: here the test's folder.</summary>
    Private Shared Sub UseFolderAsProgramFolder(ByVal f As frmBluetoothServer, ByVal folder As String)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        f.GetType().GetField("strAppPath", flags).SetValue(f, folder)
        f.GetType().GetField("strLogPath", flags).SetValue(f, folder & "\ServerLog.txt")
    End Sub

End Class
