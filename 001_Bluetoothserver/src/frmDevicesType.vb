' Shows the DeviceType and DeviceID pairs stored in tblBluePrints and lets the user add or delete
' pairs. On load the form works out where the Access database file is, counts the rows, and fills
' the list automatically only for small tables. RefreshData fills the shared dataset and hands it
' to PopulateListViewDevs. The add and delete handlers run parameterized commands on the shared
' connection and then call RefreshData again. The connection is opened and closed around each
' operation. Clicking a row copies its values into the two text boxes that the add and delete
' handlers read.
Option Compare Text
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports Microsoft

Public Class frmDevicesType
    Dim dsTypeDevs As New DataSet()
    Dim aTypeDevs As New OleDbDataAdapter
    ''' <summary>
    ''' Folder of the running executable, used to build the default database file path.
    ''' </summary>
    Dim strAppPath As String = Application.StartupPath
    ''' <summary>
    ''' After load this holds the full path of the .mdb file, not a folder.
    ''' </summary>
    Dim strDatabaseFolder As String = strAppPath
    Dim strConn As String
    Dim sqlConn As OleDbConnection

    ''' <summary>
    ''' Returns the database path stored in the registry, or Database.mdb beside the executable. If
    ''' the key is missing, OpenSubKey returns Nothing and GetValue then throws, so the Catch
    ''' supplies the default.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim regkey As Win32.RegistryKey = Win32.Registry.LocalMachine
        Try
            regkey = regkey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim regvalue = regkey.GetValue("Database path")
            ' A missing value comes back as Nothing, and VB treats Nothing as equal to "", so that
            ' case also falls back to the default.
            If regvalue <> "" Then
                fReadDatabasePath = regvalue
            Else
                fReadDatabasePath = strAppPath & "\Database.mdb"
            End If
        Catch
            fReadDatabasePath = strAppPath & "\Database.mdb"
        End Try
    End Function

    Private Sub frmDevicesType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        strDatabaseFolder = fReadDatabasePath()

        Try
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" _
                & "Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Mode=ReadWrite"

            sqlConn = New OleDbConnection(strConn)
            sqlConn.Open()
            Dim cmdCount As New OleDbCommand("SELECT COUNT (ID) FROM tblBluePrints", sqlConn)

            Dim DeviceCount As String
            ' ExecuteScalar returns a single COUNT value, which is converted to text for the
            ' label.
            DeviceCount = CStr(cmdCount.ExecuteScalar())
            lblListCount.Text = DeviceCount
        Catch
            ErrorLogger("frmDevicesType_Load", Err)
        Finally
            sqlConn.Close()
        End Try

        ' Large tables are not loaded on open. For example, 250 rows load at once, but with 1500
        ' rows the list stays empty until Refresh is clicked, and the label shows only the count.
        If CInt(lblListCount.Text) < 1000 Then RefreshData()
    End Sub

    Private Sub frmDevicesType_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' Called when the form closes; drops the dataset and adapter along with the connection.
    ''' </summary>
    Private Sub ExitCleanout()
        sqlConn.Close()
        dsTypeDevs = Nothing
        aTypeDevs = Nothing
    End Sub

    Private Sub PopulateListViewDevs()
        ' this sub populates devices list to listview

        lvwDevsType.BeginUpdate()
        lvwDevsType.Items.Clear()

        Dim lvItem As ListViewItem
        Dim x As Integer

        ' No table exists when no Fill has succeeded yet. EndUpdate is still called so that
        ' BeginUpdate stays balanced.
        If dsTypeDevs.Tables.Count = 0 Then
            lvwDevsType.EndUpdate()
            Exit Sub
        End If

        With pbLog
            .Value = 0
            ' The bar advances by one Step per row, so its maximum is the row count.
            .Maximum = dsTypeDevs.Tables(0).Rows.Count
            .Visible = True
        End With

        Try
            ' Add rows to listview with devices
            For x = 0 To (dsTypeDevs.Tables(0).Rows.Count - 1) Step 1
                ' The item text is left blank, so the added subitems sit at indexes 1 to 3.
                lvItem = lvwDevsType.Items.Add("")
                With lvItem.SubItems
                    ' SubItems(1) is a 1-based row number, SubItems(2) the DeviceType and
                    ' SubItems(3) the DeviceID, the indexes the selection handler reads.
                    .Add(x + 1)
                    .Add(dsTypeDevs.Tables(0).Rows(x).Item(0))
                    .Add(dsTypeDevs.Tables(0).Rows(x).Item(1))
                End With
                pbLog.PerformStep()
            Next
        Catch
            ErrorLogger("frmDevicesType_PopulateListViewDevs", Err)
        End Try

        pbLog.Visible = False
        lvwDevsType.EndUpdate()
    End Sub

    Private Sub RefreshData()
        ' Clearing the boxes means Add and Delete need a fresh selection or new input after every
        ' refresh.
        txtDeviceType.Text = "" : txtDeviceID.Text = ""
        ' Fill adds rows to the existing table, so the old rows are removed first to avoid
        ' duplicates.
        dsTypeDevs.Clear() ' clear dataset

        Try
            sqlConn.Open()
            Dim sqlAE As New OleDbCommand("SELECT DeviceType,DeviceID FROM tblBluePrints ORDER BY DeviceType", sqlConn)

            sqlAE.CommandType = CommandType.Text
            aTypeDevs.SelectCommand = sqlAE
            aTypeDevs.Fill(dsTypeDevs)
            'devices count
            lblListCount.Text = dsTypeDevs.Tables(0).Rows.Count
        Catch ex As Exception
            ErrorLogger("frmDevicesType_RefreshData", Err)
        Finally
            sqlConn.Close()
        End Try

        ' Runs even if the query failed, so the list reflects whatever the dataset holds.
        PopulateListViewDevs() ' populates listview
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lvwDevsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDevsType.SelectedIndexChanged
        On Error Resume Next
        ' This event also fires when the selection is cleared, leaving no selected item.
        If lvwDevsType.SelectedItems.Count = 0 Then Exit Sub
        Dim q As Integer = lvwDevsType.SelectedItems(0).Index
        txtDeviceType.Text = lvwDevsType.Items(q).SubItems(2).Text
        txtDeviceID.Text = lvwDevsType.Items(q).SubItems(3).Text
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Both fields are required; an empty one makes the button do nothing.
        If txtDeviceType.Text = "" Then Exit Sub
        If txtDeviceID.Text = "" Then Exit Sub

        Dim xx As MsgBoxResult = MsgBox("Add data?" & vbNewLine & vbNewLine & "Device type: " & txtDeviceType.Text & vbNewLine & "DeviceID: " & txtDeviceID.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Add device type")
        Select Case xx
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()
                    ' OLE DB binds the ? markers by position, so the parameters must be added in
                    ' column order; their names are ignored.
                    Dim commAddData As String = "INSERT INTO tblBluePrints (DeviceType,DeviceID) VALUES (?,?)"
                    Dim sqlAE As New OleDbCommand(commAddData, sqlConn)
                    sqlAE.Parameters.AddWithValue("@DeviceType", txtDeviceType.Text)
                    sqlAE.Parameters.AddWithValue("@DeviceID", txtDeviceID.Text)

                    sqlAE.CommandType = CommandType.Text
                    sqlAE.ExecuteNonQuery()
                Catch
                    ErrorLogger("frmDevicesType_AddData", Err)
                Finally
                    sqlConn.Close()
                End Try

                ' refresh data in listview
                RefreshData()
        End Select
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If txtDeviceType.Text = "" Then Exit Sub
        If txtDeviceID.Text = "" Then Exit Sub

        Dim xx As MsgBoxResult = MsgBox("Delete data?" & vbNewLine & vbNewLine & "Device type: " & txtDeviceType.Text & vbNewLine & "DeviceID: " & txtDeviceID.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete device type")
        Select Case xx
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()
                    ' Deletes every row matching both values, so duplicate pairs are all removed
                    ' together.
                    Dim commAddData As String = "DELETE FROM tblBluePrints " & _
                               " WHERE DeviceType = ? AND DeviceID = ?"
                    Dim sqlAE As New OleDbCommand(commAddData, sqlConn)
                    sqlAE.Parameters.AddWithValue("@DeviceType", txtDeviceType.Text)
                    sqlAE.Parameters.AddWithValue("@DeviceID", txtDeviceID.Text)

                    sqlAE.CommandType = CommandType.Text
                    sqlAE.ExecuteNonQuery()
                Catch ex As Exception
                    ExLogger("frmDevicesType_DeleteData", Err, ex)
                Finally
                    sqlConn.Close()
                End Try

                ' refresh data in listview
                RefreshData()
        End Select
    End Sub
End Class
