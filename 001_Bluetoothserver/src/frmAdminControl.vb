' Runs an admin window that talks to a remote Bluetooth server over OBEX: it receives files on a
' background thread and sends commands and files to the address in cboServerAddress. Load starts
' the ObexListener and the DealWithRequest thread, fills the address list from Servers_list.txt
' and picks default combo entries. Each command control builds a "PPC:..." text and passes it to
' BeamFile, which writes it to a temporary file and PUTs that file to the server. Messages from
' both threads go through UpdateStatusBar, and settings come back as a file that the listener
' stores in the inbox folder for ReadSettings to parse.
Imports Bluetooth.Net
Imports Bluetooth.Windows.Forms
Imports System.IO

Public Class frmAdminControl

    ''' <summary>
    ''' Supplies InboxFolderPath, where received files are stored and ReadSettings looks, and
    ''' ServerAddress, the address shown at load and saved by btnServerSet.
    ''' </summary>
    Private BTsettings As New clsBT
    ''' <summary>
    ''' Plain text file with one server address per line, read by ReadServerList and appended to by
    ''' AddServerToList.
    ''' </summary>
    Private strFilePath As String = Application.StartupPath + "\Servers_list.txt" 'File with address of Bluetooth servers

    'Added 20.08.2008.
    'Purpose: changing status bar text
    Public Delegate Sub StatusChangedCallback(ByVal text As String)

    ''' <summary>
    ''' Created in Load; it stays Nothing if the dongle could not be opened, which is why the send
    ''' handlers check it before using it.
    ''' </summary>
    Private btListener As ObexListener
    Private thrListener As Threading.Thread

    ''' <summary>
    ''' Sends a command by writing it into PPC_cmd.txt and PUTting that file to the selected server
    ''' under the same name, reporting the outcome on the status bar.
    ''' </summary>
    Private Sub BeamFile(ByVal command As String)

        ' The listener state stands in for "dongle present", because a failed Start in Load leaves
        ' it Nothing or not listening.
        If btListener Is Nothing OrElse btListener.IsListening = False Then
            UpdateStatusBar("Bluetooth dongle not connected!")
            Exit Sub
        End If
        If cboServerAddress.Text.Length = 0 Then
            UpdateStatusBar("Server address not set!")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        UpdateStatusBar("...")

        'Create file
        Dim bwWriter As BinaryWriter
        ' A relative path, so the file is created in the current working directory rather than
        ' next to the executable.
        Dim filepath As String = "PPC_cmd.txt"
        Dim ArrSendData() As Byte
        Dim uri As New Uri("obex://" & cboServerAddress.Text & "/" & filepath)
        Dim request As New ObexWebRequest(uri)
        Dim response As ObexWebResponse = Nothing

        ' File.Delete does not throw when the file is absent, so a missing leftover is fine here.
        File.Delete(filepath)
        ' The command is encoded with the system default code page, and writing a byte array
        ' ignores the writer's Unicode encoding, so the file holds exactly these bytes.
        ArrSendData = System.Text.Encoding.Default.GetBytes(command)

        bwWriter = New BinaryWriter(File.Open(filepath, FileMode.Create), System.Text.Encoding.Unicode)
        Try
            bwWriter.Write(ArrSendData)
        Finally
            bwWriter.Close()
        End Try

        Try
            request.ReadFile(filepath)
            response = request.GetResponse()
            ' Success means the OK code combined with the Final bit; any other reply is reported
            ' as not sent, the same as an exception.
            If response.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Then
                UpdateStatusBar("Command sent.")
            Else
                UpdateStatusBar("Command Not sent.")
            End If
        Catch ex As Exception
            UpdateStatusBar("Command Not sent.")
        Finally
            If response IsNot Nothing Then
                response.Close()
            End If
            ' Removing the temporary file in Finally means it is gone whether or not the transfer
            ' succeeded.
            File.Delete(filepath)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs on thrListener and takes incoming OBEX transfers one at a time until the listener
    ''' stops. Any exception for a single transfer is swallowed, so the loop moves on to the next
    ''' request.
    ''' </summary>
    Public Sub DealWithRequest()

        While (btListener.IsListening())
            Try

                ' Get the Response we are going to work with.
                Dim context As ObexListenerContext = btListener.GetContext(0)

                ' Get the Request the Client is asking for the Response.
                Dim request As ObexListenerRequest = context.Request

                ' The leading slash is trimmed so the request path becomes a file name relative to
                ' the inbox folder.
                Dim fileName As String = request.RawUrl2.TrimStart(New Char() {"/"c})
                Dim targetPath As String = BTsettings.InboxFolderPath + "\" + fileName

                ' A name that resolves outside the inbox, such as "../x.txt", is skipped without
                ' writing anything or changing the status bar.
                If IsInsideFolder(BTsettings.InboxFolderPath + "\", targetPath) Then
                    request.WriteFile(targetPath)
                    ' This runs on the listener thread, so the message reaches the label through
                    ' the Invoke path of UpdateStatusBar.
                    UpdateStatusBar("Received file:" + fileName)
                End If

            Catch ex As Exception
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Resolves both paths to absolute form and requires the target to lie strictly below the
    ''' folder. For example, with folder "C:\Inbox\" the target "C:\Inbox\..\x.txt" resolves to
    ''' "C:\x.txt" and fails, and an empty file name resolves to the folder itself and fails the
    ''' length test.
    ''' </summary>
    Private Function IsInsideFolder(ByVal folder As String, ByVal target As String) As Boolean
        Dim basePath As String = Path.GetFullPath(folder)
        ' A trailing separator keeps a sibling such as "C:\InboxOther" from matching the prefix
        ' "C:\Inbox".
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath &= Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(target)
        Return fullPath.Length > basePath.Length AndAlso fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Can be called from any thread: off the UI thread it re-invokes itself through
    ''' StatusChangedCallback on the status strip's thread, and it sets the label text only on that
    ''' thread.
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal [text] As [String])

        If StatusStrip1.InvokeRequired Then
            Dim d As New StatusChangedCallback(AddressOf UpdateStatusBar)
            StatusStrip1.Invoke(d, New Object() {[text]})
        Else
            ToolStripStatusLabel1.Text = [text]
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAdminControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Each step continues after an error, so closing still works when Load never created the
        ' listener or its thread.
        On Error Resume Next
        ' The thread is stopped before the listener so DealWithRequest is not left blocked on a
        ' stopped listener.
        thrListener.Abort()
        btListener.Stop()
        thrListener = Nothing
        btListener = Nothing
        BTsettings = Nothing

    End Sub

    Private Sub frmAdminControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failure here only changes the status text, and the rest of Load still runs so the form
        ' is usable for editing.
        Try
            btListener = New ObexListener(ObexTransport.Bluetooth)
            btListener.Start()
            thrListener = New Threading.Thread(AddressOf DealWithRequest)
            thrListener.Start()
            UpdateStatusBar("ready...")
        Catch ex As Exception
            UpdateStatusBar("Bluetooth dongle not connected!")
        End Try

        ' Loaded before the text is set so the saved ServerAddress appears on top of the list
        ' entries.
        ReadServerList()
        cboServerAddress.Text = BTsettings.ServerAddress

        cboSendingType.SelectedIndex = 2
        cboDiscoverDevsTimer.SelectedIndex = 1
        cboRememberDevsTimer.SelectedIndex = 4
        cboDiscoveryLength.SelectedIndex = 0

        cboDownloadFiles.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds each line of the server list file to the combo box and does nothing when the file is
    ''' missing. Read errors are passed to ErrorLogger instead of being raised.
    ''' </summary>
    Private Sub ReadServerList()
        'if file not exist
        If File.Exists(strFilePath) = False Then
            Exit Sub
        End If

        Dim strServerAddress As String
        Dim streReader As StreamReader = Nothing

        Try
            streReader = New StreamReader(strFilePath)
            Do
                strServerAddress = streReader.ReadLine()
                ' ReadLine returns Nothing at end of file, which ends the loop before an empty
                ' item is added.
                If strServerAddress Is Nothing Then
                    Exit Do
                End If
                cboServerAddress.Items.Add(strServerAddress)

            Loop While strServerAddress IsNot Nothing

        Catch
            'Ignore any error
            Call ErrorLogger("frmAdminControl_ReadServerList", Err)
        Finally
            streReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Appends one address as a new line, and File.AppendText creates the file if needed. Any error
    ''' is skipped silently because of On Error Resume Next.
    ''' </summary>
    Private Sub AddServerToList(ByVal strServerName As String)
        Dim writer As StreamWriter

        On Error Resume Next

        writer = File.AppendText(strFilePath)
        writer.WriteLine(strServerName)
        writer.Flush()
        writer.Close()

    End Sub

    Private Sub LinkLblSendingType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblSendingType.Click
        ' The index selects the command name, and an index outside 0 to 4 sends nothing.
        Select Case cboSendingType.SelectedIndex
            Case 0 ' Single
                BeamFile("PPC:Command-SendingTypeSingle")
            Case 1 ' Multi
                BeamFile("PPC:Command-SendingTypeMulti")
            Case 2 ' Random
                BeamFile("PPC:Command-SendingTypeRandom")
            Case 3 ' SMART
                BeamFile("PPC:Command-SendingTypeSMART")
            Case 4 ' SingleRandom
                BeamFile("PPC:Command-SendingTypeSingleRandom")
        End Select

    End Sub

    Private Sub LinkLblDiscoverDevsTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblDiscoverDevsTimer.Click

        BeamFile("PPC:Command-DiscoverDevsTimer:" & cboDiscoverDevsTimer.Text)

    End Sub

    Private Sub LinkLblRememberDevsTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblRememberDevsTimer.Click

        BeamFile("PPC:Command-RememberDevsTimer:" & cboRememberDevsTimer.Text)

    End Sub

    Private Sub LinkLblDiscoveryLength_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblDiscoveryLength.Click

        ' The command text is sent exactly as spelled here, since the receiving side matches on
        ' this string.
        BeamFile("PPC:Command-DiscoveryLenght:" & cboDiscoveryLength.Text)

    End Sub

    Private Sub btnServerSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerSet.Click

        BTsettings.ServerAddress = cboServerAddress.Text
        UpdateStatusBar("Server address changed!")

    End Sub

    Private Sub btnServerFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerFind.Click

        ' Device discovery also needs a working dongle, so it uses the same listener check as
        ' BeamFile.
        If btListener Is Nothing OrElse btListener.IsListening = False Then
            UpdateStatusBar("Bluetooth dongle not connected!")
            Exit Sub
        End If

        Dim dialog As New Bluetooth.Windows.Forms.SelectBluetoothDeviceDialog
        Dim result As DialogResult = dialog.ShowDialog()
        Select Case result
            Case DialogResult.OK
                Me.cboServerAddress.Text = dialog.SelectedDevice.DeviceAddress.ToString
        End Select

    End Sub

    Private Sub btnSelectUploadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUploadFile.Click
        If btListener Is Nothing OrElse btListener.IsListening = False Then
            UpdateStatusBar("Bluetooth dongle not connected!")
            Exit Sub
        End If

        Dim dialog1 As New OpenFileDialog
        With dialog1
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            ' Index 5 is the last filter in the list, "All files".
            .FilterIndex = 5
        End With

        If dialog1.ShowDialog() = DialogResult.OK Then
            txtFileUpload.Text = dialog1.FileName()
        End If
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        BeamFile("PPC:DownloadSpc-" + cboDownloadFiles.Text)

    End Sub

    ''' <summary>
    ''' Sends the chosen local file directly as an OBEX PUT, naming it on the server with an
    ''' "Upload_" prefix. A path that does not exist makes it return silently.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click

        If btListener Is Nothing OrElse btListener.IsListening = False Then
            UpdateStatusBar("Bluetooth dongle not connected!")
            Exit Sub
        End If

        If File.Exists(txtFileUpload.Text) = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim request As ObexWebRequest
            Dim response As ObexWebResponse
            Dim url As String = "obex://" & cboServerAddress.Text & "/Upload_" & Path.GetFileName(txtFileUpload.Text)
            Dim uri As New Uri(url)
            request = New ObexWebRequest(uri)
            request.ReadFile(txtFileUpload.Text)
            response = request.GetResponse()
            response.Close()
            UpdateStatusBar("File uploaded!")
        Catch ex As Exception
            UpdateStatusBar("Error in uploading!")
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFile.Click

        BeamFile("PPC:DeleteFile-" + txtDeleteFileName.Text)

    End Sub

    ''' <summary>
    ''' Parses ReadSettings.txt from the inbox folder in a fixed line order: sending-type index,
    ''' discovery timer, remember timer, discovery length, then four True/False flags. If a
    ''' conversion fails partway, the controls set so far keep their new values and the status shows
    ''' an error.
    ''' </summary>
    Private Sub ReadSettings()
        Dim strFromFile As StreamReader
        Dim strSettingsFile As String = BTsettings.InboxFolderPath & "\ReadSettings.txt"

        If File.Exists(strSettingsFile) = False Then
            Exit Sub
        End If

        strFromFile = Nothing
        Try

            strFromFile = New StreamReader(strSettingsFile)

            cboSendingType.SelectedIndex = CInt(strFromFile.ReadLine())
            cboDiscoverDevsTimer.Text = strFromFile.ReadLine
            cboRememberDevsTimer.Text = strFromFile.ReadLine
            ' Passing the text through CInt and back normalises it to a plain integer string, and
            ' non-numeric text fails into the Catch.
            cboDiscoveryLength.Text = CStr(CInt(strFromFile.ReadLine()))

            chkOrdering.Checked = CBool(strFromFile.ReadLine())
            chkPersonalSend.Checked = CBool(strFromFile.ReadLine())
            chkLottery.Checked = CBool(strFromFile.ReadLine())
            chkCampaignSend.Checked = CBool(strFromFile.ReadLine())
            UpdateStatusBar("New settings read!")

        Catch
            UpdateStatusBar("Error in reading!")
        Finally
            If strFromFile IsNot Nothing Then
                strFromFile.Close()
            End If
        End Try
    End Sub

    Private Sub btnSettingsDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingsDownload.Click

        ' Deleting the old copy first means a later Refresh cannot load stale settings; until a
        ' new file arrives in the inbox, ReadSettings just exits.
        File.Delete(BTsettings.InboxFolderPath & "\ReadSettings.txt")
        BeamFile("PPC:ReadSettings")

    End Sub

    Private Sub btnSettingsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingsRefresh.Click

        Call ReadSettings()

    End Sub

    Private Sub LinkLblOrdering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblOrdering.Click
        BeamFile("PPC:Command-Ordering:" & CStr(chkOrdering.Checked))
    End Sub

    Private Sub LinkLblPersonalSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblPersonalSend.Click
        BeamFile("PPC:Command-PersonalSending:" & CStr(chkPersonalSend.Checked))
    End Sub

    Private Sub LinkLblLottery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblLottery.Click
        BeamFile("PPC:Command-Lottery:" & CStr(chkLottery.Checked))
    End Sub

    Private Sub LinkLblCampaignSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblCampaignSend.Click
        BeamFile("PPC:Command-Campaign:" & CStr(chkCampaignSend.Checked))
    End Sub

    Private Sub btnSendingStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendingStart.Click
        ' OkCancel (1) plus AbortRetryIgnore (2) gives 3, the Yes/No/Cancel style, so the box
        ' shows Yes, No and Cancel and only Yes sends the command.
        Dim result As MsgBoxResult = MsgBox("Realy start sending?", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Sending start")
        Select Case result
            Case MsgBoxResult.Yes
                BeamFile("PPC:SendingStart")
        End Select
    End Sub

    Private Sub btnSendingStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendingStop.Click
        Dim result As MsgBoxResult = MsgBox("Realy stop sending?", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Sending stop")
        Select Case result
            Case MsgBoxResult.Yes
                BeamFile("PPC:SendingStop")
        End Select
    End Sub

    Private Sub cboServerAddress_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboServerAddress.KeyUp
        ' Key value 13 is Enter, so the address is committed only when Enter is pressed.
        If e.KeyValue = 13 Then
            ' Only text of exactly 12 characters that is not already listed is added, both to the
            ' combo box and to the server list file.
            If cboServerAddress.Text.Length = 12 And cboServerAddress.Items.Contains(cboServerAddress.Text) = False Then
                cboServerAddress.Items.Add(cboServerAddress.Text)
                AddServerToList(cboServerAddress.Text)
                UpdateStatusBar("New server address added!")
            Else
                MsgBox("Incorect number of characters, or server address already in list!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Server address wrong")
            End If
        End If
    End Sub
End Class
