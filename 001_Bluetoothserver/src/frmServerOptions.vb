' Edits the Bluetooth server options held in a clsBT instance. On load it selects the stored
' preset, copies each setting into its control, lists the outbox folder's files and syncs which
' controls are enabled; the OK button copies the controls back into the same instance. Preset
' entries 1 to 9 overwrite the discovery timers and the two trackbars, entry 10 restores defaults,
' and mouse edits of those controls switch the preset to 0 (custom). Change handlers keep
' dependent controls consistent; for example, file ordering forces at least one receiving
' connection, and thread counts above the limits raise warnings. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text

Imports System.IO

Public Class frmServerOptions

    ''' <summary>
    ''' Single settings object shared by all handlers: ReadValues and the preset handler read from
    ''' it, and btnOK_Click writes every control back into it.
    ''' </summary>
    Dim BTsettings As New clsBT

#Region "Choose Welcome File button"

    Private Sub btnWelcomeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnWelcomeFile.Click
        ' The filter string holds five description|pattern pairs, and FilterIndex is 1-based, so 5
        ' preselects "All files (*.*)". CheckFileExists stops the dialog from returning a name
        ' that does not exist. The text box changes only on OK, so cancelling keeps the previous
        ' welcome file.
        Dim myFD As New OpenFileDialog
        With myFD
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                        "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                        "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                        "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                        "All files (*.*)|*.*"
            .FilterIndex = 5
            .InitialDirectory = Application.StartupPath
            .Multiselect = False
            .Title = "Select welcome file"
        End With
        If myFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtWelcomeFile.Text = myFD.FileName
        End If
    End Sub

#End Region

#Region "Form load/unload"

    Private Sub frmServerOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Order matters here. Setting cboDefSet.SelectedIndex raises
        ' cboDefSet_SelectedIndexChanged: entries 1 to 9 push preset values into the controls, and
        ' entry 10 calls SetDefaultServerOptionsValues on BTsettings before reading. ReadValues
        ' then overwrites the controls with the stored values, so stored settings win over preset
        ' values. SetEnabledProperty runs last because CheckedChanged does not fire when a value
        ' is assigned unchanged, so the enabled states must be set explicitly.
        Me.ToolTip1.Active = BTsettings.ShowHelpHints

        Me.cboDefSet.SelectedIndex = BTsettings.PredefinedSettings
        Me.ReadValues()

        Me.ReadOutboxFiles()

        Me.SetEnabledProperty()
    End Sub
    Private Sub ReadOutboxFiles()
        ' Fills the list with one row per file in the outbox folder: blank item text, then a
        ' 1-based running number, the file name and its length in bytes. Each file is inserted at
        ' the current count, so rows keep the order GetFiles returned. A missing or unreadable
        ' folder throws; the error is logged and the list is left empty because it was cleared
        ' first.
        lvwWelcomeFiles.Items.Clear()
        Try
            Dim folderInfo As DirectoryInfo = New DirectoryInfo(BTsettings.OutboxFolderPath)
            Dim myFiles() As System.IO.FileInfo = folderInfo.GetFiles()
            Dim myFile As FileInfo
            Dim intIndex As Integer
            For Each myFile In myFiles
                With lvwWelcomeFiles.Items.Insert(intIndex, "")
                    With .SubItems.Add(CStr(intIndex + 1))
                    End With
                    With .SubItems.Add(myFile.Name)
                    End With
                    With .SubItems.Add(CStr(myFile.Length))
                    End With
                End With
                intIndex += 1
            Next
        Catch ex As Exception
            ErrorLogger("frmServerOptions_ReadOutboxFiles", Err)
        End Try
    End Sub

#End Region

#Region "ReadValues/SetDefault/SaveValues"

    ''' <summary>
    ''' Copies each BTsettings value into its control, converting units for display. For example, a
    ''' DiscoverDevicesTimer of 90000 shows as 90, and a RememberDevicesTimer of 1800000 shows as
    ''' 30. An assignment that throws (for instance a value outside a NumericUpDown's range) jumps
    ''' to the logger, and every control after that point keeps its previous value.
    ''' </summary>
    Private Sub ReadValues()

        Try
            nudDiscoverTimer.Value = BTsettings.DiscoverDevicesTimer / 1000
            nudRememberTimer.Value = BTsettings.RememberDevicesTimer / 60000

            Me.chkRememberDevs.Checked = BTsettings.RememberDevicesAddresses

            txtWelcomeFile.Text = BTsettings.WelcomeFile
            chkFilesOrdering.Checked = BTsettings.OrderingFilesActive
            chkSendRSSfeed.Checked = BTsettings.RSSfeedsSending
            nudRSSfeedTimer.Value = BTsettings.RSSfeedsTimer / 1000
            chkPersonalSending.Checked = BTsettings.PersonalSending
            nudReceiveFileSizeMax.Value = BTsettings.ReceiveFileSizeMax
            ' CInt rounds the query length to whole seconds. Setting the trackbar raises
            ' TrackBar1_ValueChanged, which copies the value into lblDiscoveryLength; btnOK_Click
            ' later reads it from there.
            TrackBar1.Value = CInt(BTsettings.QueryLength.TotalSeconds)
            ' A SendingType outside these five cases leaves every radio button as it was.
            Select Case BTsettings.SendingType
                Case clsBT.eSendingType.SingleFile
                    rbSendSingle.Checked = True
                Case clsBT.eSendingType.MultiFile
                    rbSendMulti.Checked = True
                Case clsBT.eSendingType.Random
                    rbSendRandom.Checked = True
                Case clsBT.eSendingType.SingleRandom
                    rbSendSingleRandom.Checked = True
                Case clsBT.eSendingType.Smart
                    rbSendSmart.Checked = True
            End Select
            chkSendCampaign.Checked = BTsettings.CampaignSending
            TrackBarConn.Value = BTsettings.ConnectionTimeout
            chkDevDiscNo.Checked = BTsettings.DiscoverMaxDevices
            nudDevDiscoverNo.Value = BTsettings.DiscoverDevicesNo
            ' Sets the enabled state directly, because CheckedChanged is not raised if the check
            ' state did not change.
            nudDevDiscoverNo.Enabled = chkDevDiscNo.Checked
            nudConnReceive.Value = BTsettings.ConnsReceiveMax
            nudConnSend.Value = BTsettings.ConnsSendMax

            chkLottaryTicket.Checked = BTsettings.LottaryTicketActive
            nudLottaryDiscNo.Value = BTsettings.LottaryNoDevDisc
            txtLottaryWinFile.Text = BTsettings.LottaryWinFile
            nudMaxTickets.Value = BTsettings.LottaryTicketsMax

            chkWatermarked.Checked = BTsettings.LottaryWatermarked
            chkRequestPIN.Checked = BTsettings.PINrequest
            mtxtPIN.Text = BTsettings.PIN
            chkReceiveUnique.Checked = BTsettings.UniqueReceiving

            chkDiscoverDelay.Checked = BTsettings.DiscoverDelay

            chkChat.Checked = BTsettings.ChatActive
            txtChatText.Text = BTsettings.ChatText

            chkPPCactivation.Checked = BTsettings.PPCActive
            txtPPCadminAddress.Text = BTsettings.PPCAdminAddress

            ' The lottery type enum is shown by its integer value as the combo index, so the combo
            ' items must stay in enum order.
            cboLotteryType.SelectedIndex = CInt(BTsettings.LotteryType)

        Catch ex As Exception
            ExLogger("frmServerOptions_ReadValues", Err, ex)
        End Try

    End Sub
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDefault.Click

        ' Resets the settings object, then selects entry 10. If the combo was not already on 10,
        ' its handler resets again and reads the values too. The final ReadValues call makes sure
        ' the controls show the defaults in either case.
        BTsettings.SetDefaultServerOptionsValues()
        cboDefSet.SelectedIndex = 10
        Me.ReadValues()
    End Sub

    ''' <summary>
    ''' Writes every control back into BTsettings. Timer values are assigned exactly as the
    ''' NumericUpDowns show them, with no rescaling.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click


        'discovering
        BTsettings.DiscoverDevicesTimer = CInt(Me.nudDiscoverTimer.Value)
        ' The if-blocks below run in sequence and a later match overwrites an earlier one. With
        ' grouped radio buttons only one is checked; if none is checked, SendingType keeps its
        ' previous value.
        BTsettings.RememberDevicesTimer = CLng(Me.nudRememberTimer.Value)
        BTsettings.RememberDevicesAddresses = Me.chkRememberDevs.Checked
        'receiving
        BTsettings.WelcomeFile = txtWelcomeFile.Text
        BTsettings.OrderingFilesActive = Me.chkFilesOrdering.Checked
        BTsettings.RSSfeedsSending = Me.chkSendRSSfeed.Checked
        BTsettings.RSSfeedsTimer = CLng(Me.nudRSSfeedTimer.Value)
        BTsettings.PersonalSending = Me.chkPersonalSending.Checked
        BTsettings.ReceiveFileSizeMax = CLng(Me.nudReceiveFileSizeMax.Value)
        ' The query length comes from the label text rather than from TrackBar1, so it relies on
        ' TrackBar1_ValueChanged having kept the label in sync.
        BTsettings.QueryLength = TimeSpan.FromSeconds(CDbl(lblDiscoveryLength.Text))
        If rbSendSingle.Checked = True Then
            BTsettings.SendingType = clsBT.eSendingType.SingleFile
        End If
        If rbSendMulti.Checked = True Then
            BTsettings.SendingType = clsBT.eSendingType.MultiFile
        End If
        If rbSendRandom.Checked = True Then
            BTsettings.SendingType = clsBT.eSendingType.Random
        End If
        If rbSendSmart.Checked = True Then
            BTsettings.SendingType = clsBT.eSendingType.Smart
        End If
        If rbSendSingleRandom.Checked = True Then
            BTsettings.SendingType = clsBT.eSendingType.SingleRandom
        End If
        BTsettings.CampaignSending = Me.chkSendCampaign.Checked
        BTsettings.ConnectionTimeout = Me.TrackBarConn.Value
        BTsettings.DiscoverMaxDevices = Me.chkDevDiscNo.Checked
        BTsettings.DiscoverDevicesNo = CInt(nudDevDiscoverNo.Value)
        ' Connection counts are stored as Short, through an Integer conversion of the Decimal
        ' control value.
        BTsettings.ConnsReceiveMax = CShort(CInt(nudConnReceive.Value))
        BTsettings.ConnsSendMax = CShort(CInt(nudConnSend.Value))
        BTsettings.LottaryTicketActive = Me.chkLottaryTicket.Checked
        BTsettings.LottaryNoDevDisc = CInt(nudLottaryDiscNo.Value)
        BTsettings.LottaryWinFile = txtLottaryWinFile.Text
        BTsettings.LottaryWatermarked = Me.chkWatermarked.Checked
        BTsettings.LottaryTicketsMax = CInt(nudMaxTickets.Value)
        BTsettings.PINrequest = Me.chkRequestPIN.Checked
        BTsettings.PIN = mtxtPIN.Text
        BTsettings.UniqueReceiving = Me.chkReceiveUnique.Checked
        BTsettings.DiscoverDelay = Me.chkDiscoverDelay.Checked
        ' The preset index is saved together with the values, so the next load reselects the same
        ' preset before ReadValues applies the stored values.
        BTsettings.PredefinedSettings = cboDefSet.SelectedIndex

        BTsettings.ChatActive = chkChat.Checked
        BTsettings.ChatText = txtChatText.Text

        BTsettings.PPCActive = chkPPCactivation.Checked
        BTsettings.PPCAdminAddress = txtPPCadminAddress.Text

        BTsettings.LotteryType = cboLotteryType.SelectedIndex
    End Sub

#End Region

#Region "Controls behaviour control"

    ''' <summary>
    ''' Only a mouse release on the trackbar marks the preset as custom. Values set in code by the
    ''' preset handler raise no MouseUp, so choosing a preset does not flip the combo back to 0.
    ''' </summary>
    Private Sub TrackBar1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBar1.MouseUp
        'custom setting selection
        Me.cboDefSet.SelectedIndex = 0
    End Sub
    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' Keeps the visible number equal to the trackbar. btnOK_Click parses this label as the
        ' discovery length in seconds.
        Me.lblDiscoveryLength.Text = CStr(TrackBar1.Value)
    End Sub
    Private Sub TrackBarConn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarConn.MouseUp
        'custom setting selection
        Me.cboDefSet.SelectedIndex = 0
    End Sub
    Private Sub TrackBarConn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConn.ValueChanged
        lblConnTimeout.Text = CStr(TrackBarConn.Value)
    End Sub

    Private Sub chkDevDiscNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDevDiscNo.CheckedChanged
        nudDevDiscoverNo.Enabled = chkDevDiscNo.Checked
    End Sub
    ''' <summary>
    ''' Warns, without changing anything, when send, discover and receive threads add up too high.
    ''' For example, 3 + 2 + 3 = 8 with the delay unchecked gives the first message; with the delay
    ''' checked, 8 passes and 9 gives the second.
    ''' </summary>
    Private Sub nudConnReceive_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudConnReceive.Leave
        If (Me.nudConnSend.Value + Me.nudConnDiscover.Value + Me.nudConnReceive.Value) > 7 And chkDiscoverDelay.Checked = False Then
            MsgBox("Please check '1 second delay' or reduce number of receiving/sending threads!", MsgBoxStyle.Critical, "Error in setting options")
        ElseIf (Me.nudConnSend.Value + Me.nudConnDiscover.Value + Me.nudConnReceive.Value) > 8 Then
            MsgBox("Please reduce number of receiving or sending threads!", MsgBoxStyle.Critical, "Error in setting options")
        End If

    End Sub
    Private Sub nudConnReceive_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudConnReceive.ValueChanged
        ' File ordering needs a receiving connection. Dropping receivers to 0 unchecks it, and
        ' chkFilesOrdering_CheckedChanged works the other way by raising 0 to 1 when ordering is
        ' checked.
        If nudConnReceive.Value = 0 Then
            chkFilesOrdering.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same thread-count check as nudConnReceive_Leave, run when focus leaves the send count.
    ''' </summary>
    Private Sub nudConnSend_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudConnSend.Leave
        If (Me.nudConnSend.Value + Me.nudConnDiscover.Value + Me.nudConnReceive.Value) > 7 And chkDiscoverDelay.Checked = False Then
            MsgBox("Please check '1 second delay' or reduce number of receiving/sending threads!", MsgBoxStyle.Critical, "Error in setting options")
        ElseIf (Me.nudConnSend.Value + Me.nudConnDiscover.Value + Me.nudConnReceive.Value) > 8 Then
            MsgBox("Please reduce number of receiving or sending threads!", MsgBoxStyle.Critical, "Error in setting options")
        End If
    End Sub
    ''' <summary>
    ''' Only the first limit is checked here, because leaving the delay box unchecked is the case
    ''' that check covers.
    ''' </summary>
    Private Sub chkDiscoverDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDiscoverDelay.Leave
        If (Me.nudConnSend.Value + Me.nudConnDiscover.Value + Me.nudConnReceive.Value) > 7 And chkDiscoverDelay.Checked = False Then
            MsgBox("Please check '1 second delay' or reduce number of receiving/sending threads!", MsgBoxStyle.Critical, "Error in setting options")
        End If
    End Sub

    Private Sub chkSendRSSfeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendRSSfeed.CheckedChanged
        ' The RSS timer follows only the RSS checkbox. The checkbox itself is disabled while file
        ' ordering is off, so the user cannot toggle it then.
        Me.nudRSSfeedTimer.Enabled = Me.chkSendRSSfeed.Checked
    End Sub
    Private Sub chkFilesOrdering_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilesOrdering.CheckedChanged
        ' RSS sending and personal sending depend on file ordering, and the RSS timer needs both
        ' boxes checked.
        chkSendRSSfeed.Enabled = chkFilesOrdering.Checked
        Me.nudRSSfeedTimer.Enabled = chkFilesOrdering.Checked And Me.chkSendRSSfeed.Checked
        chkPersonalSending.Enabled = chkFilesOrdering.Checked
        If Me.chkFilesOrdering.Checked = True And nudConnReceive.Value = 0 Then nudConnReceive.Value = 1
    End Sub

    Private Sub chkLottaryTicket_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLottaryTicket.CheckedChanged
        ' Lottery sub-options are usable only while the lottery is active.
        Me.nudLottaryDiscNo.Enabled = Me.chkLottaryTicket.Checked
        Me.txtLottaryWinFile.Enabled = Me.chkLottaryTicket.Checked
        Me.btnLottaryWinFile.Enabled = Me.chkLottaryTicket.Checked
        Me.chkWatermarked.Enabled = Me.chkLottaryTicket.Checked
    End Sub

    ''' <summary>
    ''' The Click event fires after the checkbox has already toggled, so Checked is the new state.
    ''' Because of Option Compare Text, ".JPG" passes as ".jpg". A name such as "win.png" or
    ''' "win.jpeg" raises the message and the box is unchecked again.
    ''' </summary>
    Private Sub chkWatermarked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWatermarked.Click
        If chkWatermarked.Checked = True Then
            If IO.Path.GetExtension(txtLottaryWinFile.Text) <> ".jpg" And IO.Path.GetExtension(txtLottaryWinFile.Text) <> ".bmp" And IO.Path.GetExtension(txtLottaryWinFile.Text) <> ".gif" Then
                MsgBox("You must choose image to be sent as lottary win file!", MsgBoxStyle.Critical, "Choose lottary win file")
                chkWatermarked.Checked = False
            End If
        End If
    End Sub
    Private Sub btnLottaryWinFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLottaryWinFile.Click
        Dim myFD As New OpenFileDialog
        With myFD
            .AddExtension = True
            .CheckFileExists = True
            ' With watermarking on, only the image filter is offered, matching the extension check
            ' in chkWatermarked_Click.
            If Me.chkWatermarked.Checked = False Then
                .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                              "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                              "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                              "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                              "All files (*.*)|*.*"
            Else
                .Filter = "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
            End If

            .FilterIndex = 5
            .InitialDirectory = Application.StartupPath
            .Multiselect = False
            .Title = "Select Lottary win file"
        End With
        If myFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLottaryWinFile.Text = myFD.FileName
        End If
    End Sub

    Private Sub mtxtPIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtPIN.LostFocus
        ' MaskFull is False when required mask positions are still empty, so a partly typed PIN is
        ' replaced with "1111" when focus leaves.
        If mtxtPIN.MaskFull = False Then
            mtxtPIN.Text = "1111"
        End If
    End Sub
    Private Sub chkRequestPIN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRequestPIN.CheckedChanged
        mtxtPIN.Enabled = chkRequestPIN.Checked
    End Sub


    ''' <summary>
    ''' Applies in one pass the enabled rules that the individual CheckedChanged handlers apply. It
    ''' also enforces at least one receiving connection while file ordering is on.
    ''' </summary>
    Private Sub SetEnabledProperty()
        mtxtPIN.Enabled = chkRequestPIN.Checked
        Me.nudLottaryDiscNo.Enabled = Me.chkLottaryTicket.Checked
        Me.txtLottaryWinFile.Enabled = Me.chkLottaryTicket.Checked
        Me.btnLottaryWinFile.Enabled = Me.chkLottaryTicket.Checked
        Me.chkWatermarked.Enabled = Me.chkLottaryTicket.Checked
        If Me.chkFilesOrdering.Checked = True And nudConnReceive.Value = 0 Then nudConnReceive.Value = 1
        chkSendRSSfeed.Enabled = chkFilesOrdering.Checked
        chkPersonalSending.Enabled = chkFilesOrdering.Checked
        nudRSSfeedTimer.Enabled = chkSendRSSfeed.Checked
        txtChatText.Enabled = chkChat.Checked
    End Sub

#End Region

#Region "Setting combo index"

    ''' <summary>
    ''' Each preset sets discovery timer, remember timer, query length and connection timeout. For
    ''' example, entry 4 gives 180, 45, 16 and 60. Assigning the trackbars raises their ValueChanged
    ''' handlers, so the labels that btnOK_Click reads follow the preset. Assigning 0 to Checked
    ''' converts to False, which also disables nudDevDiscoverNo through its CheckedChanged handler.
    ''' </summary>
    Private Sub cboDefSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDefSet.SelectedIndexChanged
        'settings set up

        Select Case cboDefSet.SelectedIndex
            ' Custom keeps whatever the controls currently hold.
            Case 0 '= Custom (user defined) =
                'nothing here, custom defined
            Case 1 '(1) Small crowd, sitting
                'option number 1 set
                chkDevDiscNo.Checked = False
                Me.nudDiscoverTimer.Value = 90
                Me.nudRememberTimer.Value = 30
                Me.TrackBar1.Value = 16
                Me.TrackBarConn.Value = 60
            Case 2 '(2) Small crowd, sit/walk
                'option number 2 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 60
                Me.nudRememberTimer.Value = 20
                Me.TrackBar1.Value = 8
                Me.TrackBarConn.Value = 45
            Case 3 '(3) Small crowd, walking
                'option number 3 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 30
                Me.nudRememberTimer.Value = 60
                Me.TrackBar1.Value = 4
                Me.TrackBarConn.Value = 30
            Case 4 '(4) Middle crowd, sitting
                'option number 4 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 180
                Me.nudRememberTimer.Value = 45
                Me.TrackBar1.Value = 16
                Me.TrackBarConn.Value = 60
            Case 5 '(5) Middle crowd, sit/walk
                'option number 5 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 150
                Me.nudRememberTimer.Value = 30
                Me.TrackBar1.Value = 8
                Me.TrackBarConn.Value = 45
            Case 6 '(6) Middle crowd, walking
                'option number 6 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 120
                Me.nudRememberTimer.Value = 15
                Me.TrackBar1.Value = 4
                Me.TrackBarConn.Value = 30
            Case 7 '(7) Big crowd, sitting
                'option number 7 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 300
                Me.nudRememberTimer.Value = 60
                Me.TrackBar1.Value = 16
                Me.TrackBarConn.Value = 60
            Case 8 '(8) Big crowd, sit/walk
                'option number 8 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 240
                Me.nudRememberTimer.Value = 45
                Me.TrackBar1.Value = 8
                Me.TrackBarConn.Value = 45
            Case 9 '9= Big crowd, walking
                'option number 9 set
                chkDevDiscNo.Checked = 0
                Me.nudDiscoverTimer.Value = 180
                Me.nudRememberTimer.Value = 30
                Me.TrackBar1.Value = 4
                Me.TrackBarConn.Value = 30
            ' Resets the shared settings object, then reloads every control, not only the four
            ' preset fields.
            Case 10 ' '= Default =
                'option number 10 set
                Me.BTsettings.SetDefaultServerOptionsValues()
                ReadValues()
        End Select

    End Sub
#End Region

#Region "Personal sending and campaign sending"

    Private Sub LinkLblPersonalSending_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblPersonalSending.LinkClicked
        ' Opened modally, so this form waits until the personal codes form closes.
        Dim frmPersCodes As New frmPersonalCodes
        frmPersCodes.ShowDialog()
    End Sub
    Private Sub LinkLblCampaignManager_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblCampaignManager.LinkClicked
        ' Opened without waiting, so both forms stay usable at the same time.
        Dim frmNew As New frmCampaignManager
        frmNew.Show()
    End Sub

#End Region

    Private Sub chkChat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChat.CheckedChanged
        txtChatText.Enabled = chkChat.Checked
    End Sub

    ''' <summary>
    ''' Only a mouse click marks the preset as custom; changing the value by keyboard leaves the
    ''' combo selection unchanged.
    ''' </summary>
    Private Sub nudDiscoverTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDiscoverTimer.Click
        'custom setting selection
        Me.cboDefSet.SelectedIndex = 0
    End Sub
    Private Sub nudRememberTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRememberTimer.Click
        'custom setting selection
        Me.cboDefSet.SelectedIndex = 0
    End Sub
End Class
