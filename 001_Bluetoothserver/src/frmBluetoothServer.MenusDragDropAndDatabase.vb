' Handles the main form's network menu items, the tray context menu, drag and drop among the four
' device lists, progress display and database inserts. Menu and tray handlers confirm with the
' user or check a password, then call sync, upload or settings routines defined elsewhere in the
' form. The four lists share one drag protocol: MouseDown records the source list's name in
' strDragDropCtrlName and raises boolDragDropMouseIsDown, MouseMove starts the drag, and the
' target's DragDrop adds the address to its own list and collection and removes it from the
' source's. The progress helpers marshal label and bar updates onto the UI thread, and each insert
' opens the shared sqlConn, runs one parameterized command and closes the connection again. Option
' Compare Text makes every = and Select Case string test here ignore case.
Option Compare Text

Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net
Imports System.Threading
Imports Bluetooth.Net.Bluetooth
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    'REST PROGRESS

#Region "// MENU"

    ''' <summary>
    ''' Asks before running BTnetworkSyncContents. Only Yes runs it; No and Cancel both leave the
    ''' Select with nothing done, so the empty Cancel case changes nothing.
    ''' </summary>
    Private Sub mnuNetworkDownload_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuNetworkDownload.Click

        Dim result As MsgBoxResult

        ' The style is Exclamation (48) Or YesNoCancel (3) Or Critical (16); since 16's bit is
        ' already set in 48, the result is 51 and the icon bits stay those of Exclamation.
        result = MsgBox("Internet connection needed!" & vbNewLine & _
                        "BlueMarket will connect to your pre-defined web address folder, and synchronize Outbox folder with its contents." & vbNewLine & _
                        "You MUST have that folder allready created inside of your 'Remote dir', that you set in 'Settings'!" & vbNewLine & vbNewLine & _
                        "Would you like to continue?", _
                         MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Critical, _
                         "Sync with web server?")

        Select Case result

            Case MsgBoxResult.Yes
                ' The wait cursor lasts only while this handler is busy and is set back to Default
                ' as soon as the call returns.
                Cursor.Current = Cursors.WaitCursor
                Call BTnetworkSyncContents()
                Cursor.Current = Cursors.Default

            Case MsgBoxResult.Cancel

        End Select


    End Sub

    ''' <summary>
    ''' Same confirm-then-run shape as the download item, but Yes calls BTnetworkLogUpload.
    ''' </summary>
    Private Sub mnuNetworkUpload_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuNetworkUpload.Click

        Dim result As MsgBoxResult

        result = MsgBox("Internet connection needed!" & vbNewLine & _
                        "BlueMarket will connect to your pre-defined web address folder, and upload log files." & vbNewLine & _
                        "You MUST have folder with name: 'Backup' allready created inside of your 'Remote dir', that you set in 'Settings'!" & vbNewLine & vbNewLine & _
                        "Would you like to continue?", _
                         MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Critical, _
                         "Upload to web server?")

        Select Case result

            Case MsgBoxResult.Yes
                Cursor.Current = Cursors.WaitCursor
                Call BTnetworkLogUpload()
                Cursor.Current = Cursors.Default

            Case MsgBoxResult.Cancel

        End Select


    End Sub

#End Region

#Region "// CONTEXT"

    Private Sub mnuContextNotifyShow_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifyShow.Click

        Try
            ' Only a minimized window is restored and put back in the taskbar; a normal or
            ' maximized one is just brought to the front by Activate.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.ShowInTaskbar = True
                Me.WindowState = FormWindowState.Normal
            End If
            Me.Activate()
        Catch ex As Exception
            ' Any failure while restoring is passed with the Err object to ErrorLogger instead of
            ' reaching the user.
            ErrorLogger("frmBluetoothServer_mnuContextNotifyShow_Click", Err)
        End Try

    End Sub

    Private Sub mnuContextNotifyExit_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifyExit.Click

        ' Closes this form as its own close box would, so the form's usual closing events run.
        Me.Close()

    End Sub

    Private Sub mnuContextNotifySettings_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifySettings.Click

        ' And does not short-circuit, so both sides are evaluated. The password dialog appears
        ' only when protection is on and the level is levelB; otherwise the settings dialog opens
        ' straight away.
        If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelB Then

            Dim frmDialog As New frmPassword
            ' ShowDialog blocks until the dialog closes. Its DialogResult is read afterwards, and
            ' anything but OK, such as closing the box, leaves without opening settings.
            frmDialog.ShowDialog()
            Select Case frmDialog.DialogResult

                Case Windows.Forms.DialogResult.OK
                    ' Under Option Compare Text the user name ignores case; the password is
                    ' compared exactly.
                    If strPassUserName = frmDialog.txtUserName.Text And _
                    String.Equals(strPassPassword, frmDialog.txtPassword.Text) Then
                        'OK
                    Else
                        ' A wrong pair shows this message and returns; there is no retry, so the
                        ' user must pick the menu item again.
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Password protection!")
                        Exit Sub
                    End If

                Case Else
                    Exit Sub
            End Select

        End If

        Dim frmDialog2 As New frmSettings
        frmDialog2.ShowDialog()
        Select Case frmDialog2.DialogResult

            Case Windows.Forms.DialogResult.OK
                ' Only OK makes the form reload settings through ReReadSettingsValues; Cancel or
                ' any other result keeps the values already loaded.
                Call BTsettings.ReReadSettingsValues()

            Case Windows.Forms.DialogResult.Cancel
                'No changes

        End Select

    End Sub

    ''' <summary>
    ''' Gated by the same user name and password test as the settings item, then opens
    ''' frmServerOptions and, on OK only, reloads through ReReadServerOptionsValues.
    ''' </summary>
    Private Sub mnuContextNotifyServerOptions_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifyServerOptions.Click

        If boolPasswordProtected And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelB Then

            Dim frmDialog As New frmPassword
            frmDialog.ShowDialog()
            Select Case frmDialog.DialogResult

                Case Windows.Forms.DialogResult.OK
                    If strPassUserName = frmDialog.txtUserName.Text And _
                    String.Equals(strPassPassword, frmDialog.txtPassword.Text) Then
                        'OK
                    Else
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Password protection!")
                        Exit Sub
                    End If

                Case Else
                    Exit Sub
            End Select

        End If

        Dim frmDialog2 As New frmServerOptions
        frmDialog2.ShowDialog()
        Select Case frmDialog2.DialogResult

            Case Windows.Forms.DialogResult.OK
                Call BTsettings.ReReadServerOptionsValues()

            Case Windows.Forms.DialogResult.Cancel
                'No changes

        End Select

    End Sub

    Private Sub mnuContextNotifyIOExplorer_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifyIOExplorer.Click

        ' Show is modeless, so this handler returns at once and each click opens another
        ' independent explorer window.
        Dim dlg As New frmIOExplorer
        dlg.Show()

    End Sub

    Private Sub mnuContextNotifyLog_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles mnuContextNotifyLog.Click

        ' Modeless like the explorer: each click opens a new log viewer beside any already open.
        Dim frmDialog As New frmLogViewer
        frmDialog.Show()

    End Sub

#End Region

#Region "// DRAG & DROP"

#Region "// ACTIVE LIST"

    ''' <summary>
    ''' Receives an address dragged from another list, adds it here and in alActiveBTdevices, then
    ''' removes it from the list and collection named by strDragDropCtrlName.
    ''' </summary>
    Private Sub lstActiveDevices_DragDrop( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstActiveDevices.DragDrop

        Try

            ' strDragDropCtrlName still names the list where MouseDown happened, so a drop back
            ' onto the source list is ignored.
            If strDragDropCtrlName = "lstActiveDevices" Then Exit Sub

            Dim strBTdev As String
            ' GetData returns Object; assigning it to a String converts it implicitly, so the
            ' address text passed to DoDragDrop arrives unchanged.
            strBTdev = e.Data.GetData(DataFormats.Text)

            Dim pc As Bluetooth.Net.Sockets.BluetoothDeviceInfo
            pc = Nothing

            ' An address already in the target leaves both lists unchanged, the source keeping its
            ' copy as well.
            If lstActiveDevices.Items.Contains(strBTdev) = False Then
                lstActiveDevices.Items.Add(strBTdev)
                ' BluetoothAddress.Parse runs on the dragged text, and the device-info object
                ' built from it is what the active, forbidden and not-active collections store.
                pc = New BluetoothDeviceInfo(BluetoothAddress.Parse(strBTdev))
                alActiveBTdevices.Add(pc)

                ' The source row goes by its text; the source collection's Remove compares the
                ' fresh object with stored ones through that type's Equals, so the entry is taken
                ' out only when Equals matches them.
                Select Case strDragDropCtrlName
                    Case "lstForbiddenDevices"
                        lstForbiddenDevices.Items.Remove(strBTdev)
                        alForbiddenBTdevices.Remove(pc)

                    Case "lstNotActiveDevices"
                        lstNotActiveDevices.Items.Remove(strBTdev)
                        alNotActiveBTdevices.Remove(pc)

                    Case "lstIgnoreDevices"
                        lstIgnoreDevices.Items.Remove(strBTdev)
                        ' The ignore collection holds address strings rather than device-info
                        ' objects, so it is searched with the text itself.
                        alIgnoreBTdevices.Remove(strBTdev)

                End Select
            End If

        Catch ex As Exception
            ' Any exception, such as text Parse rejects, goes to ExLogger with this handler's
            ' name, and the drop stops there.
            ExLogger("frmBluetoothServer_lstActiveDevices_DragDrop", Err, ex)
        End Try

    End Sub

    Private Sub lstActiveDevices_DragEnter( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstActiveDevices.DragEnter

        ' Data offering text gets every effect; other data keeps the default None, so the cursor
        ' shows no drop.
        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub lstActiveDevices_DragOver( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstActiveDevices.DragOver

        ' A string passed to DoDragDrop is found both by this String-type test and by the
        ' DataFormats.Text test in DragEnter; any other data is refused on each move.
        If e.Data.GetDataPresent(GetType(String)) = False Then
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub lstActiveDevices_MouseDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstActiveDevices.MouseDown

        ' Marks a possible drag and records this list as the source that every DragDrop handler
        ' reads.
        boolDragDropMouseIsDown = True
        strDragDropCtrlName = "lstActiveDevices"

    End Sub

    Private Sub lstActiveDevices_MouseMove( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstActiveDevices.MouseMove

        If boolDragDropMouseIsDown Then
            Try
                ' Starts the drag on the first move after a press, with the selected text as
                ' payload; DoDragDrop blocks until the drop ends. With nothing selected,
                ' SelectedItem is Nothing, ToString throws, and the empty Catch drops the attempt.
                lstActiveDevices.DoDragDrop(lstActiveDevices.SelectedItem.ToString(), DragDropEffects.Move)
            Catch ex As Exception
            End Try
        End If
        ' The flag clears after any move, so one press starts at most one drag; moving on with the
        ' button held starts no second one before the next MouseDown.
        boolDragDropMouseIsDown = False

    End Sub

#End Region

#Region "// FORBIDDEN LIST"

    ''' <summary>
    ''' Same steps as the active list's drop with this list as target: the row and a new device-info
    ''' object go in here, and the source named by strDragDropCtrlName loses its entry.
    ''' </summary>
    Private Sub lstForbiddenDevices_DragDrop( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstForbiddenDevices.DragDrop

        Try

            If strDragDropCtrlName = "lstForbiddenDevices" Then Exit Sub

            Dim strBTdev As String
            strBTdev = e.Data.GetData(DataFormats.Text)

            Dim pc As Bluetooth.Net.Sockets.BluetoothDeviceInfo
            pc = Nothing

            If lstForbiddenDevices.Items.Contains(strBTdev) = False Then
                lstForbiddenDevices.Items.Add(strBTdev)
                pc = New BluetoothDeviceInfo(BluetoothAddress.Parse(strBTdev))
                alForbiddenBTdevices.Add(pc)

                Select Case strDragDropCtrlName
                    Case "lstActiveDevices"
                        lstActiveDevices.Items.Remove(strBTdev)
                        alActiveBTdevices.Remove(pc)

                    Case "lstNotActiveDevices"
                        lstNotActiveDevices.Items.Remove(strBTdev)
                        alNotActiveBTdevices.Remove(pc)

                    Case "lstIgnoreDevices"
                        lstIgnoreDevices.Items.Remove(strBTdev)
                        alIgnoreBTdevices.Remove(strBTdev)

                End Select
            End If

        Catch ex As Exception
            ExLogger("frmBluetoothServer_lstForbiddenDevices_DragDrop", Err, ex)
        End Try

    End Sub

    Private Sub lstForbiddenDevices_DragEnter( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstForbiddenDevices.DragEnter

        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub lstForbiddenDevices_DragOver( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstForbiddenDevices.DragOver

        If e.Data.GetDataPresent(GetType(String)) = False Then
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub lstForbiddenDevices_MouseDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstForbiddenDevices.MouseDown

        ' Records this list as the drag source for the DragDrop handlers.
        boolDragDropMouseIsDown = True
        strDragDropCtrlName = "lstForbiddenDevices"

    End Sub

    Private Sub lstForbiddenDevices_MouseMove( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstForbiddenDevices.MouseMove

        If boolDragDropMouseIsDown Then
            Try
                ' Same drag start as the active list: one drag per press, and an empty selection
                ' fails silently in the Catch.
                lstForbiddenDevices.DoDragDrop(lstForbiddenDevices.SelectedItem.ToString(), DragDropEffects.Move)
            Catch ex As Exception
            End Try
        End If
        boolDragDropMouseIsDown = False

    End Sub

#End Region

#Region "// NOT ACTIVE LIST"

    ''' <summary>
    ''' Same move logic with the not-active list and alNotActiveBTdevices as target.
    ''' </summary>
    Private Sub lstNotActiveDevices_DragDrop( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstNotActiveDevices.DragDrop

        Try

            If strDragDropCtrlName = "lstNotActiveDevices" Then Exit Sub

            Dim strBTdev As String
            strBTdev = e.Data.GetData(DataFormats.Text)

            Dim pc As Bluetooth.Net.Sockets.BluetoothDeviceInfo
            pc = Nothing

            If lstNotActiveDevices.Items.Contains(strBTdev) = False Then
                lstNotActiveDevices.Items.Add(strBTdev)
                pc = New BluetoothDeviceInfo(BluetoothAddress.Parse(strBTdev))
                alNotActiveBTdevices.Add(pc)

                Select Case strDragDropCtrlName
                    Case "lstActiveDevices"
                        lstActiveDevices.Items.Remove(strBTdev)
                        alActiveBTdevices.Remove(pc)

                    Case "lstForbiddenDevices"
                        lstForbiddenDevices.Items.Remove(strBTdev)
                        alForbiddenBTdevices.Remove(pc)

                    Case "lstIgnoreDevices"
                        lstIgnoreDevices.Items.Remove(strBTdev)
                        alIgnoreBTdevices.Remove(strBTdev)

                End Select
            End If

        Catch ex As Exception
            ExLogger("frmBluetoothServer_lstNotActiveDevices_DragDrop", Err, ex)
        End Try

    End Sub

    Private Sub lstNotActiveDevices_DragEnter( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstNotActiveDevices.DragEnter

        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub lstNotActiveDevices_DragOver( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstNotActiveDevices.DragOver

        If e.Data.GetDataPresent(GetType(String)) = False Then
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub lstNotActiveDevices_MouseDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstNotActiveDevices.MouseDown

        ' Records this list as the drag source for the DragDrop handlers.
        boolDragDropMouseIsDown = True
        strDragDropCtrlName = "lstNotActiveDevices"

    End Sub

    Private Sub lstNotActiveDevices_MouseMove( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstNotActiveDevices.MouseMove

        If boolDragDropMouseIsDown Then
            Try
                lstNotActiveDevices.DoDragDrop(lstNotActiveDevices.SelectedItem.ToString(), DragDropEffects.Move)
            Catch ex As Exception
            End Try
        End If
        boolDragDropMouseIsDown = False

    End Sub

#End Region

#Region "// IGNORE LIST"

    ''' <summary>
    ''' Unlike the other three targets, this list's collection receives the address string; the
    ''' device-info object built from it serves only to remove the entry from the source collection.
    ''' </summary>
    Private Sub lstIgnoreDevices_DragDrop( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstIgnoreDevices.DragDrop

        Try

            If strDragDropCtrlName = "lstIgnoreDevices" Then Exit Sub

            Dim strBTdev As String
            strBTdev = e.Data.GetData(DataFormats.Text)

            Dim pc As Bluetooth.Net.Sockets.BluetoothDeviceInfo
            pc = Nothing

            If lstIgnoreDevices.Items.Contains(strBTdev) = False Then
                lstIgnoreDevices.Items.Add(strBTdev)
                pc = New BluetoothDeviceInfo(BluetoothAddress.Parse(strBTdev))
                alIgnoreBTdevices.Add(strBTdev)

                Select Case strDragDropCtrlName
                    Case "lstActiveDevices"
                        lstActiveDevices.Items.Remove(strBTdev)
                        alActiveBTdevices.Remove(pc)

                    Case "lstForbiddenDevices"
                        lstForbiddenDevices.Items.Remove(strBTdev)
                        alForbiddenBTdevices.Remove(pc)

                    Case "lstNotActiveDevices"
                        lstNotActiveDevices.Items.Remove(strBTdev)
                        alNotActiveBTdevices.Remove(pc)

                End Select
            End If

        Catch ex As Exception
            ExLogger("frmBluetoothServer_lstIgnoreDevices_DragDrop", Err, ex)
        End Try

    End Sub

    Private Sub lstIgnoreDevices_DragEnter( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstIgnoreDevices.DragEnter

        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub lstIgnoreDevices_DragOver( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles lstIgnoreDevices.DragOver

        If e.Data.GetDataPresent(GetType(String)) = False Then
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub lstIgnoreDevices_MouseDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstIgnoreDevices.MouseDown

        ' Records this list as the drag source for the DragDrop handlers.
        boolDragDropMouseIsDown = True
        strDragDropCtrlName = "lstIgnoreDevices"

    End Sub

    Private Sub lstIgnoreDevices_MouseMove( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstIgnoreDevices.MouseMove

        If boolDragDropMouseIsDown Then
            Try
                lstIgnoreDevices.DoDragDrop(lstIgnoreDevices.SelectedItem.ToString(), DragDropEffects.Move)
            Catch ex As Exception
            End Try
        End If
        boolDragDropMouseIsDown = False

    End Sub

#End Region

#End Region

#Region "// TIMER RESTART"

#Region "// PROGRESS RESTART"

    ''' <summary>
    ''' Copies requestProgress.BytesSent into the bar and the label on each tick.
    ''' </summary>
    Private Sub tRSprogress_Tick( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles tRSprogress.Tick

        Try
            ' A value above the bar's Maximum makes the setter throw; the empty Catch then skips
            ' this tick, and the label line below is skipped with it.
            progressRS.Value = requestProgress.BytesSent
            ' BytesSent / 1024 gives a Double, CDec makes it Decimal, and Math.Round to 0 places
            ' rounds halves to even: 1536 bytes is 1.5 and shows "2 KB", 2560 bytes is 2.5 and
            ' also shows "2 KB".
            lblProgress.Text = Math.Round(CDec(requestProgress.BytesSent / 1024), 0) & " KB"
        Catch ex As Exception
        End Try

    End Sub

    Private Sub UpdatelblProgress(ByVal text As String)

        If Me.lblProgress.InvokeRequired Then
            Dim d As New lblProgressCallback(AddressOf UpdatelblProgress)
            ' Invoke is synchronous: the calling thread waits while the delegate reruns this
            ' method on the label's thread, where InvokeRequired is False and the text is set.
            Me.lblProgress.Invoke(d, New Object() {text})
        Else
            Me.lblProgress.Text = text
        End If

    End Sub

    Private Sub UpdatelblProgress2(ByVal text As String)

        ' Same marshalling as UpdatelblProgress, for lblProgress2.
        If Me.lblProgress2.InvokeRequired Then
            Dim d As New lblProgress2Callback(AddressOf UpdatelblProgress2)
            Me.lblProgress2.Invoke(d, New Object() {text})
        Else
            Me.lblProgress2.Text = text
        End If

    End Sub

    Private Sub UpdateprogressRSMax(ByVal max As Integer)

        ' The form is asked, not the hidden bar: a control without a handle says no Invoke is
        ' needed, and the bar and the abort link would get their handles on the sending thread.
        If Me.InvokeRequired Then
            Dim d As New progressRSMaxCallback(AddressOf UpdateprogressRSMax)
            Me.Invoke(d, New Object() {max})
        Else
            ' The bar, both labels and the abort link are shown before Maximum is set, all on the
            ' UI thread, in one call.
            Me.progressRS.Visible = True
            Me.lblProgress.Visible = True
            Me.lblProgress2.Visible = True
            Me.LinkLblAbort.Visible = True
            Me.progressRS.Maximum = max
        End If

    End Sub

    Private Sub UpdateprogressRSValue(ByVal value As Integer)

        ' Asks the bar itself, which answers correctly only once it has a handle, so this should
        ' follow UpdateprogressRSMax. A value outside 0 to Maximum makes the setter throw, and
        ' Invoke carries that exception back to the caller.
        If Me.progressRS.InvokeRequired Then
            Dim d As New progressRSValueCallback(AddressOf UpdateprogressRSValue)
            Me.progressRS.Invoke(d, New Object() {value})
        Else
            Me.progressRS.Value = value
        End If

    End Sub

#End Region

#End Region

#Region "// SQL"

    ''' <summary>
    ''' Writes one row describing Device into tblBTDevices.
    ''' </summary>
    Private Sub AddBTDevice(ByVal Device As Bluetooth.Net.Sockets.BluetoothDeviceInfo)

        ' Refresh runs before the lock is taken, so sqlConn stays locked only for the insert
        ' itself.
        Device.Refresh()

        ' Every insert but AddBTRadio locks on sqlConn, opens it if closed and closes it in
        ' Finally, so callers on different threads take turns and none finds it closed
        ' mid-command.
        SyncLock sqlConn
            Try
                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                Dim comInsert As OleDbCommand
                ' OleDb binds ? placeholders by position and ignores the parameter names, so the
                ' AddWithValue calls must stay in the same order as the column list.
                comInsert = New OleDbCommand("INSERT INTO tblBTDevices " & _
                                    "(ID,Name,Class,LastSeen,LastUsed,Remembered,Authenticated,Connected) " & _
                                    "VALUES (?,?,?,?,?,?,?,?)", _
                                    sqlConn)
                comInsert.CommandType = CommandType.Text
                comInsert.Parameters.AddWithValue("@ID", Device.DeviceAddress.ToString)
                ' If(x, "") stores an empty string wherever the name is Nothing, since
                ' AddWithValue would otherwise be given a null value.
                comInsert.Parameters.AddWithValue("@Name", If(Device.DeviceName, ""))
                comInsert.Parameters.AddWithValue("@Class", CInt(Device.ClassOfDevice.Device))
                ' LastSeen and LastUsed go in as ToString text, whose format follows the current
                ' culture.
                comInsert.Parameters.AddWithValue("@LastSeen", Device.LastSeen.ToString)
                comInsert.Parameters.AddWithValue("@LastUsed", Device.LastUsed.ToString)
                comInsert.Parameters.AddWithValue("@Remembered", Device.Remembered)
                comInsert.Parameters.AddWithValue("@Authenticated", Device.Authenticated)
                comInsert.Parameters.AddWithValue("@Connected", Device.Connected)
                ' The bare Catch swallows any insert failure, so a rejected row leaves no trace;
                ' Finally still closes the connection.
                comInsert.ExecuteNonQuery()
            Catch
            Finally
                If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Writes one row into tblBTRadio from the values of br; this insert takes no lock on sqlConn,
    ''' so it needs no other insert running at the same time.
    ''' </summary>
    Private Sub AddBTRadio()

        Try
            If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
            Dim comInsert As OleDbCommand
            comInsert = New OleDbCommand("INSERT INTO tblBTRadio " & _
                                "(ID,Name,Class,Manufacturer,IsSupported,Software,Mode,HardwareStatus) " & _
                                "VALUES (?,?,?,?,?,?,?,?)", _
                                sqlConn)
            comInsert.CommandType = CommandType.Text
            comInsert.Parameters.AddWithValue("@ID", br.LocalAddress.ToString)
            comInsert.Parameters.AddWithValue("@Name", If(br.Name, ""))
            comInsert.Parameters.AddWithValue("@Class", CInt(br.ClassOfDevice.Device))
            comInsert.Parameters.AddWithValue("@Manufacturer", CInt(br.Manufacturer))
            ' IsSupported is read through the BluetoothRadio type, not through br.
            comInsert.Parameters.AddWithValue("@IsSupported", BluetoothRadio.IsSupported)
            comInsert.Parameters.AddWithValue("@Software", CInt(br.SoftwareManufacturer))
            comInsert.Parameters.AddWithValue("@Mode", CInt(br.Mode))
            comInsert.Parameters.AddWithValue("@HardwareStatus", CInt(br.HardwareStatus))
            comInsert.ExecuteNonQuery()
        Catch
        Finally
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Logs one row into tblBTLogD with the counts and flag passed in; msg defaults to an empty
    ''' string.
    ''' </summary>
    Private Sub AddBTLogD( _
    ByVal RadioStatus As Integer, _
    ByVal DevFound As Integer, _
    ByVal DevActive As Integer, _
    ByVal DevInactive As Integer, _
    ByVal Success As Boolean, _
    Optional ByVal msg As String = "")

        SyncLock sqlConn
            Try
                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                Dim comInsert As OleDbCommand
                ' The brackets make the provider read DateTime as a column name rather than a type
                ' keyword.
                comInsert = New OleDbCommand("INSERT INTO tblBTLogD " & _
                                    "([DateTime],StatusID,DevFound,DevActive,DevInactive,Success,Message,BtRadioName) " & _
                                    "VALUES (?,?,?,?,?,?,?,?)", _
                                    sqlConn)
                comInsert.CommandType = CommandType.Text
                ' The timestamp is stored as CStr text of Date.Now, so its format follows the
                ' current culture.
                comInsert.Parameters.AddWithValue("@DateTime", CStr(Date.Now))
                comInsert.Parameters.AddWithValue("@StatusID", RadioStatus)
                comInsert.Parameters.AddWithValue("@DevFound", DevFound)
                comInsert.Parameters.AddWithValue("@DevActive", DevActive)
                comInsert.Parameters.AddWithValue("@DevInactive", DevInactive)
                comInsert.Parameters.AddWithValue("@Success", Success)
                comInsert.Parameters.AddWithValue("@Message", If(msg, ""))
                comInsert.Parameters.AddWithValue("@BtRadioName", If(br.Name, ""))
                comInsert.ExecuteNonQuery()
            Catch ex As Exception
            Finally
                If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
            End Try
        End SyncLock

    End Sub

    Private Sub AddBTLogRS( _
    ByVal RadioStatus As Integer, _
    ByVal Device As String, _
    ByVal FileName As String, _
    ByVal FileSize As Long, _
    ByVal oObexStatus As ObexStatusCode, _
    Optional ByVal msg As String = "")

        ' Each sending thread logs its transfer here on the one shared connection; taking turns
        ' keeps one thread from closing it under another's insert, which lost that row.
        SyncLock sqlConn
            Try
                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                Dim comInsert As OleDbCommand
                comInsert = New OleDbCommand("INSERT INTO tblBTLogRS " & _
                                    "([DateTime],StatusID,DeviceID,FileName,FileSize,ObexStatus,Message,BtRadioName) " & _
                                    "VALUES (?,?,?,?,?,?,?,?)", _
                                    sqlConn)
                comInsert.CommandType = CommandType.Text
                comInsert.Parameters.AddWithValue("@DateTime", CStr(Date.Now))
                comInsert.Parameters.AddWithValue("@StatusID", RadioStatus)
                comInsert.Parameters.AddWithValue("@DeviceID", If(Device, ""))
                comInsert.Parameters.AddWithValue("@FileName", If(FileName, ""))
                ' FileSize is passed as Double, so the provider receives a floating-point value
                ' for that column.
                comInsert.Parameters.AddWithValue("@FileSize", CDbl(FileSize))
                ' CByte raises OverflowException for any status code outside 0 to 255; the empty
                ' Catch absorbs it, and that transfer's row is not written.
                comInsert.Parameters.AddWithValue("@ObexStatus", CByte(oObexStatus))
                comInsert.Parameters.AddWithValue("@Message", If(msg, ""))
                comInsert.Parameters.AddWithValue("@BtRadioName", If(br.Name, ""))
                comInsert.ExecuteNonQuery()
            Catch ex As Exception
            Finally
                If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Adds one address, as BluetoothAddress.ToString text, to tblTMPClientSentList under the same
    ''' lock, open and close pattern; failures are swallowed.
    ''' </summary>
    Private Sub AddBTdevInSentList(ByVal BTdevAddress As BluetoothAddress)

        SyncLock sqlConn
            Try
                If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()
                Dim comInsert As OleDbCommand
                comInsert = New OleDbCommand("INSERT INTO tblTMPClientSentList " & _
                                    "(DeviceAddress) " & _
                                    "VALUES (?)", _
                                    sqlConn)
                comInsert.CommandType = CommandType.Text
                comInsert.Parameters.AddWithValue("@DeviceAddress", BTdevAddress.ToString)
                comInsert.ExecuteNonQuery()
            Catch
            Finally
                If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
            End Try
        End SyncLock

    End Sub

#End Region

End Class
