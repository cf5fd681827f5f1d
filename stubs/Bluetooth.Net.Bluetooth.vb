' Stand-in for the outside Bluetooth library, namespace Bluetooth.Net.Bluetooth (the local radio,
' device classes, pairing). No Bluetooth radio can be had here: the radio is read from radio.txt in
' the folder that plays the air (see Bluetooth.Net.vb). Pairing does nothing.
Imports System.IO

Namespace Bluetooth.Net.Bluetooth

    Public Enum RadioMode
        PowerOff = 0
        Connectable = 1
        Discoverable = 2
    End Enum

    ' Major and minor device class bits of a class-of-device number.
    Public Enum DeviceClass
        Computer = &H100
        DesktopComputer = &H104
        ServerComputer = &H108
        LaptopComputer = &H10C
        HandheldComputer = &H110
        PdaComputer = &H114
        Phone = &H200
        CellPhone = &H204
        CordlessPhone = &H208
        SmartPhone = &H20C
        Uncategorized = &H1F00
    End Enum

    Public Enum Manufacturer
        Unknown = &HFFFF
    End Enum

    Public Enum HardwareStatus
        Unknown = 0
        Running = 1
        Shutdown = 2
    End Enum

    Public Class ClassOfDevice
        Private ReadOnly m_Value As Integer

        Friend Sub New(ByVal value As Integer)
            m_Value = value
        End Sub

        Public ReadOnly Property Device() As DeviceClass
            Get
                Return CType(m_Value And &H1FFC, DeviceClass)
            End Get
        End Property
    End Class

    Public Class BluetoothRadio
        Private ReadOnly m_Class As Integer = DeviceClass.DesktopComputer
        Public ReadOnly Property LocalAddress() As BluetoothAddress
        Public ReadOnly Property Name() As String

        Private Sub New(ByVal lines As String())
            LocalAddress = BluetoothAddress.Parse(lines(0))
            If lines.Length > 1 Then Name = lines(1).Trim()
            Dim cod As Integer
            If lines.Length > 3 AndAlso Integer.TryParse(lines(3).Trim(), cod) Then m_Class = cod
        End Sub

        ' Nothing when radio.txt is missing.
        Public Shared ReadOnly Property PrimaryRadio() As BluetoothRadio
            Get
                Dim lines As String() = Air.RadioLines()
                If lines Is Nothing Then Return Nothing
                Return New BluetoothRadio(lines)
            End Get
        End Property

        Public Shared ReadOnly Property IsSupported() As Boolean
            Get
                Return Air.RadioLines() IsNot Nothing
            End Get
        End Property

        ' Kept as the third line of radio.txt; Connectable when not set.
        Public Property Mode() As RadioMode
            Get
                Dim lines As String() = Air.RadioLines()
                If lines Is Nothing OrElse lines.Length < 3 Then Return RadioMode.Connectable
                Dim value As RadioMode
                If [Enum].TryParse(lines(2).Trim(), True, value) Then Return value
                Return RadioMode.Connectable
            End Get
            Set(ByVal value As RadioMode)
                Dim lines As String() = Air.RadioLines()
                If lines Is Nothing Then Throw New InvalidOperationException("The Bluetooth radio is gone.")
                If lines.Length < 3 Then ReDim Preserve lines(2)
                lines(2) = value.ToString()
                File.WriteAllLines(Path.Combine(Air.Folder(), "radio.txt"), lines)
            End Set
        End Property

        Public ReadOnly Property ClassOfDevice() As ClassOfDevice
            Get
                Return New ClassOfDevice(m_Class)
            End Get
        End Property

        Public ReadOnly Property Manufacturer() As Manufacturer
            Get
                Return Manufacturer.Unknown
            End Get
        End Property

        Public ReadOnly Property SoftwareManufacturer() As Manufacturer
            Get
                Return Manufacturer.Unknown
            End Get
        End Property

        Public ReadOnly Property HardwareStatus() As HardwareStatus
            Get
                Return If(Mode = RadioMode.PowerOff, HardwareStatus.Shutdown, HardwareStatus.Running)
            End Get
        End Property
    End Class

    ' Answers a PIN request from the device; nothing asks for one here.
    Public Class BluetoothWin32Authentication
        Implements IDisposable

        Public Sub New(ByVal remoteAddress As BluetoothAddress, ByVal pin As String)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class BluetoothSecurity
        Private Sub New()
        End Sub

        ' Forgets a pairing; nothing is ever paired here.
        Public Shared Sub RemoveDevice(ByVal device As BluetoothAddress)
        End Sub
    End Class

End Namespace
