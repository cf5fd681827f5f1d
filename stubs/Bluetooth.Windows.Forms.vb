' Stand-in for the outside Bluetooth library, namespace Bluetooth.Windows.Forms (the device picker).
' No Bluetooth radio can be had here: it lists the devices in range from the folder that plays the
' air (see Bluetooth.Net.vb).
Imports Bluetooth.Net.Sockets

Namespace Bluetooth.Windows.Forms

    Public Class SelectBluetoothDeviceDialog
        Inherits Form

        Private ReadOnly lstDevices As New ListBox()

        Public Sub New()
            Text = "Select Bluetooth Device"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Size(300, 240)

            lstDevices.SetBounds(10, 10, 280, 185)
            lstDevices.DisplayMember = "DeviceName"
            lstDevices.Items.AddRange(New BluetoothClient().DiscoverDevices())

            Dim btnOK As New Button()
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btnOK.SetBounds(130, 205, 75, 25)
            btnOK.Enabled = False
            Dim btnCancel As New Button()
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(215, 205, 75, 25)
            AddHandler lstDevices.SelectedIndexChanged, Sub() btnOK.Enabled = lstDevices.SelectedIndex >= 0

            Controls.AddRange(New Control() {lstDevices, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        Public ReadOnly Property SelectedDevice() As BluetoothDeviceInfo
            Get
                Return TryCast(lstDevices.SelectedItem, BluetoothDeviceInfo)
            End Get
        End Property
    End Class

End Namespace
