' Stand-in for the outside Bluetooth library, namespace Bluetooth.Net.Sockets (remote devices and
' discovery). No Bluetooth radio can be had here: the devices in range are read from devices.txt in
' the folder that plays the air (see Bluetooth.Net.vb).
Imports System.IO

Namespace Bluetooth.Net.Sockets

    Public Class BluetoothDeviceInfo
        Private m_Name As String
        Private m_Class As Integer
        Private m_LastSeen As DateTime
        Public ReadOnly Property DeviceAddress() As BluetoothAddress

        ' Name and class come from devices.txt when the device is in range; else the name is the address.
        Public Sub New(ByVal address As BluetoothAddress)
            DeviceAddress = address
            m_Name = address.ToString()
            Refresh()
        End Sub

        Public Sub Refresh()
            Dim d As String() = Air.FindDevice(DeviceAddress)
            If d Is Nothing Then Exit Sub
            m_Name = d(1)
            m_Class = CInt(d(2))
            m_LastSeen = DateTime.Now
        End Sub

        Public ReadOnly Property DeviceName() As String
            Get
                Return m_Name
            End Get
        End Property

        ' When the device was last found in range (DateTime.MinValue: never).
        Public ReadOnly Property LastSeen() As DateTime
            Get
                Return m_LastSeen
            End Get
        End Property

        Public ReadOnly Property ClassOfDevice() As Global.Bluetooth.Net.Bluetooth.ClassOfDevice
            Get
                Return New Global.Bluetooth.Net.Bluetooth.ClassOfDevice(m_Class)
            End Get
        End Property

        ' Nothing is paired or held connected here.
        Public ReadOnly Property Connected() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Authenticated() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Remembered() As Boolean
            Get
                Return False
            End Get
        End Property

        ' When something was last pushed to it (DateTime.MinValue: never).
        Public ReadOnly Property LastUsed() As DateTime
            Get
                Dim folder As String = Path.Combine(Air.Folder(), DeviceAddress.ToString())
                Return If(Directory.Exists(folder), Directory.GetLastWriteTime(folder), DateTime.MinValue)
            End Get
        End Property

        ' Equal to another device info, or to an address, with the same address.
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As BluetoothDeviceInfo = TryCast(obj, BluetoothDeviceInfo)
            If other IsNot Nothing Then Return DeviceAddress.Equals(other.DeviceAddress)
            Return DeviceAddress.Equals(obj)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return DeviceAddress.GetHashCode()
        End Function
    End Class

    Public Class BluetoothClient
        ' Kept only: the folder answers an inquiry at once.
        Public Property InquiryLength() As TimeSpan = TimeSpan.FromSeconds(10)

        Public Function DiscoverDevices() As BluetoothDeviceInfo()
            Return DiscoverDevices(Integer.MaxValue)
        End Function

        ' The devices in devices.txt, at most maxDevices; none when the radio is missing or off.
        Public Function DiscoverDevices(ByVal maxDevices As Integer) As BluetoothDeviceInfo()
            Dim found As New List(Of BluetoothDeviceInfo)
            If Not Air.RadioOn() Then Return found.ToArray()
            For Each d As String() In Air.Devices()
                If found.Count >= maxDevices Then Exit For
                Dim device As New BluetoothDeviceInfo(BluetoothAddress.Parse(d(0)))
                If Not found.Contains(device) Then found.Add(device)
            Next
            Return found.ToArray()
        End Function
    End Class

End Namespace
