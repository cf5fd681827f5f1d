' Keeps a table of personal codes, each a code string paired with an outbox file name, in an
' Access database reached through OLE DB. On load the form reads the report titles and database
' path from the registry, builds the single shared connection, counts the rows and fills both file
' combo boxes from the outbox folder. It shows the full list only when fewer than 1000 codes
' exist. Add, delete and generate each open the shared connection, write, close it in Finally and
' then call RefreshData, which refills the shared DataSet and redraws the list view. View filters
' the list by file, and Report passes the same filter and the titles to a Crystal Reports
' document.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Public Class frmPersonalCodes
    ''' <summary>
    ''' Cleared and refilled by RefreshData and DisplayFilteredData; PopulateListViewPersonalCodes
    ''' reads its first table, with column 0 as the code and column 1 as the file path.
    ''' </summary>
    Dim dsPersonalCodes As New System.Data.DataSet
    ''' <summary>
    ''' Its SelectCommand is replaced before every Fill, so it always carries the last query that
    ''' was run.
    ''' </summary>
    Dim aPersonalCodes As New System.Data.OleDb.OleDbDataAdapter
    Dim strAppPath As String = Application.StartupPath
    ''' <summary>
    ''' Overwritten in Load with the value from fReadDatabasePath, so it holds the full database
    ''' file path, used both as the OLE DB Data Source and as the report's DatabaseName.
    ''' </summary>
    Dim strDatabaseFolder As String = strAppPath
    Dim strConn As String
    ''' <summary>
    ''' Created once in Load and reused by every method. Each method opens it and closes it in
    ''' Finally, because calling Open on a connection that is already open throws.
    ''' </summary>
    Dim sqlConn As OleDb.OleDbConnection
    Dim strTitleMain As String
    Dim strTitlePersonalCodes As String

    ''' <summary>
    ''' Reads both titles from the same key in two separate Try blocks, so a failure on the first
    ''' title does not stop the second. A missing key makes OpenSubKey return Nothing, GetValue then
    ''' throws and the Catch sets the default.
    ''' </summary>
    Private Sub ReadRegReportsTitles()
        Dim OutgoingRegKey As RegistryKey = Registry.LocalMachine
        Dim objStr As Object
        Try
            OutgoingRegKey = OutgoingRegKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            objStr = OutgoingRegKey.GetValue("Main title")
            ' Under late binding a missing value (Nothing) compares equal to "", so an absent
            ' value also falls to the default title.
            If objStr <> "" Then
                strTitleMain = objStr
            Else
                strTitleMain = "BlueMarket Reports"
            End If
        Catch
            strTitleMain = "BlueMarket Reports"
        Finally
            ' Closes only a subkey that was actually opened, leaving the LocalMachine root handle
            ' and a Nothing result alone.
            If OutgoingRegKey IsNot Nothing AndAlso OutgoingRegKey IsNot Registry.LocalMachine Then OutgoingRegKey.Close()
        End Try
        Dim IncomingRegKey As RegistryKey = Registry.LocalMachine
        Dim objStrIn As Object
        Try
            IncomingRegKey = IncomingRegKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            objStrIn = IncomingRegKey.GetValue("Personal codes title")
            If objStrIn <> "" Then
                strTitlePersonalCodes = objStrIn
            Else
                strTitlePersonalCodes = "(Personal codes)"
            End If
        Catch
            strTitlePersonalCodes = "(Personal codes)"
        Finally
            If IncomingRegKey IsNot Nothing AndAlso IncomingRegKey IsNot Registry.LocalMachine Then IncomingRegKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the full .mdb file path, falling back to Database.mdb in the application folder when
    ''' the value is empty, missing or unreadable.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim RetVal As String
        Dim SettingsRegKey As RegistryKey = Registry.LocalMachine
        Dim objStr As Object
        Try
            SettingsRegKey = SettingsRegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            objStr = SettingsRegKey.GetValue("Database path")
            If objStr <> "" Then
                RetVal = objStr
            Else
                RetVal = strAppPath & "\Database.mdb"
            End If
        Catch
            RetVal = strAppPath & "\Database.mdb"
        Finally
            If SettingsRegKey IsNot Nothing AndAlso SettingsRegKey IsNot Registry.LocalMachine Then SettingsRegKey.Close()
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Works the same way for the outbox folder, defaulting to an Outbox subfolder. It is read
    ''' again on every PopulateCboFileName call.
    ''' </summary>
    Private Function fReadOutboxFolderPath() As String
        Dim RetVal As String
        Dim SettingsRegKey As RegistryKey = Registry.LocalMachine
        Dim objStr As Object
        Try
            SettingsRegKey = SettingsRegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            objStr = SettingsRegKey.GetValue("OutboxFolderPath")
            If objStr <> "" Then
                RetVal = objStr
            Else
                RetVal = strAppPath & "\Outbox"
            End If
        Catch
            RetVal = strAppPath & "\Outbox"
        Finally
            If SettingsRegKey IsNot Nothing AndAlso SettingsRegKey IsNot Registry.LocalMachine Then SettingsRegKey.Close()
        End Try
        Return RetVal
    End Function

    Private Sub frmPersonalCodes_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' The titles and path must be read before the connection string is built. The row count is
    ''' then placed in lblListCount, and the 1000-row check further down reads it.
    ''' </summary>
    Private Sub frmPersonalCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ReadRegReportsTitles()
        strDatabaseFolder = fReadDatabasePath()
        Try
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Mode=ReadWrite"
            sqlConn = New System.Data.OleDb.OleDbConnection(strConn)
            sqlConn.Open()
            Dim sqlCommand As New OleDb.OleDbCommand("SELECT COUNT (CodeID) FROM tblPersonalCodes", sqlConn)
            Dim intNewID As String = sqlCommand.ExecuteScalar
            lblListCount.Text = intNewID
        Catch ex As Exception
            ExLogger("frmPersonalCodes_Load", Err, ex)
        Finally
            sqlConn.Close()
        End Try
        PopulateCboFileName()
        ' For example, 999 rows are listed at once, but 1000 rows leave the list empty until
        ' Refresh or View is pressed.
        If CInt(lblListCount.Text) < 1000 Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Runs from FormClosing and drops the DataSet and adapter references.
    ''' </summary>
    Private Sub ExitCleanout()
        sqlConn.Close()
        dsPersonalCodes = Nothing
        aPersonalCodes = Nothing
    End Sub

    ''' <summary>
    ''' cboFile, used by Add and Generate, gets bare file names. cboFileName, used as the filter,
    ''' also gets *ALL* at index 0, which DisplayFilteredData and ReportData treat as no filter
    ''' through their SelectedIndex &gt; 0 checks.
    ''' </summary>
    Private Sub PopulateCboFileName()
        cboFile.Items.Clear()
        cboFileName.Items.Clear()
        cboFileName.Items.Add("*ALL*")
        Try
            Dim i As Int16
            ' If the folder is missing, GetFiles throws and is logged, leaving cboFileName with
            ' only *ALL*.
            Dim strFile As String() = System.IO.Directory.GetFiles(fReadOutboxFolderPath)
            For i = 0 To strFile.Length - 1
                cboFile.Items.Add(System.IO.Path.GetFileName(strFile(i)))
                cboFileName.Items.Add(System.IO.Path.GetFileName(strFile(i)))
            Next
        Catch ex As Exception
            ErrorLogger("frmPersonalCodes_PopulateCboFileName", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Each row becomes an item with an empty first column, then the 1-based row number, the code
    ''' and the path. SubItems(2) is therefore the code and SubItems(3) the path, which are the
    ''' indices read by the selection and delete handlers.
    ''' </summary>
    Private Sub PopulateListViewPersonalCodes()
        lvwPersonalCodes.BeginUpdate()
        lvwPersonalCodes.Items.Clear()
        With pbLog
            .Value = 0
            ' The bar's maximum equals the row count, and it advances by its Step once per row.
            .Maximum = dsPersonalCodes.Tables(0).Rows.Count
            .Visible = True
        End With
        Dim r As Integer
        Try
            For r = 0 To dsPersonalCodes.Tables(0).Rows.Count - 1
                With lvwPersonalCodes.Items.Add("")
                    With .SubItems.Add(r + 1)
                    End With
                    .SubItems.Add(dsPersonalCodes.Tables(0).Rows(r).Item(0))
                    .SubItems.Add(dsPersonalCodes.Tables(0).Rows(r).Item(1))
                End With
                pbLog.PerformStep()
            Next
        Catch
            ErrorLogger("frmPersonalCodes_PopulateListViewPersonalCodes", Err)
        End Try
        pbLog.Visible = False
        lvwPersonalCodes.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the code box and reloads every row, ignoring the cboFileName filter. It runs after
    ''' every add, delete and generate.
    ''' </summary>
    Private Sub RefreshData()
        txtCode.Text = ""
        ' Clear removes rows but keeps the table, so Fill refills the same Tables(0).
        dsPersonalCodes.Clear()
        Try
            sqlConn.Open()
            Dim sqlCommand As New OleDb.OleDbCommand("SELECT CodeID,FilePath FROM tblPersonalCodes", sqlConn)
            sqlCommand.CommandType = System.Data.CommandType.Text
            aPersonalCodes.SelectCommand = sqlCommand
            aPersonalCodes.Fill(dsPersonalCodes)
            lblListCount.Text = dsPersonalCodes.Tables(0).Rows.Count
        Catch ex As Exception
            ErrorLogger("frmPersonalCodes_RefreshData", Err)
        Finally
            sqlConn.Close()
        End Try
        PopulateListViewPersonalCodes()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lvwPersonalCodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPersonalCodes.SelectedIndexChanged
        ' When the selection is cleared, SelectedItems(0) throws, and this handler ignores the
        ' error and leaves the boxes as they are.
        On Error Resume Next
        Dim intSelected As Integer = lvwPersonalCodes.SelectedItems(0).Index
        txtCode.Text = lvwPersonalCodes.Items(intSelected).SubItems(2).Text
        cboFile.Text = lvwPersonalCodes.Items(intSelected).SubItems(3).Text

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Codes shorter than 8 characters or an empty file name are rejected without a message;
        ' longer codes are accepted.
        If txtCode.Text.Length < 8 Then Exit Sub
        If cboFile.Text = "" Then Exit Sub
        Dim intAnswer As MsgBoxResult = MsgBox("Add data?" & vbNewLine & vbNewLine & "Code: " & txtCode.Text & vbNewLine & "File path: " & cboFile.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Add new code")
        Select Case intAnswer
            Case MsgBoxResult.No
                Exit Sub
        End Select
        Try
            sqlConn.Open()
            ' OLE DB parameters are positional, so their names are ignored and the AddWithValue
            ' order must match the question marks.
            Dim sqlCommand As New OleDb.OleDbCommand("INSERT INTO tblPersonalCodes (CodeID,FilePath) VALUES (?,?)", sqlConn)
            sqlCommand.CommandType = System.Data.CommandType.Text
            sqlCommand.Parameters.AddWithValue("@CodeID", txtCode.Text)
            sqlCommand.Parameters.AddWithValue("@FilePath", cboFile.Text)
            sqlCommand.ExecuteNonQuery()
        Catch
            ErrorLogger("frmPersonalCodes_AddData", Err)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes each selected row by its code, one command per row over one open connection. The
    ''' confirmation shows only the code and file currently in the edit boxes, even when several
    ''' rows are selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwPersonalCodes.SelectedItems.Count = 0 Then Exit Sub
        If lvwPersonalCodes.SelectedItems.Count > 500 Then
            Dim intAnswerCount As MsgBoxResult = MsgBox("You selected more then 500 values to delete at once." & vbNewLine & vbNewLine & "This operation require much time." & vbNewLine & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete code(s)")
            Select Case intAnswerCount
                Case MsgBoxResult.No
                    Exit Sub
            End Select
        End If
        Dim intAnswer As MsgBoxResult = MsgBox("Delete data(s)?" & vbNewLine & vbNewLine & "Code: " & txtCode.Text & vbNewLine & "File path: " & cboFile.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete code(s)")
        Select Case intAnswer
            Case MsgBoxResult.No
                Exit Sub
        End Select
        Dim r As Integer
        Try
            sqlConn.Open()
            ' An exception on any row ends the loop, and the rows already deleted stay deleted
            ' because no transaction is used.
            For r = 0 To lvwPersonalCodes.SelectedItems.Count - 1
                Dim sqlCommand As New OleDb.OleDbCommand("DELETE FROM tblPersonalCodes  WHERE CodeID = ?", sqlConn)
                sqlCommand.CommandType = System.Data.CommandType.Text
                sqlCommand.Parameters.AddWithValue("@CodeID", lvwPersonalCodes.SelectedItems(r).SubItems(2).Text)
                sqlCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ExLogger("frmPersonalCodes_DeleteData", Err, ex)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    ''' <summary>
    ''' Inserts nudGenerateNo.Value random codes for the chosen file. Each insert has its own Try,
    ''' so a failed insert is logged and the loop goes on.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        If cboFile.Text = "" Then Exit Sub
        Dim r As Integer
        Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider
        Dim bytRandom(3) As Byte
        Try
            sqlConn.Open()
            ' A value of zero runs no iterations.
            For r = 0 To nudGenerateNo.Value - 1
                Try
                    rng.GetBytes(bytRandom)
                    ' Four random bytes form an unsigned 32-bit number. Mod 100000000 keeps its
                    ' last eight decimal digits and the format pads them with leading zeros, so
                    ' 1234567 becomes "01234567" and 4294967295 becomes "94967295".
                    Dim strCodeID As String = (BitConverter.ToUInt32(bytRandom, 0) Mod 100000000UI).ToString("00000000")
                    Dim sqlCommand As New OleDb.OleDbCommand("INSERT INTO tblPersonalCodes (CodeID,FilePath) VALUES (?,?)", sqlConn)
                    sqlCommand.CommandType = System.Data.CommandType.Text
                    sqlCommand.Parameters.AddWithValue("@CodeID", strCodeID)
                    sqlCommand.Parameters.AddWithValue("@FilePath", cboFile.Text)
                    sqlCommand.ExecuteNonQuery()
                Catch
                    ErrorLogger("frmPersonalCodes_btnGenerate_Click", Err)
                End Try
            Next
        Catch
            ErrorLogger("frmPersonalCodes_btnGenerate_Click2", Err)
        Finally
            sqlConn.Close()
        End Try
        RefreshData()
    End Sub

    ''' <summary>
    ''' Selects all rows, adding FilePath = ? only when a real file is chosen. Index 0 (*ALL*) or no
    ''' selection (-1) returns every row.
    ''' </summary>
    Private Sub DisplayFilteredData()
        Try
            sqlConn.Open()
            Dim strComm As String = "SELECT CodeID,FilePath FROM tblPersonalCodes"
            If cboFileName.SelectedIndex > 0 Then
                ' The InStr check lets a further condition join with AND; with this base query it
                ' appends WHERE.
                If InStr(strComm, "WHERE", CompareMethod.Text) > 0 Then
                    strComm &= " AND"
                Else
                    strComm &= " WHERE"
                End If
                strComm &= " FilePath = ?"
            End If
            Dim sqlCommand As New OleDb.OleDbCommand(strComm, sqlConn)
            sqlCommand.CommandType = System.Data.CommandType.Text
            ' The parameter is added under the same condition as the placeholder, so the number of
            ' values always matches the number of question marks.
            If cboFileName.SelectedIndex > 0 Then
                sqlCommand.Parameters.AddWithValue("@FilePath", cboFileName.Text)
            End If
            aPersonalCodes.SelectCommand = sqlCommand
            dsPersonalCodes.Clear()
            aPersonalCodes.Fill(dsPersonalCodes)
            lblListCount.Text = dsPersonalCodes.Tables(0).Rows.Count
            PopulateListViewPersonalCodes()
        Catch
            ErrorLogger("frmPersonalCodes_DisplayFilteredData", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        DisplayFilteredData()
    End Sub

    ''' <summary>
    ''' Any exception ReportData does not catch itself, such as a missing Crystal runtime when the
    ''' report is created, shows the install message.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Try
            ReportData()
        Catch ex As Exception
            MsgBox("'Crystal Reports basic for Visual Studio 2008' not installed!" & vbNewLine & "Please install it to enable print reports.", MsgBoxStyle.Information, "Report error...")
        End Try

    End Sub

    ''' <summary>
    ''' Points every table in the report at the same database file and password, applies the file
    ''' filter as a record selection formula, fills the title and caption parameters, then shows the
    ''' report in a new viewer form.
    ''' </summary>
    Private Sub ReportData()
        Dim objLogin As New TableLogOnInfo
        Dim ci As ConnectionInfo
        Dim crTable As Table
        Dim frmReportForm As New frmReport
        Dim crReportDoc As New PersonalCodesReport
        Dim sFormula As String = ""
        ci = New ConnectionInfo
        crReportDoc.Load()
        ci.DatabaseName = strDatabaseFolder
        ci.Password = "YOUR_DATABASE_PASSWORD"
        Dim tados As Tables
        tados = crReportDoc.Database.Tables
        For Each crTable In tados
            objLogin = crTable.LogOnInfo
            objLogin.ConnectionInfo = ci
            crTable.ApplyLogOnInfo(objLogin)
        Next crTable
        If cboFileName.SelectedIndex > 0 Then
            ' Single quotes are doubled, so O'Neil.txt gives {tblPersonalCodes.FilePath} =
            ' 'O''Neil.txt'. An empty formula selects every record.
            sFormula &= "{tblPersonalCodes.FilePath} = '" & Replace(cboFileName.Text, "'", "''") & "'"
        End If
        Try
            crReportDoc.DataDefinition.RecordSelectionFormula = sFormula
            With crReportDoc
                .SetParameterValue("Head1", strTitleMain)
                .SetParameterValue("Head2", strTitlePersonalCodes)
                .SetParameterValue("Total", "Total:")
                .SetParameterValue("CodeID", "Code")
                .SetParameterValue("FilePath", "File")
            End With
            frmReportForm.CrystalReportViewer2.ReportSource = crReportDoc
            ' Appends this form's caption to the viewer's title.
            frmReportForm.Text = frmReportForm.Text & " - " & Me.Text
            frmReportForm.Show()
        Catch
            ErrorLogger("frmPersonalCodes_ReportData", Err)
        End Try
    End Sub

End Class
