' Stand-in for the Winsock ActiveX control (AxMSWinsockLib) on the main form. ActiveX and COM are not
' available here, so this is a plain hidden control with the members the code uses, doing TCP on
' System.Net.Sockets.
Imports System.Net
Imports System.Net.Sockets

Namespace AxMSWinsockLib

    Public Class AxWinsock
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private m_Listener As TcpListener
        Private m_Client As TcpClient
        Private m_State As Short

        Public Property RemoteHost() As String = ""
        Public Property RemotePort() As Integer
        Public Property LocalPort() As Integer
        ' Kept as given; the form's resources hold none.
        Public Property OcxState() As AxHost.State

        Public Sub New()
            Visible = False
        End Sub

        ' 0 closed, 2 listening, 7 connected, 9 error.
        Public ReadOnly Property State() As Short
            Get
                Return m_State
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' Connects to RemoteHost:RemotePort; a failure leaves State 9 and is thrown.
        Public Sub Connect()
            Close()
            Try
                m_Client = New TcpClient(RemoteHost, RemotePort)
                m_State = 7
            Catch
                m_State = 9
                Throw
            End Try
        End Sub

        ' Listens on LocalPort and takes the first connection in the background.
        Public Sub Listen()
            Close()
            m_Listener = New TcpListener(IPAddress.Any, LocalPort)
            m_Listener.Start()
            m_State = 2
            m_Listener.BeginAcceptTcpClient(AddressOf Accepted, m_Listener)
        End Sub

        Private Sub Accepted(ByVal ar As IAsyncResult)
            Dim listener As TcpListener = CType(ar.AsyncState, TcpListener)
            Try
                Dim client As TcpClient = listener.EndAcceptTcpClient(ar)
                If listener Is m_Listener Then
                    m_Client = client
                    m_State = 7
                Else
                    client.Close()
                End If
            Catch ' closed before anyone connected
            End Try
            listener.Stop()
        End Sub

        Public Sub SendData(ByVal data As String)
            If m_State <> 7 Then Throw New InvalidOperationException("Wrong protocol or connection state for the requested transaction or request.")
            Dim bytes() As Byte = System.Text.Encoding.Default.GetBytes(data)
            m_Client.GetStream().Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub Close()
            If m_Client IsNot Nothing Then m_Client.Close() : m_Client = Nothing
            If m_Listener IsNot Nothing Then m_Listener.Stop() : m_Listener = Nothing
            m_State = 0
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
