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

End Class
