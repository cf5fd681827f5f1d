Imports Xunit

''' <summary>
''' Tests in the Registry collection run one at a time, because each test rewrites the same
''' machine-wide registry keys and the BLUETOOTH_STUB_DIR environment variable.
''' </summary>
<Collection("Registry")>
Public Class ServerStartTests

    <Fact>
    Public Sub TheServerStartsToItsMainWindowWithTheRadioShownAndUnregistered()
        ' Call this before OpenServer so the registry already points at the fresh database copy
        ' and the stub radio folder.
        Dim folder As String = NewServerFolder()
        Dim f = OpenServer()
        Try
            Assert.True(f.Visible)
            Assert.Equal("BlueMarket pro   * Demo *", f.Text)
            Assert.Equal("BlueMarket Radio", f.lblBTDeviceName.Text)
            Assert.Equal(RadioAddress, f.txtBTDeviceAddress.Text)
            Assert.True(f.mnuRegister.Available)
            ' Exactly one row means the radio was recorded once in this test's own database copy.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTRadio WHERE ID = '" & RadioAddress & "'")))
        Finally
            ' Closing the form would end the process, so the helper stops the server and cleans it
            ' out instead.
            CloseServer(f)
        End Try
    End Sub

End Class
