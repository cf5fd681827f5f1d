' Keeps a list of scheduled Bluetooth sends in the tblBTTimer table of a Jet database, plus an
' on/off flag in the registry under HKEY_LOCAL_MACHINE. Load finds the database path, fills
' dsBtTimer through cmdTable and copies the rows into the list view. Add and Delete run their own
' commands on the shared sqlConn and then call RefreshData, which reuses cmdTable, so Load must
' have run first. Each combo box is stored as its selected index, and the list view shows the item
' text at that index. Selecting a row maps the text back to an index with IndexOf, so the combo
' item lists must stay in the same order.
Option Compare Text
Option Explicit On

Public Class frmTimer
    Inherits System.Windows.Forms.Form
    Dim dsBtTimer As New DataSet
    Dim aBtTimer As New OleDb.OleDbDataAdapter
    Dim cmdTable As OleDb.OleDbCommand
    Dim strAppPath As String = Application.StartupPath
    Dim strDatabaseFolder As String
    Dim strConn As String
    Dim sqlConn As OleDb.OleDbConnection

    ''' <summary>
    ''' If the key is missing, OpenSubKey returns Nothing and GetValue throws, which the Catch turns
    ''' into the default path. If the value is missing, Nothing compares equal to "" here, so it
    ''' also falls back to Database.mdb beside the executable.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim db_path As Object

        RegKey = Microsoft.Win32.Registry.LocalMachine
        Try
            RegKey = RegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            db_path = RegKey.GetValue("Database path")
            If db_path <> "" Then
                Return db_path
            Else
                Return strAppPath & "\Database.mdb"
            End If
        Catch
            Return strAppPath & "\Database.mdb"
        End Try
    End Function

    ''' <summary>
    ''' Setting Checked here raises chkEnabled_CheckedChanged, which writes the value back to the
    ''' registry. A stored True therefore causes a write during Load, while a stored False leaves
    ''' Checked unchanged and raises no event.
    ''' </summary>
    Private Sub ReadRegEnableTimer()
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine
        Try
            regKey = regKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Timer")
            chkEnabled.Checked = regKey.GetValue("Enabled")
        Catch
            chkEnabled.Checked = False
        End Try
    End Sub

    Private Sub WritteRegEnableTimer()
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Timer")
        regKey.SetValue("Enabled", chkEnabled.Checked)
        regKey.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmTimer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the remaining references be cleared even when Close fails.
    ''' </summary>
    Private Sub ExitCleanout()
        On Error Resume Next
        sqlConn.Close()
        dsBtTimer = Nothing
        aBtTimer = Nothing
        cmdTable = Nothing
    End Sub

    ''' <summary>
    ''' The connection is closed again in Finally. Every later operation opens it only for the
    ''' length of its own command.
    ''' </summary>
    Private Sub frmTimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strDatabaseFolder = fReadDatabasePath()
        Try
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";" & _
                      "Jet OLEDB:Database Password=<password>;" & _
                      "Mode=ReadWrite"
            sqlConn = New OleDb.OleDbConnection(strConn)
            sqlConn.Open()

            cmdTable = New OleDb.OleDbCommand("SELECT * FROM tblBTTimer ORDER BY DateTime", sqlConn)
            cmdTable.CommandType = CommandType.Text
            aBtTimer.SelectCommand = cmdTable
            aBtTimer.Fill(dsBtTimer)
        Catch
            ErrorLogger("frmTimer_Load", Err)
        Finally
            sqlConn.Close()
        End Try
        ' The lists are populated before the SelectedIndex defaults are set because
        ' PopulateLvwBTtimer reads only the combos' Items, not their selection. Setting each index
        ' from -1 to 0 raises the combo handlers, which enable the device and file text boxes.
        PopulateLvwBTtimer()
        ReadRegEnableTimer()
        cboSendingPeriod.SelectedIndex = 0
        cboSendTo.SelectedIndex = 0
        cboFileToSend.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Columns 1 to 6 are read by position, and column 0 is not shown. Columns 1, 3 and 5 hold
    ''' combo indexes, so a stored SendTo of 2 displays the third entry of cboSendTo. An
    ''' out-of-range index throws, which stops the loop; rows already added stay in the list.
    ''' </summary>
    Private Sub PopulateLvwBTtimer()
        Try
            For count As Integer = 0 To dsBtTimer.Tables(0).Rows.Count - 1
                With lvwBTtimer.Items.Add(cboSendingPeriod.Items(CInt(dsBtTimer.Tables(0).Rows(count).Item(1).ToString)))
                    ' The date is shown in the current culture's ToString format, and
                    ' lvwBTtimer_SelectedIndexChanged parses that text back with CDate.
                    .SubItems.Add(dsBtTimer.Tables(0).Rows(count).Item(2).ToString)
                    .SubItems.Add(cboSendTo.Items(CInt(dsBtTimer.Tables(0).Rows(count).Item(3).ToString)))
                    .SubItems.Add(dsBtTimer.Tables(0).Rows(count).Item(4).ToString)
                    .SubItems.Add(cboFileToSend.Items(CInt(dsBtTimer.Tables(0).Rows(count).Item(5).ToString)))
                    .SubItems.Add(dsBtTimer.Tables(0).Rows(count).Item(6).ToString)
                End With
            Next
        Catch
            ErrorLogger("frmTimer_PopulateLvwBTtimer", Err)
        End Try
    End Sub

    Private Sub cboSendTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSendTo.SelectedIndexChanged
        ' Index 0 is the only choice that takes a device ID. Indexes 1 and 2 clear and lock the
        ' box, and any other index leaves it as it is.
        Select Case cboSendTo.SelectedIndex
            Case 0
                txtDeviceID.Enabled = True
            Case 1
                txtDeviceID.Text = ""
                txtDeviceID.Enabled = False
            Case 2
                txtDeviceID.Text = ""
                txtDeviceID.Enabled = False
        End Select
    End Sub

    Private Sub cboFileToSend_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileToSend.SelectedIndexChanged
        Select Case cboFileToSend.SelectedIndex
            Case 0
                txtFileToSend.Enabled = True
            Case 1
                txtFileToSend.Text = ""
                txtFileToSend.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The event also fires when the selection is cleared. SelectedItems(0) then throws, and the
    ''' Catch resets every input to its default.
    ''' </summary>
    Private Sub lvwBTtimer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwBTtimer.SelectedIndexChanged
        Try
            Dim selectedItemIndex As Integer = lvwBTtimer.SelectedItems(0).Index
            cboSendingPeriod.SelectedIndex = cboSendingPeriod.Items.IndexOf(lvwBTtimer.Items(selectedItemIndex).SubItems(0).Text)
            dtpDateTime.Value = CDate(lvwBTtimer.Items(selectedItemIndex).SubItems(1).Text)
            cboSendTo.SelectedIndex = cboSendTo.Items.IndexOf(lvwBTtimer.Items(selectedItemIndex).SubItems(2).Text)
            txtDeviceID.Text = lvwBTtimer.Items(selectedItemIndex).SubItems(3).Text
            cboFileToSend.SelectedIndex = cboFileToSend.Items.IndexOf(lvwBTtimer.Items(selectedItemIndex).SubItems(4).Text)
            txtFileToSend.Text = lvwBTtimer.Items(selectedItemIndex).SubItems(5).Text
        Catch ex As Exception
            dtpDateTime.Value = Date.Now
            txtDeviceID.Text = ""
            txtFileToSend.Text = ""
            cboSendingPeriod.SelectedIndex = 0
            cboSendTo.SelectedIndex = 0
            cboFileToSend.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' BeginUpdate and EndUpdate stop the list view from redrawing while it is emptied and
    ''' refilled.
    ''' </summary>
    Private Sub RefreshData()
        lvwBTtimer.BeginUpdate()
        lvwBTtimer.Items.Clear()
        dtpDateTime.Value = Date.Now
        txtDeviceID.Text = ""
        txtFileToSend.Text = ""
        ' Clear removes the rows but keeps the table, so Tables(0) still exists for
        ' PopulateLvwBTtimer even if the Fill fails.
        dsBtTimer.Clear()
        aBtTimer.SelectCommand = cmdTable
        Try
            sqlConn.Open()
            aBtTimer.Fill(dsBtTimer)
        Catch
            ErrorLogger("frmTimer_RefreshData", Err)
        Finally
            sqlConn.Close()
        End Try
        PopulateLvwBTtimer()
        lvwBTtimer.EndUpdate()
    End Sub

    Private Sub AddData()
        Try
            sqlConn.Open()
            ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls must
            ' follow the ? order: DeviceID, then FileToSend. The date is written into the SQL as
            ' quoted text in the current culture's format.
            Dim tmpCmd As New OleDb.OleDbCommand("INSERT INTO tblBTTimer " & _
                                                 "(SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (" & _
                                                 cboSendingPeriod.SelectedIndex & ",'" & dtpDateTime.Value & "'," & _
                                                 cboSendTo.SelectedIndex & ",?," & _
                                                 cboFileToSend.SelectedIndex & ",?)", sqlConn)
            tmpCmd.CommandType = CommandType.Text
            tmpCmd.Parameters.AddWithValue("@DeviceID", txtDeviceID.Text)
            tmpCmd.Parameters.AddWithValue("@FileToSend", txtFileToSend.Text)
            tmpCmd.ExecuteNonQuery()
        Catch
            ErrorLogger("frmTimer_AddData", Err)
        Finally
            sqlConn.Close()
        End Try
        ' The list is reloaded even when the insert failed, so it always shows what the table
        ' holds.
        RefreshData()
    End Sub

    ''' <summary>
    ''' The row is matched on all six values currently in the controls, not on the selected list
    ''' item. The usual flow is to select a row first so lvwBTtimer_SelectedIndexChanged loads its
    ''' values. Every row that matches is deleted, duplicates included.
    ''' </summary>
    Private Sub DeleteData()
        Try
            sqlConn.Open()
            Dim tmpCmd As New OleDb.OleDbCommand("DELETE FROM tblBTTimer " & _
                                                 " WHERE (SendingPeriod = " & cboSendingPeriod.SelectedIndex & _
                                                 ") AND ([DateTime] = ?" & _
                                                 ") AND (SendTo = " & cboSendTo.SelectedIndex & _
                                                 ") AND (DeviceID = ?" & _
                                                 ") AND (SendingFileType = " & cboFileToSend.SelectedIndex & _
                                                 ") AND (FileToSend = ?)", sqlConn)
            tmpCmd.CommandType = CommandType.Text
            ' These parameters are added in the order DateTime, DeviceID, FileToSend to match the
            ' positional ? markers. The date is compared exactly, so a value that does not survive
            ' the display and CDate round trip will match no row.
            tmpCmd.Parameters.AddWithValue("@DateTime", dtpDateTime.Value)
            tmpCmd.Parameters.AddWithValue("@DeviceID", txtDeviceID.Text)
            tmpCmd.Parameters.AddWithValue("@FileToSend", txtFileToSend.Text)
            tmpCmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorLogger("frmTimer_DeleteData", Err)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddData()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

    Private Sub chkEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        WritteRegEnableTimer()
    End Sub

    Private Sub btnFileToSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileToSend.Click
        Dim openFile As New OpenFileDialog
        With openFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                      "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                      "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                      "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                      "All files (*.*)|*.*"
            ' FilterIndex is one-based, so 5 preselects the "All files" filter.
            .FilterIndex = 5
            .InitialDirectory = System.IO.Directory.GetCurrentDirectory
            .Multiselect = False
            .Title = "Select file(s)"
        End With
        If openFile.ShowDialog = DialogResult.OK Then
            Try
                txtFileToSend.Text = openFile.FileName
            Catch
                ErrorLogger("frmTimer_btnFileToSend_Click", Err)
            End Try
        End If
    End Sub
End Class
