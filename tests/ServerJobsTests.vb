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

    ''' <summary>The program writes ServerLog.txt to its own folder: here the test's folder.</summary>
    Private Shared Sub UseFolderAsProgramFolder(ByVal f As frmBluetoothServer, ByVal folder As String)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        f.GetType().GetField("strAppPath", flags).SetValue(f, folder)
        f.GetType().GetField("strLogPath", flags).SetValue(f, folder & "\ServerLog.txt")
    End Sub

End Class
