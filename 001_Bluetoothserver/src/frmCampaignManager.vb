Option Compare Text
Option Explicit On

''' <summary>
''' Campaign editor for tblCampaigns. SendingPeriod (0 once, 1 daily, 2 weekly, 3 monthly) and
''' SendingType (clsBT.eSendingType) are stored as indexes into the two combo boxes, so reordering
''' their items changes the meaning of stored rows. Add, Change and Remove write at once; OK only
''' tells the caller to read the campaigns again.
''' </summary>
Public Class frmCampaignManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by Format for the start and stop columns in the list. The day comes before the month,
    ''' and minutes are the finest unit shown, which matches WholeMinute.
    ''' </summary>
    Const strDateFormat As String = "dd.MM.yyyy HH:mm"
    ''' <summary>
    ''' Holds the last fill of tblCampaigns. RefreshData clears this and the list together, so a
    ''' list item's Tag never points at a row from an earlier fill.
    ''' </summary>
    Dim dsCampaigns As New DataSet
    Dim aCampaigns As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Built once in Load and reused as the adapter's SelectCommand on every refresh.
    ''' </summary>
    Dim cmdTable As OleDb.OleDbCommand
    Dim strAppPath As String = Application.StartupPath
    ''' <summary>
    ''' Holds the full path of the database file returned by fReadDatabasePath, not a folder.
    ''' </summary>
    Dim strDatabaseFolder As String
    Dim strConn As String
    ''' <summary>
    ''' One connection is shared by every read and write in this form. Each operation opens it and
    ''' closes it in Finally, so it is closed between calls.
    ''' </summary>
    Dim sqlConn As OleDb.OleDbConnection

    ''' <summary>
    ''' Returns the full path of the .mdb file. A missing key or value falls back to Database.mdb
    ''' next to the executable.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim db_path As Object

        RegKey = Microsoft.Win32.Registry.LocalMachine
        Try
            ' OpenSubKey returns Nothing for a missing subkey. GetValue then throws, and the Catch
            ' supplies the default path.
            RegKey = RegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            db_path = RegKey.GetValue("Database path")
            ' With a late-bound Object, a missing value (Nothing) compares as an empty string, so
            ' it also takes the default.
            If db_path <> "" Then
                Return db_path
            Else
                Return strAppPath & "\Database.mdb"
            End If
        Catch
            Return strAppPath & "\Database.mdb"
        End Try
    End Function

    Private Sub frmCampaignManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strDatabaseFolder = fReadDatabasePath()
        Try
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";" & _
                      "Jet OLEDB:Database Password=<password>;" & _
                      "Mode=ReadWrite"
            sqlConn = New OleDb.OleDbConnection(strConn)
            cmdTable = New OleDb.OleDbCommand("SELECT ID,SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active " & _
                                              "FROM tblCampaigns ORDER BY DateTimeStart", sqlConn)
            cmdTable.CommandType = CommandType.Text
        Catch
            ErrorLogger("frmCampaignManager_Load", Err)
        End Try
        ' Loads the rows, fills the list and resets the inputs to their defaults.
        RefreshData()
    End Sub

    Private Sub frmCampaignManager_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' Runs from Closing, so it covers OK, Close and the window's own close box alike.
    ''' </summary>
    Private Sub ExitCleanout()
        ' Keeps the form closing even if the connection was never created.
        On Error Resume Next
        sqlConn.Close()
        dsCampaigns = Nothing
        aCampaigns = Nothing
        cmdTable = Nothing
    End Sub

    Private Sub ClearInputs()
        ' These are the defaults for a new campaign: active, first period and type, starting at
        ' the current minute and lasting one hour. For example, at 14:37:52 the start becomes
        ' 14:37 and the stop 15:37.
        chkActive.Checked = True
        cboSendingPeriod.SelectedIndex = 0
        dtpStart.Value = WholeMinute(Date.Now)
        dtpStop.Value = dtpStart.Value.AddHours(1)
        cboSendingType.SelectedIndex = 0
        txtFileToSend.Text = ""
    End Sub

    ''' <summary>
    ''' The pickers show minutes only, so the seconds are dropped before storing or comparing.
    ''' </summary>
    Private Function WholeMinute(ByVal d As Date) As Date
        ' Milliseconds are dropped as well, since this constructor takes no fractional part.
        Return New Date(d.Year, d.Month, d.Day, d.Hour, d.Minute, 0)
    End Function

    ''' <summary>
    ''' Each list item carries its DataRow in Tag. A bad stored index stops the loop and skips the
    ''' remaining rows.
    ''' </summary>
    Private Sub PopulateLvwCampaigns()
        Try
            For Each row As DataRow In dsCampaigns.Tables(0).Rows
                ' The Active flag fills the first column. The other columns follow the order of
                ' the SELECT.
                With lvwCampaigns.Items.Add(If(CBool(row("Active")), "Yes", "No"))
                    .Tag = row
                    ' The stored number is used as a position in the combo's items. For example, a
                    ' SendingPeriod of 1 shows the combo's second item.
                    .SubItems.Add(cboSendingPeriod.Items(CInt(row("SendingPeriod"))))
                    .SubItems.Add(Format(CDate(row("DateTimeStart")), strDateFormat))
                    .SubItems.Add(Format(CDate(row("DateTimeStop")), strDateFormat))
                    .SubItems.Add(cboSendingType.Items(CInt(row("SendingType"))))
                    .SubItems.Add(row("FileToSend").ToString)
                End With
            Next
        Catch
            ErrorLogger("frmCampaignManager_PopulateLvwCampaigns", Err)
        End Try
    End Sub

    Private Sub RefreshData()
        ' Repainting is suspended while the list is rebuilt and resumes at EndUpdate.
        lvwCampaigns.BeginUpdate()
        lvwCampaigns.Items.Clear()
        ' Inputs return to defaults on every refresh. After Add, Change or Remove, the editor
        ' therefore no longer shows the edited campaign.
        ClearInputs()
        ' Without clearing first, Fill would append the rows again to the existing table.
        dsCampaigns.Clear()
        aCampaigns.SelectCommand = cmdTable
        Try
            sqlConn.Open()
            ' A failed fill leaves the data set empty, so the list is shown empty rather than
            ' stale.
            aCampaigns.Fill(dsCampaigns)
        Catch
            ErrorLogger("frmCampaignManager_RefreshData", Err)
        Finally
            sqlConn.Close()
        End Try
        ' Runs after the connection is closed, because it reads only the in-memory table.
        PopulateLvwCampaigns()
        lvwCampaigns.EndUpdate()
    End Sub

    Private Sub lvwCampaigns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCampaigns.SelectedIndexChanged
        ' Deselecting also raises this event. With no selection, the inputs keep their current
        ' values.
        If lvwCampaigns.SelectedItems.Count = 0 Then Exit Sub
        Dim row As DataRow = CType(lvwCampaigns.SelectedItems(0).Tag, DataRow)
        Try
            chkActive.Checked = CBool(row("Active"))
            cboSendingPeriod.SelectedIndex = CInt(row("SendingPeriod"))
            ' Rows saved by this form already hold whole minutes, so the pickers show exactly what
            ' was stored.
            dtpStart.Value = CDate(row("DateTimeStart"))
            dtpStop.Value = CDate(row("DateTimeStop"))
            cboSendingType.SelectedIndex = CInt(row("SendingType"))
            txtFileToSend.Text = row("FileToSend").ToString
        Catch
            ErrorLogger("frmCampaignManager_lvwCampaigns_SelectedIndexChanged", Err)
        End Try
    End Sub

    ''' <summary>
    ''' The campaign timer sends FileToSend and runs from start to stop, so both must make sense.
    ''' </summary>
    Private Function ValidInput() As Boolean
        ' Only the file box is checked. Whitespace alone counts as empty, and the trimmed text is
        ' what gets stored.
        If txtFileToSend.Text.Trim = "" Then
            MsgBox("Select the file to send.", MsgBoxStyle.Exclamation, "Campaign manager")
            Return False
        End If
        Return True
    End Function

    Private Function SelectedRow() As DataRow
        ' Shared by Change and Remove. Returning Nothing tells them to stop after the message.
        If lvwCampaigns.SelectedItems.Count = 0 Then
            MsgBox("Select a campaign in the list first.", MsgBoxStyle.Information, "Campaign manager")
            Return Nothing
        End If
        ' The Tag row comes from the last fill, and its ID picks the database row to update or
        ' delete.
        Return CType(lvwCampaigns.SelectedItems(0).Tag, DataRow)
    End Function

    ''' <summary>
    ''' OLE DB binds "?" placeholders by position, not by name, so the INSERT and the UPDATE list the
    ''' columns in this order.
    ''' </summary>
    Private Sub AddInputParameters(ByVal cmd As OleDb.OleDbCommand)
        ' Combo positions are stored as plain numbers, so the meaning of each value depends on the
        ' order of the combo items.
        cmd.Parameters.Add("@SendingPeriod", OleDb.OleDbType.SmallInt).Value = cboSendingPeriod.SelectedIndex
        cmd.Parameters.Add("@DateTimeStart", OleDb.OleDbType.Date).Value = WholeMinute(dtpStart.Value)
        cmd.Parameters.Add("@DateTimeStop", OleDb.OleDbType.Date).Value = WholeMinute(dtpStop.Value)
        cmd.Parameters.Add("@SendingType", OleDb.OleDbType.SmallInt).Value = cboSendingType.SelectedIndex
        ' The trimmed path is stored, which matches the test in ValidInput.
        cmd.Parameters.Add("@FileToSend", OleDb.OleDbType.VarWChar, 255).Value = txtFileToSend.Text.Trim
        cmd.Parameters.Add("@Active", OleDb.OleDbType.Boolean).Value = chkActive.Checked
    End Sub

    Private Sub AddData()
        ' Validation runs before the connection opens, so a rejected entry never reaches the
        ' database.
        If Not ValidInput() Then Exit Sub
        Try
            sqlConn.Open()
            Dim tmpCmd As New OleDb.OleDbCommand("INSERT INTO tblCampaigns " & _
                                                 "(SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) " & _
                                                 "VALUES (?,?,?,?,?,?)", sqlConn)
            tmpCmd.CommandType = CommandType.Text
            AddInputParameters(tmpCmd)
            tmpCmd.ExecuteNonQuery()
        Catch
            ErrorLogger("frmCampaignManager_AddData", Err)
        Finally
            sqlConn.Close()
        End Try
        ' The refresh runs after success and failure alike, reloading the list from the table.
        RefreshData()
    End Sub

    Private Sub ChangeData()
        Dim row As DataRow = SelectedRow()
        ' OrElse stops at a missing selection, so only that message appears and ValidInput is not
        ' run.
        If row Is Nothing OrElse Not ValidInput() Then Exit Sub
        Try
            sqlConn.Open()
            Dim tmpCmd As New OleDb.OleDbCommand("UPDATE tblCampaigns SET SendingPeriod = ?, [DateTimeStart] = ?, [DateTimeStop] = ?, " & _
                                                 "SendingType = ?, FileToSend = ?, Active = ? WHERE (ID = ?)", sqlConn)
            tmpCmd.CommandType = CommandType.Text
            AddInputParameters(tmpCmd)
            ' ID is added after the six shared parameters because its "?" is the last one in the
            ' UPDATE text.
            tmpCmd.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = CInt(row("ID"))
            tmpCmd.ExecuteNonQuery()
        Catch
            ErrorLogger("frmCampaignManager_ChangeData", Err)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    Private Sub RemoveData()
        Dim row As DataRow = SelectedRow()
        If row Is Nothing Then Exit Sub
        Try
            sqlConn.Open()
            ' No confirmation is asked. The row is deleted as soon as the button is pressed with a
            ' campaign selected.
            Dim tmpCmd As New OleDb.OleDbCommand("DELETE FROM tblCampaigns WHERE (ID = ?)", sqlConn)
            tmpCmd.CommandType = CommandType.Text
            ' The single "?" in the WHERE clause binds to this ID.
            tmpCmd.Parameters.Add("@ID", OleDb.OleDbType.Integer).Value = CInt(row("ID"))
            tmpCmd.ExecuteNonQuery()
        Catch
            ErrorLogger("frmCampaignManager_RemoveData", Err)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddData()
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ChangeData()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Reloads from the database and resets the editor, discarding any unsaved input.
        RefreshData()
    End Sub

    ''' <summary>
    ''' Setting DialogResult alone closes the form only when it is shown modally; the server options
    ''' dialog shows it modeless, so both buttons close it themselves.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnFileToSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileToSend.Click
        ' This instance is created only to read its outbox folder as the dialog's starting
        ' directory.
        Dim BTsettings As New clsBT
        Dim openFile As New OpenFileDialog
        With openFile
            .AddExtension = True
            ' The dialog will not return a path that does not exist on disk.
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                      "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                      "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                      "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                      "All files (*.*)|*.*"
            ' FilterIndex is one-based, so 5 selects "All files".
            .FilterIndex = 5
            .InitialDirectory = BTsettings.OutboxFolderPath
            .Multiselect = False
            .Title = "Select campaign file"
        End With
        ' Cancelling the dialog leaves the current file text unchanged.
        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFileToSend.Text = openFile.FileName
        End If
    End Sub
End Class
