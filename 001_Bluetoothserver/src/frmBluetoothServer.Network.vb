Option Compare Text

Imports System.IO
Imports System.Net
Imports Bluetooth.Net

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Network (control link and web sync)"

    ''' <summary>
    ''' Opens the control link (Settings > Network > Control) on AxWinsock1: it connects to the Control
    ''' Platform at the remote host (127.0.0.1 when none is set) on the remote port.
    ''' </summary>
    Private Sub BTnetworkStart()
        Try
            AxWinsock1.RemoteHost = BTsettings.RemoteHost
            AxWinsock1.RemotePort = BTsettings.RemotePort
            AxWinsock1.Connect()
            AddToList("Network connected to " & BTsettings.RemoteHost & ":" & BTsettings.RemotePort, ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Connected, "Network connected: ", BTsettings.RemoteHost & ":" & BTsettings.RemotePort)
        Catch ex As Exception
            AddToList("Network start failed!", ObexStatusCode.NoContent)
            ExLogger("frmBluetoothServer_BTnetworkStart", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' What the Control Platform sends on the control link is its signal: with the sync option
    ''' "from Control Platform" (1) or "* soft load/CP *" (2) it runs the network sync; with "on
    ''' software load" (0) it does nothing.
    ''' </summary>
    Private Sub AxWinsock1_DataArrival(ByVal sender As Object, ByVal e As AxMSWinsockLib.DMSWinsockControlEvents_DataArrivalEvent) Handles AxWinsock1.DataArrival
        Dim strSignal As Object = ""
        AxWinsock1.GetData(strSignal)
        If BTsettings.NetSyncOption <> 0 Then BTnetworkSyncContents()
    End Sub

    Private Sub BTnetworkStop()
        Try
            AxWinsock1.Close()
            AddToLog(eBTStatus.NotConnected, "Network stopped!", "")
        Catch ex As Exception
            ExLogger("frmBluetoothServer_BTnetworkStop", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads every file of the remote dir into the Outbox folder (Extra > Network > Download
    ''' data). The 'Backup' folder there holds the uploaded logs and is left out.
    ''' </summary>
    Private Sub BTnetworkSyncContents()
        Try
            AddToList("Network sync started...", ObexStatusCode.NoContent)
            Dim alFiles As New ArrayList
            Using rs As FtpWebResponse = CType(BTnetworkFtpRequest("", WebRequestMethods.Ftp.ListDirectory).GetResponse(), FtpWebResponse)
                Using sr As New StreamReader(rs.GetResponseStream())
                    Dim strLine As String = sr.ReadLine()
                    Do While strLine IsNot Nothing
                        ' Some servers list "dir/name"; only the name is kept.
                        strLine = strLine.Trim()
                        strLine = strLine.Substring(strLine.LastIndexOf("/") + 1)
                        If strLine <> "" And strLine <> "Backup" Then alFiles.Add(strLine)
                        strLine = sr.ReadLine()
                    Loop
                End Using
            End Using

            Dim iDownloaded As Integer = 0
            For Each strFile As String In alFiles
                Try
                    Using rs As FtpWebResponse = CType(BTnetworkFtpRequest(strFile, WebRequestMethods.Ftp.DownloadFile).GetResponse(), FtpWebResponse)
                        Using fs As FileStream = File.Create(BTsettings.OutboxFolderPath & "\" & strFile)
                            rs.GetResponseStream().CopyTo(fs)
                        End Using
                    End Using
                    iDownloaded += 1
                Catch ex As Exception
                    ' A name that is no file (another folder) fails here and is skipped.
                    ExLogger("frmBluetoothServer_BTnetworkSyncContents_" & strFile, Err, ex)
                End Try
            Next

            AddToList("Network sync done, " & iDownloaded & " files downloaded.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.na, "Network sync, files downloaded: ", CStr(iDownloaded))
        Catch ex As Exception
            AddToList("Network sync failed!", ObexStatusCode.NoContent)
            ExLogger("frmBluetoothServer_BTnetworkSyncContents", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uploads ServerLog.txt and ErrorLog.txt from the program folder into the 'Backup' folder of
    ''' the remote dir (Extra > Network > Upload data). A log file that does not exist yet is skipped.
    ''' </summary>
    Private Sub BTnetworkLogUpload()
        Try
            Dim iUploaded As Integer = 0
            For Each strFile As String In New String() {"ServerLog.txt", "ErrorLog.txt"}
                Dim strLocal As String = strAppPath & "\" & strFile
                If File.Exists(strLocal) Then
                    Dim data() As Byte = File.ReadAllBytes(strLocal)
                    Dim rq As FtpWebRequest = BTnetworkFtpRequest("Backup/" & strFile, WebRequestMethods.Ftp.UploadFile)
                    rq.ContentLength = data.Length
                    Using s As Stream = rq.GetRequestStream()
                        s.Write(data, 0, data.Length)
                    End Using
                    rq.GetResponse().Close()
                    iUploaded += 1
                End If
            Next
            AddToList("Network upload done, " & iUploaded & " log files uploaded.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.na, "Network upload, log files uploaded: ", CStr(iUploaded))
        Catch ex As Exception
            AddToList("Network upload failed!", ObexStatusCode.NoContent)
            ExLogger("frmBluetoothServer_BTnetworkLogUpload", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' FTP request for a file (a path below the remote dir; "" for the remote dir itself) on the
    ''' sync host: "ftp://" &amp; host &amp; "/" &amp; remote dir &amp; "/" &amp; file. The host may be given
    ''' with or without "ftp://". Without a user name the request logs in anonymously.
    ''' </summary>
    Private Function BTnetworkFtpRequest(ByVal strFile As String, ByVal strMethod As String) As FtpWebRequest
        Dim strHost As String = BTsettings.NetSyncHostName.Trim()
        If strHost.ToLower().StartsWith("ftp://") Then strHost = strHost.Substring(6)
        Dim strUri As String = "ftp://" & strHost.Trim("/"c) & "/"
        Dim strDir As String = BTsettings.NetSyncRemoteDir.Trim().Trim("/"c)
        If strDir <> "" Then strUri = strUri & strDir & "/"
        Dim rq As FtpWebRequest = CType(WebRequest.Create(strUri & strFile), FtpWebRequest)
        rq.Method = strMethod
        If BTsettings.NetSyncUserName <> "" Then
            rq.Credentials = New NetworkCredential(BTsettings.NetSyncUserName, BTsettings.NetSyncPassword)
        End If
        Return rq
    End Function

#End Region

End Class
