' Stand-in for the outside Bluetooth library, namespace Bluetooth.Net (addresses, OBEX push and the
' OBEX listener). No Bluetooth radio or stack can be had here, so a folder plays the air around the
' radio: BLUETOOTH_STUB_DIR, or "bluetooth" beside the program.
'   radio.txt    the local radio: line 1 its address (12 hex digits), line 2 its name, line 3 its
'                mode (written when Mode is set), line 4 its class-of-device number (optional).
'                No file = no radio.
'   devices.txt  the devices in range, one a line: address, name, class-of-device number,
'                separated by tabs or commas.
'   <address>\   what was pushed to that device.
'   incoming\<sender address>\   a file put here is the next request the listener takes.
Imports System.IO
Imports System.Net
Imports System.Threading

Namespace Bluetooth.Net

    <Flags()> Public Enum ObexStatusCode As Byte
        OK = &H20
        Accepted = &H22
        NoContent = &H24
        BadRequest = &H40
        Unauthorized = &H41
        Forbidden = &H43
        RequestTimeout = &H48
        Gone = &H4A
        InternalServerError = &H50
        Final = &H80
    End Enum

    Public Enum ObexTransport
        Bluetooth
    End Enum

    ' Reads the folder that plays the air.
    Friend Module Air
        Friend Function Folder() As String
            Dim dir As String = Environment.GetEnvironmentVariable("BLUETOOTH_STUB_DIR")
            If String.IsNullOrEmpty(dir) Then dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bluetooth")
            Return dir
        End Function

        ' The lines of radio.txt, or Nothing when there is no radio.
        Friend Function RadioLines() As String()
            Dim f As String = Path.Combine(Folder(), "radio.txt")
            If Not File.Exists(f) Then Return Nothing
            Dim lines As String() = File.ReadAllLines(f)
            If lines.Length = 0 OrElse lines(0).Trim() = "" Then Return Nothing
            Return lines
        End Function

        Friend Function RadioOn() As Boolean
            Dim radio As Bluetooth.BluetoothRadio = Bluetooth.BluetoothRadio.PrimaryRadio
            Return radio IsNot Nothing AndAlso radio.Mode <> Bluetooth.RadioMode.PowerOff
        End Function

        ' The devices in range as {address, name, class of device}; lines that don't parse are skipped.
        Friend Function Devices() As List(Of String())
            Dim found As New List(Of String())
            Dim f As String = Path.Combine(Folder(), "devices.txt")
            If Not File.Exists(f) Then Return found
            For Each line As String In File.ReadAllLines(f)
                Dim parts As String() = line.Split(If(line.Contains(vbTab), ControlChars.Tab, ","c))
                Dim address As BluetoothAddress = BluetoothAddress.TryParse(parts(0))
                If address Is Nothing Then Continue For
                Dim name As String = If(parts.Length > 1, parts(1).Trim(), "")
                Dim cod As Integer = 0
                If parts.Length > 2 Then
                    name = String.Join(",", parts, 1, parts.Length - 2).Trim()
                    Dim text As String = parts(parts.Length - 1).Trim()
                    If text.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                        cod = Convert.ToInt32(text.Substring(2), 16)
                    Else
                        Integer.TryParse(text, cod)
                    End If
                End If
                found.Add(New String() {address.ToString(), name, cod.ToString()})
            Next
            Return found
        End Function

        Friend Function FindDevice(ByVal address As BluetoothAddress) As String()
            For Each d As String() In Devices()
                If d(0) = address.ToString() Then Return d
            Next
            Return Nothing
        End Function
    End Module

    Public Class BluetoothAddress
        Private ReadOnly m_Value As Long

        Friend Sub New(ByVal value As Long)
            m_Value = value
        End Sub

        ' Takes 12 hex digits, with or without ':' or '-' between the bytes.
        Public Shared Function Parse(ByVal bluetoothString As String) As BluetoothAddress
            Dim address As BluetoothAddress = TryParse(bluetoothString)
            If address Is Nothing Then Throw New FormatException("'" & bluetoothString & "' is not a Bluetooth address.")
            Return address
        End Function

        Friend Shared Function TryParse(ByVal text As String) As BluetoothAddress
            If text Is Nothing Then Return Nothing
            text = text.Trim().Replace(":", "").Replace("-", "")
            Dim value As Long
            If text.Length <> 12 OrElse Not Long.TryParse(text, Globalization.NumberStyles.AllowHexSpecifier, Nothing, value) Then Return Nothing
            Return New BluetoothAddress(value)
        End Function

        Public Overrides Function ToString() As String
            Return m_Value.ToString("X12")
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As BluetoothAddress = TryCast(obj, BluetoothAddress)
            Return other IsNot Nothing AndAlso other.m_Value = m_Value
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return m_Value.GetHashCode()
        End Function

        Public Shared Operator =(ByVal a As BluetoothAddress, ByVal b As BluetoothAddress) As Boolean
            Return If(a Is Nothing, b Is Nothing, a.Equals(b))
        End Operator

        Public Shared Operator <>(ByVal a As BluetoothAddress, ByVal b As BluetoothAddress) As Boolean
            Return Not a = b
        End Operator
    End Class

    Public Class BluetoothEndPoint
        Public ReadOnly Property Address() As BluetoothAddress

        Friend Sub New(ByVal address As BluetoothAddress)
            Me.Address = address
        End Sub
    End Class

    Public Class ObexWebResponse
        Public ReadOnly Property StatusCode() As ObexStatusCode

        Friend Sub New(ByVal status As ObexStatusCode)
            StatusCode = status
        End Sub

        Public Sub Close()
        End Sub
    End Class

    ' An OBEX push: "obex://<address>/<file name>". GetResponse does the whole transfer.
    Public Class ObexWebRequest
        Private Const PageTimeout As Integer = 5000   ' how long an unreachable device is called, in ms
        Private ReadOnly m_Uri As String
        Private m_Content As Byte() = New Byte() {}
        Friend m_Body As MemoryStream
        Private m_Sent As Long
        Private m_Aborted As Boolean

        Public Sub New(ByVal requestUri As Uri)
            m_Uri = requestUri.OriginalString
        End Sub

        ' In milliseconds.
        Public Property Timeout() As Integer = 100000

        Public Sub ReadFile(ByVal fileName As String)
            m_Content = File.ReadAllBytes(fileName)
        End Sub

        Public ReadOnly Property ContentLength() As Long
            Get
                Return m_Content.Length
            End Get
        End Property

        Public ReadOnly Property BytesSent() As Long
            Get
                Return m_Sent
            End Get
        End Property

        Public Sub Abort()
            m_Aborted = True
        End Sub

        Public Function GetResponse() As ObexWebResponse
            If m_Body IsNot Nothing Then m_Content = m_Body.ToArray()
            Dim rest As String = m_Uri.Substring(m_Uri.IndexOf("://") + 3)
            Dim host As String = rest.Split("/"c)(0)
            Dim name As String = Path.GetFileName(Uri.UnescapeDataString(rest.Substring(host.Length).TrimStart("/"c)))
            Dim address As BluetoothAddress = BluetoothAddress.TryParse(host)

            If address Is Nothing OrElse Not Air.RadioOn() OrElse Air.FindDevice(address) Is Nothing Then
                Dim waited As Integer = 0
                While waited < Math.Min(Timeout, PageTimeout) AndAlso Not m_Aborted
                    Thread.Sleep(50)
                    waited += 50
                End While
                If m_Aborted Then Throw New WebException("The request was aborted.", WebExceptionStatus.RequestCanceled)
                Throw New WebException("Connect failed: the device " & host & " did not answer.", WebExceptionStatus.ConnectFailure)
            End If
            If name = "" Then Throw New WebException("The request names no file.", WebExceptionStatus.ProtocolError)

            Dim folder As String = Path.Combine(Air.Folder(), address.ToString())
            Directory.CreateDirectory(folder)
            Dim target As String = Path.Combine(folder, name)
            m_Sent = 0
            Using fs As New FileStream(target, FileMode.Create, FileAccess.Write)
                ' Paced to a Bluetooth-like rate (about 400 KB/s) so progress and Abort can be seen.
                While m_Sent < m_Content.Length AndAlso Not m_Aborted
                    Dim n As Integer = CInt(Math.Min(4096, m_Content.Length - m_Sent))
                    fs.Write(m_Content, CInt(m_Sent), n)
                    m_Sent += n
                    Thread.Sleep(10)
                End While
            End Using
            If m_Aborted Then
                File.Delete(target)
                Throw New WebException("The request was aborted.", WebExceptionStatus.RequestCanceled)
            End If
            Return New ObexWebResponse(ObexStatusCode.OK Or ObexStatusCode.Final)
        End Function
    End Class

    ' An OBEX push whose content is written to GetRequestStream: "obex-push://<address>/<file name>".
    Public Class ObexWebRequest2
        Inherits ObexWebRequest

        Public Sub New(ByVal requestUri As Uri)
            MyBase.New(requestUri)
        End Sub

        Public Function GetRequestStream() As Stream
            m_Body = New MemoryStream()
            Return m_Body
        End Function
    End Class

    Public Class ObexListener
        Private Shared ReadOnly s_Taking As New Object()
        Private m_Listening As Boolean

        Public Sub New(ByVal transport As ObexTransport)
        End Sub

        Public ReadOnly Property IsListening() As Boolean
            Get
                Return m_Listening
            End Get
        End Property

        Public Sub Start()
            If Air.RadioLines() Is Nothing Then Throw New InvalidOperationException("No Bluetooth radio is present.")
            m_Listening = True
        End Sub

        Public Sub [Stop]()
            m_Listening = False
        End Sub

        ' Waits for the oldest file under incoming\<sender>\ and takes it. Files larger than maxSize
        ' (0 = no limit) are refused and dropped. Returns Nothing once Stop is called.
        Public Function GetContext(ByVal maxSize As Long) As ObexListenerContext
            While m_Listening
                SyncLock s_Taking
                    Dim incoming As String = Path.Combine(Air.Folder(), "incoming")
                    Dim oldest As FileInfo = Nothing
                    If Directory.Exists(incoming) Then
                        For Each senderDir As String In Directory.GetDirectories(incoming)
                            If BluetoothAddress.TryParse(Path.GetFileName(senderDir)) Is Nothing Then Continue For
                            For Each fi As FileInfo In New DirectoryInfo(senderDir).GetFiles()
                                If oldest Is Nothing OrElse fi.LastWriteTimeUtc < oldest.LastWriteTimeUtc Then oldest = fi
                            Next
                        Next
                    End If
                    If oldest IsNot Nothing Then
                        Dim content As Byte() = Nothing
                        Try
                            Using fs As New FileStream(oldest.FullName, FileMode.Open, FileAccess.Read, FileShare.None)
                                content = New Byte(CInt(fs.Length) - 1) {}
                                fs.Read(content, 0, content.Length)
                            End Using
                            oldest.Delete()
                        Catch ex As IOException
                            content = Nothing  ' still being written; taken on a later round
                        End Try
                        If content IsNot Nothing AndAlso (maxSize <= 0 OrElse content.Length <= maxSize) Then
                            Dim sender As BluetoothAddress = BluetoothAddress.Parse(oldest.Directory.Name)
                            Return New ObexListenerContext(New ObexListenerRequest(oldest.Name, sender, content))
                        End If
                    End If
                End SyncLock
                Thread.Sleep(200)
            End While
            Return Nothing
        End Function
    End Class

    Public Class ObexListenerContext
        Public ReadOnly Property Request() As ObexListenerRequest

        Friend Sub New(ByVal request As ObexListenerRequest)
            Me.Request = request
        End Sub
    End Class

    Public Class ObexListenerRequest
        Private ReadOnly m_Content As Byte()
        Public ReadOnly Property RawUrl2() As String
        Public ReadOnly Property RemoteEndPoint() As BluetoothEndPoint

        Friend Sub New(ByVal name As String, ByVal sender As BluetoothAddress, ByVal content As Byte())
            RawUrl2 = "/" & name
            RemoteEndPoint = New BluetoothEndPoint(sender)
            m_Content = content
        End Sub

        Public ReadOnly Property ContentLength64() As Long
            Get
                Return m_Content.Length
            End Get
        End Property

        ' The folder carries no OBEX type header.
        Public ReadOnly Property ContentType() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property InputStream() As Stream
            Get
                Return New MemoryStream(m_Content, False)
            End Get
        End Property

        Public Sub WriteFile(ByVal fileName As String)
            File.WriteAllBytes(fileName, m_Content)
        End Sub
    End Class

End Namespace
