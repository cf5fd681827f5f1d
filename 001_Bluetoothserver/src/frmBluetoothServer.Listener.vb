Option Compare Text

Imports System.Data.OleDb
Imports System.Threading
Imports System.IO
Imports Bluetooth.Net

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Listener"
    Private Sub BtListenerActive()
        'Make a new ObexListener object
        'A listener seems to be an active thing.
        'When called it takes the thread over by waiting for requests.
        'Instead of directly calling the listener (causing the GUI to be unresponsive)
        'we call the listener from a different thread.
        'A call back will be made via delegates to the GUI for status updates.

        'Check is receive is allowed
        If BTRadioStatus = eBTStatus.NotConnected Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        ' A limit of 0 stops here, before any listener is created.
        If BTConnections.Receive.Max = 0 Then
            AddToList("Device can not receive! Max receive connections set to 0!", ObexStatusCode.NoContent)
            Exit Sub
        End If

        Try
            'Initiate the listener sequence
            ol = New ObexListener(ObexTransport.Bluetooth)
            ol.Start()

            'Now activate receive connections
            Select Case BTConnections.Receive.Max
                Case 1
                    thrListener = New Thread(AddressOf BtObexReceiving)
                    thrListener.Start()
                Case 2
                    thrListener = New Thread(AddressOf BtObexReceiving)
                    thrListener.Start()
                    thrReceiving = New Thread(AddressOf BtObexReceiving)
                    thrReceiving.Start()
            End Select

            'Reading the RSS feeds in the database file.
            'Load the tables read.
            If BTsettings.RSSfeedsSending = True Then
                ' Fill adds rows to tables that already hold data, so everything is emptied first
                ' or a second start would duplicate menus and feeds.
                dsRSSmenu.Clear()
                dsRSSfeeds.Clear()
                alRSSfeedsCategory.Clear()
                ' The RSS Explorer may have renamed the menu since the program started.
                ReadRegMenuName()

                Try
                    If sqlConn.State = ConnectionState.Closed Then
                        sqlConn.Open()
                    End If

                    'set table variable to look at the correct table
                    'RSSmenu table
                    Dim RSSmenuCommand As New OleDbCommand("SELECT ID,Name FROM tblRSSmenu WHERE [Include] = True ORDER BY ID", sqlConn)
                    RSSmenuCommand.CommandType = CommandType.Text
                    aRSSMenu.SelectCommand = RSSmenuCommand
                    aRSSMenu.Fill(dsRSSmenu)

                    'RSSfeeds
                    Dim RSSfeedsCommand As New OleDbCommand("SELECT URL,MenuID FROM tblRSSfeeds WHERE [Include] = True", sqlConn)
                    RSSfeedsCommand.CommandType = CommandType.Text
                    aRSSFeeds.SelectCommand = RSSfeedsCommand
                    aRSSFeeds.Fill(dsRSSfeeds)

                    'Maak een lijst aan van de categoriën:
                    For intFor As Integer = 0 To dsRSSfeeds.Tables(0).Rows.Count - 1
                        ' Item(1) is MenuID by the SELECT column order; one entry per feed row
                        ' keeps the list index equal to the feed row index, duplicates included.
                        alRSSfeedsCategory.Add(dsRSSfeeds.Tables(0).Rows(intFor).Item(1).ToString)
                    Next
                Catch
                    ErrorLogger("frmBluetoothServer_BtListenerActive_RSSfeeds", Err())
                Finally
                    ' Closing in Finally leaves the connection closed even when a query fails.
                    If sqlConn.State = ConnectionState.Open Then
                        sqlConn.Close()
                    End If
                End Try

                'Activate thread
                thrReadRSSfeeds = New Thread(AddressOf ReadRSSfeeds)
                thrReadRSSfeeds.Start()
            End If

            'Update the status screen
            If ol.IsListening = True Then

                'Receiving is turned on by default
                lblActReceiving.ImageIndex = 1

                ' The personal and RSS indicators light only when ordering is active.
                If BTsettings.OrderingFilesActive = True Then
                    lblActOrdering.ImageIndex = 1
                    If BTsettings.PersonalSending = True Then
                        lblActPersonal.ImageIndex = 1
                    End If
                    If BTsettings.RSSfeedsSending = True Then
                        lblActRSS.ImageIndex = 1
                    End If
                End If

                If BTsettings.ChatActive = True Then
                    'Note: Hidden chat window
                    'Voor in verband met zorg resourcen cleaning
                    formChatWindow = New frmChatWindow
                    formChatWindow.Show()
                    formChatWindow.WindowState = FormWindowState.Minimized
                    lblActChat.ImageIndex = 1
                End If

                If BTsettings.PPCActive = True Then
                    lblActPPC.ImageIndex = 1
                End If
            End If

            AddToList("Listener activated.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Connected, "Listener activated.", "")

            ' Reached only when the start succeeded; after an exception Start stays enabled for
            ' another try.
            mnuBtRadioReceiveStart.Enabled = False
            mnuBtRadioReceiveStop.Enabled = True
        Catch e As Exception
            AddToList("Listener not active.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.NotConnected, "Listener not active.", "")
            ErrorLogger("frmBluetoothServer_BtListenerActive", Err())
        End Try
    End Sub

    Private Sub BtListenerStop()
        ' With On Error Resume Next every following line still runs when one throws, as when the
        ' chat window, the second worker or the feed thread was never created because chat was
        ' off, Max was 1 or feeds were off.
        On Error Resume Next 'If the chatwindows was not started
        formChatWindow.Close()

        ol.Stop()
        thrListener.Abort()
        thrListener = Nothing
        thrReceiving.Abort()
        thrReadRSSfeeds.Abort()
        thrReceiving = Nothing
        ' Emptied so the next start reloads from the database.
        dsRSSmenu.Clear()
        dsRSSfeeds.Clear()
        alRSSfeedsCategory.Clear()

        lblActReceiving.ImageIndex = 0
        lblActRSS.ImageIndex = 0
        lblActOrdering.ImageIndex = 0
        lblActPersonal.ImageIndex = 0
        lblActChat.ImageIndex = 0
        lblActPPC.ImageIndex = 0

        AddToList("Listener not active.", ObexStatusCode.NoContent)
        AddToLog(eBTStatus.NotConnected, "Listener not active.", "")

        mnuBtRadioReceiveStart.Enabled = True
        mnuBtRadioReceiveStop.Enabled = False
    End Sub
#End Region

End Class
