' Stand-in for the Winsock ActiveX control (AxMSWinsockLib) on the main form. ActiveX and COM are not
' available here, so this is a plain hidden control with the members the code uses, doing TCP on
' System.Net.Sockets.
Imports System.Net.Sockets

Namespace AxMSWinsockLib

    Public Class DMSWinsockControlEvents_DataArrivalEvent
        Public bytesTotal As Integer

        Public Sub New(ByVal bytesTotal As Integer)
            Me.bytesTotal = bytesTotal
        End Sub
    End Class

    Public Delegate Sub DMSWinsockControlEvents_DataArrivalEventHandler(ByVal sender As Object, ByVal e As DMSWinsockControlEvents_DataArrivalEvent)

    Public Class AxWinsock
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private m_Client As TcpClient
        Private m_State As Short
        Private ReadOnly m_Received As New IO.MemoryStream
        Private m_Context As Threading.SynchronizationContext

        Public Property RemoteHost() As String = ""
        Public Property RemotePort() As Integer
        ' Kept as given; the form's resources hold none.
        Public Property OcxState() As AxHost.State

        ' Raised on the thread that connected (the form's) when data has come in; GetData takes it.
        Public Event DataArrival As DMSWinsockControlEvents_DataArrivalEventHandler

        Public Sub New()
            Visible = False
        End Sub

        ' 0 closed, 7 connected, 9 error.
        Public ReadOnly Property State() As Short
            Get
                Return m_State
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' Connects to RemoteHost:RemotePort and reads what arrives in the background; a failure leaves State 9 and is thrown.
        Public Sub Connect()
            Close()
            Try
                m_Client = New TcpClient(RemoteHost, RemotePort)
                m_State = 7
            Catch
                m_State = 9
                Throw
            End Try
            m_Context = If(Threading.SynchronizationContext.Current, New Threading.SynchronizationContext)
            Dim buffer(4095) As Byte
            m_Client.GetStream().BeginRead(buffer, 0, buffer.Length, AddressOf Received, New Object() {m_Client, buffer})
        End Sub

        Private Sub Received(ByVal ar As IAsyncResult)
            Dim client As TcpClient = CType(ar.AsyncState(0), TcpClient)
            Dim buffer() As Byte = CType(ar.AsyncState(1), Byte())
            Dim count As Integer
            Try
                count = client.GetStream().EndRead(ar)
            Catch ' closed here
                Exit Sub
            End Try
            If count = 0 Or client IsNot m_Client Then Exit Sub
            Dim total As Integer
            SyncLock m_Received
                m_Received.Write(buffer, 0, count)
                total = CInt(m_Received.Length)
            End SyncLock
            m_Context.Post(Sub() RaiseEvent DataArrival(Me, New DMSWinsockControlEvents_DataArrivalEvent(total)), Nothing)
            client.GetStream().BeginRead(buffer, 0, buffer.Length, AddressOf Received, ar.AsyncState)
        End Sub

        ' Takes everything received so far, as text.
        Public Sub GetData(ByRef data As Object)
            SyncLock m_Received
                data = System.Text.Encoding.Default.GetString(m_Received.ToArray())
                m_Received.SetLength(0)
            End SyncLock
        End Sub

        Public Sub Close()
            If m_Client IsNot Nothing Then m_Client.Close() : m_Client = Nothing
            m_State = 0
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
