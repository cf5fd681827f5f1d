' Keeps a registry of Bluetooth devices in an Access database and lets the user browse, add,
' change and delete them. The Load handler finds the database path in the registry, builds the
' single OleDb connection that every other method reuses, and counts the stored devices.
' RefreshData reloads the whole table into dsDevs and redraws the list view through
' PopulateListViewDevs. Add, change and delete each confirm with the user, open and close the
' shared connection around one parameterised statement, and then call RefreshData. Selecting a
' list row copies its columns back into the edit fields.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports Bluetooth.Net

Public Class frmDevicesList
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds one table (tblBTDevices) after RefreshData fills it, and the list view is built from
    ''' that table.
    ''' </summary>
    Dim dsDevs As New DataSet
    Dim aDevs As New OleDb.OleDbDataAdapter
    Dim strAppPath As String = Application.StartupPath
    Dim strDatabaseFolder As String = strAppPath
    Dim strConn As String
    ''' <summary>
    ''' Created once in the Load handler and then only opened and closed elsewhere, so every data
    ''' method depends on Load having run first.
    ''' </summary>
    Dim sqlConn As OleDb.OleDbConnection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the configured database file path, or StartupPath\Database.mdb when the key or value
    ''' is missing or empty.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim regGetValueN As RegistryKey = Registry.LocalMachine
        Dim returnedKeyValue As Object
        Try
            ' OpenSubKey returns Nothing when the key is absent, so the GetValue call then throws
            ' and the Catch supplies the default path.
            regGetValueN = regGetValueN.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            returnedKeyValue = regGetValueN.GetValue("Database path")
            ' Under Option Strict Off this is a late-bound comparison in which a Nothing value
            ' equals "", so a missing value also takes the default.
            If returnedKeyValue <> "" Then
                fReadDatabasePath = returnedKeyValue
            Else
                fReadDatabasePath = strAppPath & "\Database.mdb"
            End If
        Catch

            fReadDatabasePath = strAppPath & "\Database.mdb"
        Finally
            If regGetValueN IsNot Nothing Then regGetValueN.Close()
        End Try

    End Function

    Private Sub frmDevicesList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strDatabaseFolder = fReadDatabasePath()

        Try
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & strDatabaseFolder & ";" & _
                    "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Mode=ReadWrite"
            sqlConn = New OleDb.OleDbConnection(strConn)
            sqlConn.Open()
            Dim sqlCmmd As System.Data.OleDb.OleDbCommand
            ' Only the row count is read here, which is cheaper than loading every device.
            sqlCmmd = New OleDb.OleDbCommand("SELECT COUNT (ID) FROM tblBTDevices", sqlConn)
            Dim countDevices As String = (sqlCmmd.ExecuteScalar)
            lblListCount.Text = countDevices
        Catch
            ErrorLogger("frmDevicesList_Load", Err)
        Finally
            sqlConn.Close()
        End Try
        ' Loads the full list automatically only below 1000 devices. For larger tables the label
        ' shows the count and the user must press Refresh.
        If CInt(lblListCount.Text) < 1000 Then
            RefreshData()
        End If


    End Sub

    ''' <summary>
    ''' Builds one row per dataset row. The first column is empty, and sub-items 1 to 5 hold the
    ''' 1-based row number, ID, Name, Class and Ignore. The selection handler reads sub-items 2 to 5
    ''' by these positions.
    ''' </summary>
    Private Sub PopulateListViewDevs()
        Dim itmX As ListViewItem
        Dim i As Integer

        If dsDevs.Tables.Count = 0 Then Exit Sub
        ' BeginUpdate/EndUpdate suppress repainting while rows are added, and EndUpdate runs even
        ' after a caught error.
        lvwLogDevs.BeginUpdate()
        lvwLogDevs.Items.Clear()
        With pbLog
            .Value = 0
            ' One progress step is taken per row, so the bar's range is the row count.
            .Maximum = dsDevs.Tables(0).Rows.Count
            .Visible = True
        End With
        Try
            For i = 0 To dsDevs.Tables(0).Rows.Count - 1
                itmX = lvwLogDevs.Items.Add("")
                With itmX
                    .SubItems.Add(CStr(i + 1))
                    .SubItems.Add(dsDevs.Tables(0).Rows(i).Item(0))
                    .SubItems.Add(dsDevs.Tables(0).Rows(i).Item(1))
                    ' Shows the stored integer class as the name of the matching DeviceClass
                    ' member. An undefined value prints as its number.
                    .SubItems.Add(CType(CInt(dsDevs.Tables(0).Rows(i).Item(2)), Bluetooth.Net.Bluetooth.DeviceClass).ToString())
                    .SubItems.Add(dsDevs.Tables(0).Rows(i).Item(3))
                End With
                pbLog.PerformStep()
            Next


        Catch
            ErrorLogger("frmDevicesList_PopulateListViewDevs", Err)
        End Try
        pbLog.Visible = False
        lvwLogDevs.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the edit fields so no stale selection stays visible, then reloads every device
    ''' ordered by ID and repaints the list.
    ''' </summary>
    Private Sub RefreshData()
        txtBTAddress.Text = ""
        txtBTName.Text = ""
        txtBTClass.Text = ""
        chkBTIgnore.Checked = False

        ' Clear empties the rows but keeps the table, so Fill repopulates Tables(0) instead of
        ' adding a second table.
        dsDevs.Clear()
        Dim sqlCmd As System.Data.OleDb.OleDbCommand
        Try

            sqlConn.Open()
            sqlCmd = New OleDb.OleDbCommand("SELECT ID,Name,Class,[Ignore] FROM tblBTDevices " _
                     & "ORDER BY ID", sqlConn)
            sqlCmd.CommandType = CommandType.Text
            aDevs.SelectCommand = sqlCmd
            aDevs.Fill(dsDevs)
            lblListCount.Text = dsDevs.Tables(0).Rows.Count
        Catch ex As Exception
            ErrorLogger("frmDevicesList_RefreshData", Err)
        Finally
            sqlConn.Close()
        End Try
        PopulateListViewDevs()
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing runs before the form is disposed, so the connection is closed here.
    ''' </summary>
    Private Sub frmDevicesList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ExitCleanout()
    End Sub
    Private Sub ExitCleanout()
        sqlConn.Close()
        dsDevs = Nothing
        aDevs = Nothing

    End Sub


    Private Sub lvwLogDevs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLogDevs.SelectedIndexChanged
        On Error Resume Next
        Dim itmX As Integer
        ' Only the first selected row is used.
        itmX = Me.lvwLogDevs.SelectedItems(0).Index

        txtBTAddress.Text = Me.lvwLogDevs.Items.Item(itmX).SubItems(2).Text
        txtBTName.Text = Me.lvwLogDevs.Items.Item(itmX).SubItems(3).Text
        txtBTClass.Text = Me.lvwLogDevs.Items.Item(itmX).SubItems(4).Text
        ' The Ignore column shows the Boolean as "True"/"False" text, which CBool converts back
        ' for the checkbox.
        chkBTIgnore.Checked = CBool(Me.lvwLogDevs.Items.Item(itmX).SubItems(5).Text)


    End Sub
    ''' <summary>
    ''' Inserts the device in the edit fields after a Yes answer, then reloads the list. An empty
    ''' address aborts before any prompt.
    ''' </summary>
    Private Sub AddData()
        If txtBTAddress.Text = "" Then Exit Sub
        Dim response As MsgBoxResult
        response = MsgBox("Are You sure to add:" & vbCrLf & vbCrLf _
                   & "Device address:" & txtBTAddress.Text & vbCrLf _
                   & "Name:" & txtBTName.Text & vbCrLf _
                   & "Class:" & txtBTClass.Text & vbCrLf _
                   & "Ignore:" & chkBTIgnore.Checked & _
                    "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Device add")
        Dim sqlCmd As System.Data.OleDb.OleDbCommand
        Select Case response

            Case vbYes
                Try
                    sqlConn.Open()
                    ' OleDb binds "?" placeholders by position, not by name, so the parameters
                    ' must be added in the order ID, Name, Ignore. Class is written as a fixed
                    ' literal rather than taken from the Class field.
                    sqlCmd = New OleDb.OleDbCommand("INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES " _
                    & "(?,?,5243404,?)", sqlConn)
                    sqlCmd.Parameters.AddWithValue("@ID", txtBTAddress.Text)
                    sqlCmd.Parameters.AddWithValue("@Name", txtBTName.Text)
                    sqlCmd.Parameters.AddWithValue("@Ignore", chkBTIgnore.Checked)
                    sqlCmd.CommandType = CommandType.Text
                    sqlCmd.ExecuteNonQuery()
                Catch
                    ErrorLogger("frmDevicesList_AddData", Err)
                Finally
                    sqlConn.Close()
                End Try
                RefreshData()

        End Select
    End Sub

    ''' <summary>
    ''' Deletes the row whose ID equals the address field, after a Yes answer, then reloads.
    ''' </summary>
    Private Sub DeleteData()
        If txtBTAddress.Text = "" Then Exit Sub
        Dim response As MsgBoxResult
        response = MsgBox("Are You sure to delete:" & vbCrLf & vbCrLf _
        & "Device address:" & txtBTAddress.Text & vbCrLf _
        & "Name:" & txtBTName.Text & vbCrLf _
        & "Class:" & txtBTClass.Text & vbCrLf _
        & "Ignore:" & chkBTIgnore.Checked & _
        "?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Device delete")
        Dim sqlCmd As System.Data.OleDb.OleDbCommand
        Select Case response

            Case vbYes
                Try
                    sqlConn.Open()
                    sqlCmd = New OleDb.OleDbCommand("DELETE FROM tblBTDevices " _
                          & " WHERE ID = ?", sqlConn)
                    sqlCmd.Parameters.AddWithValue("@ID", txtBTAddress.Text)
                    sqlCmd.CommandType = CommandType.Text
                    sqlCmd.ExecuteNonQuery()
                Catch
                    ErrorLogger("frmDevicesList_DeleteData", Err)
                Finally
                    sqlConn.Close()
                End Try
                RefreshData()


        End Select
    End Sub

    ''' <summary>
    ''' Updates only Name and Ignore for the row with the given ID. The address cannot be changed
    ''' this way, because it is the lookup key.
    ''' </summary>
    Private Sub ChangeData()
        If txtBTAddress.Text = "" Then Exit Sub
        Dim response As MsgBoxResult
        response = MsgBox("Are You sure to change:" & vbCrLf & vbCrLf _
        & "Device address:" & txtBTAddress.Text & vbCrLf _
        & "Name:" & txtBTName.Text & vbCrLf _
        & "Class:" & txtBTClass.Text & vbCrLf _
        & "Ignore:" & chkBTIgnore.Checked & _
        "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Device change")
        Dim sqlCmd As System.Data.OleDb.OleDbCommand
        Select Case response

            Case vbYes
                Try
                    sqlConn.Open()
                    sqlCmd = New OleDb.OleDbCommand("UPDATE tblBTDevices " _
                         & "SET Name = ?, " _
                          & "[Ignore] = ?" _
                          & " WHERE " & "(ID = ?)", sqlConn)
                    ' The parameter order must follow the placeholders: Name, Ignore, then ID for
                    ' the WHERE clause.
                    sqlCmd.Parameters.AddWithValue("@Name", txtBTName.Text)
                    sqlCmd.Parameters.AddWithValue("@Ignore", chkBTIgnore.Checked)
                    sqlCmd.Parameters.AddWithValue("@ID", txtBTAddress.Text)
                    sqlCmd.CommandType = CommandType.Text
                    sqlCmd.ExecuteNonQuery()
                Catch
                    ErrorLogger("frmDevicesList_ChangeData", Err)
                Finally
                    sqlConn.Close()
                End Try
                RefreshData()
        End Select
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddData()
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ChangeData()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteData()
    End Sub
End Class
