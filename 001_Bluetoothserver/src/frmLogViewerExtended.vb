' Browses three tables of a password-protected Access database (a discovery log, a receive/send
' log joined to the device list, and the device list) and prints them through Crystal Reports.
' Load builds the one shared OleDbConnection from the registry database path, shows the row count
' of each table, fills the file-name filter and the report titles, and fills a list only when its
' table has fewer than 1000 rows. Each Display* method opens the shared connection, builds an SQL
' SELECT from the filter controls, fills its DataSet and hands it to a Populate* method that
' copies rows into a ListView; the Report* methods turn the same controls into a Crystal record
' selection formula. Because every method opens and closes sqlConn, the form must finish Load
' before any of them runs.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Drawing.Color
Imports Microsoft.Win32
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Public Class frmLogViewerExtended

    ''' <summary>
    ''' One DataSet/adapter pair per tab; the Display* methods refill these and the Populate*
    ''' methods read column positions from them, so the column order of each SELECT and the indexes
    ''' read back must change together.
    ''' </summary>
    Dim dsLogD As New DataSet
    Dim aLogD As New OleDbDataAdapter
    Dim dsLogRS As New DataSet
    Dim aLogRS As New OleDbDataAdapter
    Dim dsDevs As New DataSet
    Dim aDevs As New OleDbDataAdapter

    Dim strAppPath As String = Application.StartupPath
    ''' <summary>
    ''' Starts as the startup folder but is replaced in Load by a full .mdb file path, which both
    ''' the OleDb connection string and the report logon use.
    ''' </summary>
    Dim strDatabaseFolder As String = strAppPath
    Dim strOutboxFolder As String
    Dim strConn As String
    ''' <summary>
    ''' Created once in Load and shared by every query; each user is responsible for opening it and
    ''' closing it in its own Finally.
    ''' </summary>
    Dim sqlConn As OleDbConnection
    ''' <summary>
    ''' Report heading texts read from the registry by ReadRegReportsTitles and passed to the
    ''' reports as the Head1/Head2 parameters.
    ''' </summary>
    Dim strTitleMain As String
    Dim strTitleDiscover As String
    Dim strTitleReceiveSend As String
    Dim strTitleDevices As String

    ''' <summary>
    ''' Returns the database file path from the registry, or the Database.mdb beside the executable
    ''' when the value is empty or cannot be read.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        'Funstion that read from registry path to database folder
        Dim RegKey As RegistryKey = Registry.LocalMachine
        Dim strDatabasePathFromRegistry As Object
        Try
            ' If the subkey is missing OpenSubKey yields Nothing, GetValue then throws and the
            ' Catch supplies the default path.
            RegKey = RegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            strDatabasePathFromRegistry = RegKey.GetValue("Database path")
            ' GetValue returns Object; comparing it with "" is a late-bound string compare, so an
            ' absent value also goes to the Else branch.
            If strDatabasePathFromRegistry <> "" Then
                Return strDatabasePathFromRegistry
            Else
                Return strAppPath & "\Database.mdb"
            End If
        Catch
            Return strAppPath & "\Database.mdb"
        End Try
    End Function

    ''' <summary>
    ''' Fills the four report title fields, each in its own Try so that one missing value falls back
    ''' to its default without affecting the others.
    ''' </summary>
    Private Sub ReadRegReportsTitles()
        Dim RegKeyMainTitle As RegistryKey = Registry.LocalMachine
        Dim RegKeyDiscoverTitle As RegistryKey = Registry.LocalMachine
        Dim RegKeyReceiveSendTitle As RegistryKey = Registry.LocalMachine
        Dim RegKeyDevicesTitle As RegistryKey = Registry.LocalMachine
        Dim strMainTitleFromRegistry As Object
        Dim strDiscoverTitleFromRegistry As Object
        Dim strReceiveSendTitleFromRegistry As Object
        Dim strDevicesTitleFromRegistry As Object
        Try
            RegKeyMainTitle = RegKeyMainTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            strMainTitleFromRegistry = RegKeyMainTitle.GetValue("Main title")
            If strMainTitleFromRegistry <> "" Then
                strTitleMain = strMainTitleFromRegistry
            Else
                strTitleMain = "BlueMarket Reports"
            End If
        Catch
            strTitleMain = "BlueMarket Reports"
        End Try

        Try
            RegKeyDiscoverTitle = RegKeyDiscoverTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            strDiscoverTitleFromRegistry = RegKeyDiscoverTitle.GetValue("Discover title")
            If strDiscoverTitleFromRegistry <> "" Then
                strTitleDiscover = strDiscoverTitleFromRegistry
            Else
                strTitleDiscover = "(Discover log)"
            End If
        Catch
            strTitleDiscover = "(Discover log)"
        End Try

        Try
            RegKeyReceiveSendTitle = RegKeyReceiveSendTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            strReceiveSendTitleFromRegistry = RegKeyReceiveSendTitle.GetValue("ReceiveSend title")
            If strReceiveSendTitleFromRegistry <> "" Then
                strTitleReceiveSend = strReceiveSendTitleFromRegistry
            Else
                strTitleReceiveSend = "(Receive/Send log)"
            End If
        Catch
            strTitleReceiveSend = "(Receive/Send log)"
        End Try

        Try
            RegKeyDevicesTitle = RegKeyReceiveSendTitle.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Reports")
            strDevicesTitleFromRegistry = RegKeyReceiveSendTitle.GetValue("Devices title")
            If strDevicesTitleFromRegistry <> "" Then
                strTitleDevices = strDevicesTitleFromRegistry
            Else
                strTitleDevices = "(Devices log)"
            End If
        Catch
            strTitleDevices = "(Devices log)"
        End Try

    End Sub

    ''' <summary>
    ''' Reads the outbox folder from the registry with the same fallback rule as fReadDatabasePath,
    ''' defaulting to an Outbox folder beside the executable.
    ''' </summary>
    Private Function fReadOutboxFolderPath() As String
        'Function that read from registry path to OUTBOX folder(SMS and files saved in this folder) for the next version


        Dim RegKey As RegistryKey = Registry.LocalMachine
        Dim strOutboxPathFromRegistry As Object
        Try
            RegKey = RegKey.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Settings")
            strOutboxPathFromRegistry = RegKey.GetValue("OutboxFolderPath")
            If strOutboxPathFromRegistry <> "" Then
                Return strOutboxPathFromRegistry
            Else
                Return strAppPath & "\Outbox"
            End If
        Catch
            Return strAppPath & "\Outbox"
        End Try

    End Function

    ''' <summary>
    ''' Order matters here: the connection must be built before PopulateCboFileName and the Display*
    ''' methods use it, and the counts must be in the labels before the 1000-row checks read them
    ''' back.
    ''' </summary>
    Private Sub frmLogViewerExtended_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 on both date combos means no date filter, so the first automatic fill shows
        ' every row.
        cboSMSdate.SelectedIndex = 0
        cboDTrs.SelectedIndex = 0

        ' Replaces the startup folder with the full .mdb path before it goes into the connection
        ' string.
        strDatabaseFolder = fReadDatabasePath()

        Dim strCountD As String
        Dim strCountRS As String
        Dim strCountDev As String
        Dim cmdCountD As OleDbCommand
        Dim cmdCountRS As OleDbCommand
        Dim cmdCountDev As OleDbCommand
        Try
            ' Mode=ReadWrite with the database password in the string; the same path and password
            ' are applied again to the report tables in the Report* methods.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder _
                     & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Mode=ReadWrite"

            sqlConn = New OleDbConnection(strConn)
            sqlConn.Open()

            ' COUNT of the DateTime column counts only rows where it is non-null; the device count
            ' uses ID instead.
            cmdCountD = New OleDbCommand("SELECT COUNT ([DateTime]) FROM tblBTLogD", sqlConn)
            strCountD = cmdCountD.ExecuteScalar
            lblListCountDis.Text = strCountD

            cmdCountRS = New OleDbCommand("SELECT COUNT ([DateTime]) FROM tblBTLogRS", sqlConn)
            strCountRS = cmdCountRS.ExecuteScalar
            lblListCountRS.Text = strCountRS

            cmdCountDev = New OleDbCommand("SELECT COUNT (ID) FROM tblBTDevices", sqlConn)
            strCountDev = cmdCountDev.ExecuteScalar
            lblListCountDev.Text = strCountDev
        Catch
            ErrorLogger("frmLogViewerExtended_Load", Err)
        Finally
            ' Closing in Finally leaves the connection closed for the next method, which opens it
            ' again.
            sqlConn.Close()
        End Try

        ' Runs after the connection object exists, because it opens sqlConn itself.
        PopulateCboFileName()

        ReadRegReportsTitles()

        ' Large tables are not loaded automatically: with 1500 discovery rows the list stays empty
        ' until btnViewD is pressed, while 200 rows are shown at once. The label text is parsed
        ' back, so it must still hold a number here.
        If CInt(lblListCountDis.Text) < 1000 Then
            DisplayData()
        End If

        If CInt(lblListCountRS.Text) < 1000 Then
            DisplayDataRS()
        End If

        If CInt(lblListCountDev.Text) < 1000 Then
            DisplayDataDev()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file-name filter list; entry 0 is the *ALL* choice, so SelectedIndex &gt; 0 in
    ''' the filters always means a real file name taken from the log.
    ''' </summary>
    Private Sub PopulateCboFileName()
        cboFileName.Items.Clear()
        cboFileName.Items.Add("*ALL*")
        Try
            Dim da As OleDbDataAdapter = New OleDbDataAdapter
            Dim cmd As OleDbCommand
            Dim ds As DataSet = New DataSet
            ' Opens the shared connection that Load has just closed; the Finally closes it again.
            sqlConn.Open()
            cmd = New OleDbCommand("SELECT DISTINCT FileName FROM tblBTLogRS", sqlConn)
            cmd.CommandType = CommandType.Text
            da.SelectCommand = cmd
            da.Fill(ds)
            Dim counter As Short
            For counter = 0 To ds.Tables(0).Rows.Count - 1
                cboFileName.Items.Add(ds.Tables(0).Rows(counter)(0).ToString)
            Next counter
        Catch ex As Exception
            ErrorLogger("frmLogViewerExtended_PopulateCboFileName", Err)
        Finally
            sqlConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Copies dsLogD into lvwLogD inside BeginUpdate/EndUpdate so the control redraws once, with
    ''' the shared progress bar stepped once per row.
    ''' </summary>
    Private Sub PopulateListViewD()
        lvwLogD.BeginUpdate()
        lvwLogD.Items.Clear()
        With pbLog
            .Value = 0
            ' Maximum equals the row count; PerformStep advances by the bar's Step, and the value
            ' never goes past Maximum.
            .Maximum = dsLogD.Tables(0).Rows.Count
            .Visible = True
        End With
        Dim counter As Integer
        Try
            For counter = 0 To dsLogD.Tables(0).Rows.Count - 1
                ' Inserting each row at position 0 reverses the query order, so the last row
                ' returned appears at the top.
                Dim li As ListViewItem = lvwLogD.Items.Insert(0, dsLogD.Tables(0).Rows(counter)(0).ToString)
                With li
                    With .SubItems
                        ' Sub-items follow the SELECT in DisplayData: Success (index 4) first,
                        ' then DevFound, DevActive and DevInactive (indexes 1 to 3).
                        .Add(dsLogD.Tables(0).Rows(counter)(4).ToString)
                        .Add(dsLogD.Tables(0).Rows(counter)(1).ToString)
                        .Add(dsLogD.Tables(0).Rows(counter)(2).ToString)
                        .Add(dsLogD.Tables(0).Rows(counter)(3).ToString)
                    End With
                    pbLog.PerformStep()
                End With
            Next counter
        Catch
            ErrorLogger("frmLogViewerExtended_PopulateListViewD", Err)
        End Try

        pbLog.Visible = False
        lvwLogD.EndUpdate()
    End Sub

    ''' <summary>
    ''' Copies dsLogRS into lvwLogRS, showing an icon and text color for the status and the OBEX
    ''' status as an enum name.
    ''' </summary>
    Private Sub PopulateListViewRS()
        lvwLogRS.BeginUpdate()
        lvwLogRS.Items.Clear()
        With pbLog
            .Value = 0
            .Maximum = dsLogRS.Tables(0).Rows.Count
            .Visible = True
        End With
        Dim statusColor As Color
        Dim counter As Integer
        Try
            For counter = 0 To dsLogRS.Tables(0).Rows.Count - 1
                ' The first column is left blank and carries only the status icon; newest rows end
                ' up first because of the ascending ORDER BY in DisplayDataRS combined with
                ' inserting at 0.
                Dim li As ListViewItem = lvwLogRS.Items.Insert(0, "")
                With li
                    ' StatusID 3 gives image 0 in green and 4 gives image 1 in blue; for any other
                    ' value no image is set and statusColor keeps the color of the previous row
                    ' (the default Color value on the first row).
                    Select Case CInt(dsLogRS.Tables(0).Rows(counter)(5))
                        Case 3
                            .ImageIndex = 0
                            statusColor = Green
                        Case 4
                            .ImageIndex = 1
                            statusColor = Blue
                    End Select
                    ' ForeColor colors the whole row, since the sub-items are added afterwards and
                    ' inherit the item style.
                    .ForeColor = statusColor
                    With .SubItems
                        .Add(dsLogRS.Tables(0).Rows(counter)(0).ToString)
                        ' ObexStatus (column 6) is converted through CByte to the ObexStatusCode
                        ' enum, so a defined value shows its member name and an undefined one
                        ' shows the number; a value that does not fit a Byte throws and the Catch
                        ' ends the fill.
                        .Add(CType(CByte(dsLogRS.Tables(0).Rows(counter)(6).ToString), Bluetooth.Net.ObexStatusCode).ToString)
                        .Add(dsLogRS.Tables(0).Rows(counter)(1).ToString)
                        .Add(dsLogRS.Tables(0).Rows(counter)(2).ToString)
                        .Add(dsLogRS.Tables(0).Rows(counter)(3).ToString)
                        .Add(dsLogRS.Tables(0).Rows(counter)(4).ToString)
                    End With
                    pbLog.PerformStep()
                End With
            Next counter
        Catch
            ErrorLogger("frmLogViewerExtended_PopulateListViewRS", Err)
        End Try

        pbLog.Visible = False
        lvwLogRS.EndUpdate()
    End Sub

    ''' <summary>
    ''' Copies dsDevs into lvwLogDevs in query order (by ID), appending instead of inserting at the
    ''' top.
    ''' </summary>
    Private Sub PopulateListViewDevs()
        lvwLogDevs.BeginUpdate()
        lvwLogDevs.Items.Clear()
        With pbLog
            .Value = 0
            .Maximum = dsDevs.Tables(0).Rows.Count
            .Visible = True
        End With
        Dim counter As Integer
        Try
            For counter = 0 To dsDevs.Tables(0).Rows.Count - 1
                ' The query is SELECT *, so indexes 0, 1, 2 and 8 depend on the physical column
                ' order of tblBTDevices.
                Dim li As ListViewItem = lvwLogDevs.Items.Add(dsDevs.Tables(0).Rows(counter)(0).ToString)
                With li
                    With .SubItems
                        .Add(dsDevs.Tables(0).Rows(counter)(1).ToString)
                        ' Column 2 is shown as a DeviceClass enum name; values without a matching
                        ' member appear as numbers.
                        .Add(CType(CInt(dsDevs.Tables(0).Rows(counter)(2)), Bluetooth.Net.Bluetooth.DeviceClass).ToString)
                        .Add(dsDevs.Tables(0).Rows(counter)(8).ToString)
                    End With
                    pbLog.PerformStep()
                End With
            Next counter
        Catch
            ErrorLogger("frmLogViewerExtended_PopulateListViewDevs", Err)
        End Try

        pbLog.Visible = False
        lvwLogDevs.EndUpdate()
    End Sub


    ''' <summary>
    ''' Closes the shared connection in case a query left it open and drops the form's DataSet and
    ''' adapter references.
    ''' </summary>
    Private Sub frmLogViewerExtended_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        sqlConn.Close()

        dsLogD = Nothing
        aLogD = Nothing
        dsLogRS = Nothing
        aLogRS = Nothing
        dsDevs = Nothing
        aDevs = Nothing

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub


    Private Sub btnViewD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewD.Click
        DisplayData()

    End Sub


    Private Sub btnViewRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewRS.Click
        DisplayDataRS()

    End Sub

    Private Sub btnViewDevs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewDevs.Click
        DisplayDataDev()

    End Sub

    Private Sub btnReportD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportD.Click
        Try
            ReportData()
        Catch ex As Exception
            MsgBox("'Crystal Reports basic for Visual Studio 2008' not installed!" & vbCrLf & "Please install it to enable print reports.", MsgBoxStyle.Information, "Report error...")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the discovery query from the filter controls, fills dsLogD, updates the count label
    ''' to the filtered total and repopulates the list.
    ''' </summary>
    Private Sub DisplayData()
        Try
            sqlConn.Open()

            ' The column order here is the order PopulateListViewD reads by index.
            Dim strSelect As String = "SELECT DateTime,DevFound,DevActive,DevInactive,Success FROM tblBTLogD"
            Dim cmd As OleDbCommand
            ' Date choice 0 adds no WHERE; the device-count filter then joins with AND after a
            ' date clause or opens its own WHERE.
            If cboSMSdate.SelectedIndex > 0 Then
                strSelect &= " WHERE"
                Select Case cboSMSdate.SelectedIndex
                    Case 1
                        ' DateTime is matched as text, so today's date is formatted as dd.MM.yyyy
                        ' and searched anywhere in the stored value.
                        strSelect &= " DateTime LIKE '%" & Format(Today, "dd.MM.yyyy") & "%'"
                    Case 2
                        ' Month is zero-padded, so in the third month the pattern is
                        ' %.03.<year>%.
                        strSelect &= " DateTime LIKE '%." & Format(Today, "MM.yyyy") & "%'"
                    Case 3
                        ' A leading dot before the year keeps the pattern from matching the year
                        ' digits elsewhere in the text, for example inside the time part.
                        strSelect &= " DateTime LIKE '%." & Year(Today) & "%'"
                    Case 4
                        ' DATEVALUE drops the time part so BETWEEN includes both picked days; the
                        ' picker dates are turned into text by the current culture and parsed
                        ' again by CDATE.
                        strSelect &= " (DATEVALUE(CDATE(DateTime)) BETWEEN CDATE('" & dtpFrom.Value.Date & "') AND CDATE('" & dtpTo.Value.Date & "'))"
                    Case Else
                End Select

                ' cboDevFound's text is placed between the column and the number, so it has to be
                ' an SQL comparison operator; for example ">" with 5 gives "AND DevFound > 5".
                If cboDevFound.SelectedIndex > 0 Then
                    strSelect &= " AND DevFound " & cboDevFound.Text & " " & nudDevFound.Value
                End If
            ElseIf cboDevFound.SelectedIndex > 0 Then
                strSelect &= " WHERE DevFound " & cboDevFound.Text & " " & nudDevFound.Value
            End If


            cmd = New OleDbCommand(strSelect, sqlConn)
            cmd.CommandType = CommandType.Text
            aLogD.SelectCommand = cmd

            dsLogD.Clear()
            aLogD.Fill(dsLogD)
            ' Shows the filtered row count, replacing the table total shown by Load.
            lblListCountDis.Text = dsLogD.Tables(0).Rows.Count

            PopulateListViewD()
        Catch
            ErrorLogger("frmLogViewerExtended_DisplayData", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the receive/send query from up to five independent filters, joining them with AND,
    ''' and binds the two free-text values as OleDb parameters.
    ''' </summary>
    Private Sub DisplayDataRS()
        Try
            sqlConn.Open()
            ' The LEFT OUTER JOIN keeps log rows whose DeviceID has no row in tblBTDevices, with
            ' an empty Name; the column order matches the indexes used in PopulateListViewRS.
            Dim strSelect As String = "SELECT tblBTLogRS.[DateTime], tblBTLogRS.DeviceID, tblBTDevices.Name, tblBTLogRS.FileName, tblBTLogRS.FileSize, tblBTLogRS.StatusID, tblBTLogRS.ObexStatus FROM (tblBTLogRS LEFT OUTER JOIN tblBTDevices ON tblBTLogRS.DeviceID = tblBTDevices.ID)"
            Dim cmd As OleDbCommand
            If cboDTrs.SelectedIndex > 0 Then
                strSelect &= " WHERE"
                Select Case cboDTrs.SelectedIndex
                    Case 1
                        strSelect &= " tblBTLogRS.[DateTime] LIKE '%" & Format(Today, "dd.MM.yyyy") & "%'"
                    Case 2
                        strSelect &= " tblBTLogRS.[DateTime] LIKE '%." & Format(Today, "MM.yyyy") & "%'"
                    Case 3
                        strSelect &= " tblBTLogRS.[DateTime] LIKE '%." & Year(Today) & "%'"
                    Case 4
                        strSelect &= " (DATEVALUE(CDATE(tblBTLogRS.[DateTime])) BETWEEN CDATE('" & dtpFromRS.Value.Date & "') AND CDATE('" & dtpToRS.Value.Date & "'))"
                    Case Else
                End Select
            End If

            If cboRS.SelectedIndex > 0 Then
                ' Each filter checks whether WHERE is already present, so the first active filter
                ' opens the clause and every later one starts with AND, whatever the combination.
                If InStr(strSelect, "WHERE", CompareMethod.Text) > 0 Then
                    strSelect &= " AND"
                Else
                    strSelect &= " WHERE"
                End If
                Select Case cboRS.SelectedIndex
                    Case 1
                        strSelect &= " tblBTLogRS.StatusID = 3"
                    Case 2
                        strSelect &= " tblBTLogRS.StatusID = 4"
                    Case Else
                End Select
            End If


            ' The device ID filter is a substring match: entering a part of the address matches
            ' every address that contains it.
            If txtDevID.Text <> "" Then
                If InStr(strSelect, "WHERE", CompareMethod.Text) > 0 Then
                    strSelect &= " AND"
                Else
                    strSelect &= " WHERE"
                End If
                ' OleDb binds ? placeholders by position, so the DeviceID parameter must be added
                ' before the FileName parameter, as their placeholders appear in this order.
                strSelect &= " tblBTLogRS.DeviceID LIKE ?"
            End If

            If cboResultRS.SelectedIndex > 0 Then
                If InStr(strSelect, "WHERE", CompareMethod.Text) > 0 Then
                    strSelect &= " AND"
                Else
                    strSelect &= " WHERE"
                End If
                Select Case cboResultRS.SelectedIndex
                    Case 1
                        strSelect &= " (tblBTLogRS.ObexStatus = 32 OR tblBTLogRS.ObexStatus = 160)"
                    Case 2
                        strSelect &= " (tblBTLogRS.ObexStatus = 67 OR tblBTLogRS.ObexStatus = 195)"
                    Case 3
                        strSelect &= " tblBTLogRS.ObexStatus = 74"
                    Case 4
                        strSelect &= " tblBTLogRS.ObexStatus = 72"
                    Case 5
                        strSelect &= " (tblBTLogRS.ObexStatus = 64 OR tblBTLogRS.ObexStatus = 192)"
                    Case 6
                        strSelect &= " tblBTLogRS.ObexStatus = 80"
                    Case Else
                End Select
            End If


            ' Index 0 is *ALL*, so only a chosen file name adds an exact-match filter.
            If cboFileName.SelectedIndex > 0 Then
                If InStr(strSelect, "WHERE", CompareMethod.Text) > 0 Then
                    strSelect &= " AND"
                Else
                    strSelect &= " WHERE"
                End If
                strSelect &= " tblBTLogRS.FileName = ?"
            End If


            ' Ascending by DateTime; together with inserting at index 0 when populating, the
            ' newest rows are shown first.
            strSelect &= " ORDER BY tblBTLogRS.[DateTime]"

            cmd = New OleDbCommand(strSelect, sqlConn)
            cmd.CommandType = CommandType.Text
            ' The % wildcards are added to the value, not to the SQL, so the text is matched
            ' literally inside the LIKE pattern.
            If txtDevID.Text <> "" Then
                cmd.Parameters.AddWithValue("@DeviceID", "%" & txtDevID.Text & "%")
            End If
            If cboFileName.SelectedIndex > 0 Then
                cmd.Parameters.AddWithValue("@FileName", cboFileName.Text)
            End If
            aLogRS.SelectCommand = cmd

            dsLogRS.Clear()
            aLogRS.Fill(dsLogRS)
            lblListCountRS.Text = dsLogRS.Tables(0).Rows.Count


            PopulateListViewRS()
        Catch
            ErrorLogger("frmLogViewerExtended_DisplayDataRS", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the complete device table with no filter and repopulates the devices list.
    ''' </summary>
    Private Sub DisplayDataDev()
        Try
            sqlConn.Open()

            Dim cmd As OleDbCommand
            cmd = New OleDbCommand("SELECT * FROM tblBTDevices ORDER BY ID", sqlConn)
            cmd.CommandType = CommandType.Text
            aDevs.SelectCommand = cmd

            dsDevs.Clear()
            aDevs.Fill(dsDevs)

            PopulateListViewDevs()
        Catch ex As Exception
            ErrorLogger("frmLogViewerExtended_btnViewDevs_Click", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub

#Region "Crystal report"

    '------------------------------------- Report of discover log -----------------------------------------
    Private Sub ReportData()
        ' Builds and shows the discovery report: it points every report table at the current
        ' database, converts the discovery filters into a Crystal record selection formula and
        ' sets the heading parameters. An exception before the inner Try reaches btnReportD_Click,
        ' which shows the install message.
        Dim myTableLogOnInfo As New TableLogOnInfo
        Dim myConnectionInfo As New ConnectionInfo
        Dim frmReport As New frmReport
        Dim DiscoverReport As New Discover_Report
        Dim recSelect As String = ""

        ' Each report table keeps its design-time logon, so the loop below replaces it with the
        ' registry path and password before the report reads data.
        DiscoverReport.Load()
        myConnectionInfo.DatabaseName = strDatabaseFolder
        myConnectionInfo.Password = "YOUR_DB_PASSWORD"
        Dim myTables As CrystalDecisions.CrystalReports.Engine.Tables = DiscoverReport.Database.Tables
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        For Each myTable In myTables
            myTableLogOnInfo = myTable.LogOnInfo
            myTableLogOnInfo.ConnectionInfo = myConnectionInfo
            myTable.ApplyLogOnInfo(myTableLogOnInfo)
        Next myTable

        ' Same choices as DisplayData, but in Crystal formula syntax: fields go in braces and *
        ' replaces %.
        If cboSMSdate.SelectedIndex > 0 Then
            Select Case cboSMSdate.SelectedIndex
                Case 1
                    ' With no leading *, the pattern matches only values that begin with today's
                    ' date, while the SQL version matches it anywhere.
                    recSelect = "CStr({tblBTLogD.DateTime}) LIKE '" & Format(Today, "dd.MM.yyyy") & "*'"
                Case 2
                    recSelect = "CStr({tblBTLogD.DateTime}) LIKE '*." & Format(Today, "MM.yyyy") & "*'"
                Case 3
                    recSelect = "CStr({tblBTLogD.DateTime}) LIKE '*." & Year(Today) & "*'"
                Case 4
                    ' Compares real dates instead of text: >= the From day and < the day after To,
                    ' so every time on the To day is included, as DATEVALUE BETWEEN does in
                    ' DisplayData.
                    recSelect = "({tblBTLogD.DateTime} >= CDATE('" & dtpFrom.Value.Date & "')) AND ({tblBTLogD.DateTime} < CDATE('" & dtpTo.Value.Date.AddDays(1) & "'))"
                Case Else
            End Select

            If cboDevFound.SelectedIndex > 0 Then
                ' Appended with AND only after a date clause; otherwise the Else branch below
                ' starts the formula with the device-count test.
                recSelect &= " AND {tblBTLogD.DevFound} " & cboDevFound.Text & " " & nudDevFound.Value
            End If
        ElseIf cboDevFound.SelectedIndex > 0 Then
            recSelect = "{tblBTLogD.DevFound} " & cboDevFound.Text & " " & nudDevFound.Value
        End If


        Try
            ' An empty formula puts no restriction on the records, so the report lists the whole
            ' table.
            DiscoverReport.DataDefinition.RecordSelectionFormula = recSelect


            With DiscoverReport
                ' The captions and headings are report parameters, so the layout's labels come
                ' from here and from the registry titles.
                .SetParameterValue("Head1", strTitleMain)
                .SetParameterValue("Head2", strTitleDiscover)
                .SetParameterValue("Total", "Total:")
                .SetParameterValue("DateTime", "Date/Time")
                .SetParameterValue("DevFound", "Devices found")
                .SetParameterValue("DevActive", "Devices active")
                .SetParameterValue("DevInactive", "Devices inactive")
                .SetParameterValue("MaxDevFound", "Maximum")
                .SetParameterValue("AvgDevFound", "Average")
                .SetParameterValue("Stats", "Stats")
                .SetParameterValue("Result", "Result")
            End With

            frmReport.CrystalReportViewer2.ReportSource = DiscoverReport
            frmReport.Text &= " - " & Text
            frmReport.Show()
        Catch
            ErrorLogger("frmLogViewerExtended_ReportData", Err)
        End Try

    End Sub


    Private Sub btnClose2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The date pickers are used only by choice 4, so they are enabled only while it is selected.
    ''' </summary>
    Private Sub cboSMSdate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSMSdate.SelectedIndexChanged
        If cboSMSdate.SelectedIndex = 4 Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True
        Else
            dtpFrom.Enabled = False
            dtpTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the receive/send tab's pickers.
    ''' </summary>
    Private Sub cboDTrs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDTrs.SelectedIndexChanged
        If cboDTrs.SelectedIndex = 4 Then
            dtpFromRS.Enabled = True
            dtpToRS.Enabled = True
        Else
            dtpFromRS.Enabled = False
            dtpToRS.Enabled = False
        End If
    End Sub

    '------------------------------------- Report of receive/send log -----------------------------------------
    Private Sub btnReportRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportRS.Click
        ' Failures in ReportDataRS outside its inner Try, such as loading the report or applying
        ' the logon, end here and show the install message.
        Try
            ReportDataRS()
        Catch ex As Exception
            MsgBox("'Crystal Reports basic for Visual Studio 2008' not installed!" & vbCrLf & "Please install it to enable print reports.", MsgBoxStyle.Information, "Report error...")
        End Try
    End Sub

    'Function for report of Receive/Send log
    Private Sub ReportDataRS()
        ' Builds the receive/send report, turning the same five filters as DisplayDataRS into one
        ' record selection formula; here each filter decides between AND and a fresh start from
        ' which earlier filters are active, instead of searching for WHERE.
        Dim myTableLogOnInfo As New TableLogOnInfo
        Dim myConnectionInfo As New ConnectionInfo
        Dim frmReport As New frmReport
        Dim RSReport As New RS_Report
        Dim recSelect As String = ""

        RSReport.Load()
        myConnectionInfo.DatabaseName = strDatabaseFolder
        myConnectionInfo.Password = "YOUR_DB_PASSWORD"
        Dim myTables As CrystalDecisions.CrystalReports.Engine.Tables = RSReport.Database.Tables
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        For Each myTable In myTables
            myTableLogOnInfo = myTable.LogOnInfo
            myTableLogOnInfo.ConnectionInfo = myConnectionInfo
            myTable.ApplyLogOnInfo(myTableLogOnInfo)
        Next myTable

        ' Date choices 1 to 4 behave as in ReportData, including the day-after bound in choice 4.
        If cboDTrs.SelectedIndex > 0 Then
            Select Case cboDTrs.SelectedIndex
                Case 1
                    recSelect = "CStr({tblBTLogRS.DateTime}) LIKE '" & Format(Today, "dd.MM.yyyy") & "*'"
                Case 2
                    recSelect = "CStr({tblBTLogRS.DateTime}) LIKE '*." & Format(Today, "MM.yyyy") & "*'"
                Case 3
                    recSelect = "CStr({tblBTLogRS.DateTime}) LIKE '*." & Year(Today) & "*'"
                Case 4
                    recSelect = "({tblBTLogRS.DateTime} >= CDATE('" & dtpFromRS.Value.Date & "')) AND ({tblBTLogRS.DateTime} < CDATE('" & dtpToRS.Value.Date.AddDays(1) & "'))"
                Case Else
            End Select
        End If

        ' A status filter is appended with AND after a date clause or otherwise becomes the whole
        ' formula; 3 and 4 are the same StatusID values the list colors.
        If cboRS.SelectedIndex > 0 Then
            If cboDTrs.SelectedIndex > 0 Then
                Select Case cboRS.SelectedIndex
                    Case 1
                        recSelect &= " AND {tblBTLogRS.StatusID} = 3"
                    Case 2
                        recSelect &= " AND {tblBTLogRS.StatusID} = 4"
                    Case Else
                End Select
            Else
                Select Case cboRS.SelectedIndex
                    Case 1
                        recSelect = "{tblBTLogRS.StatusID} = 3"
                    Case 2
                        recSelect = "{tblBTLogRS.StatusID} = 4"
                    Case Else
                End Select
            End If
        End If

        ' Single quotes in the typed ID are doubled so the text stays inside the quoted Crystal
        ' literal; the * on both sides makes it a substring match.
        If txtDevID.Text <> "" Then
            If cboDTrs.SelectedIndex > 0 Or cboRS.SelectedIndex > 0 Then
                recSelect &= " AND {tblBTLogRS.DeviceID} LIKE '*" & Replace(txtDevID.Text, "'", "''") & "*'"
            Else
                recSelect = "{tblBTLogRS.DeviceID} LIKE '*" & Replace(txtDevID.Text, "'", "''") & "*'"
            End If
        End If

        'For result type
        If cboResultRS.SelectedIndex > 0 Then
            ' Any of the three earlier filters means text already exists, so the result clause
            ' must start with AND.
            If cboDTrs.SelectedIndex > 0 Or cboRS.SelectedIndex > 0 Or txtDevID.Text <> "" Then
                Select Case cboResultRS.SelectedIndex
                    Case 1
                        recSelect &= " AND ({tblBTLogRS.ObexStatus} = 32 OR {tblBTLogRS.ObexStatus} = 160)"
                    Case 2
                        recSelect &= " AND ({tblBTLogRS.ObexStatus} = 67 OR {tblBTLogRS.ObexStatus} = 195)"
                    Case 3
                        recSelect &= " AND {tblBTLogRS.ObexStatus} = 74"
                    Case 4
                        recSelect &= " AND {tblBTLogRS.ObexStatus} = 72"
                    Case 5
                        recSelect &= " AND ({tblBTLogRS.ObexStatus} = 64 OR {tblBTLogRS.ObexStatus} = 192)"
                    Case 6
                        recSelect &= " AND {tblBTLogRS.ObexStatus} = 80"
                    Case Else
                End Select
            Else
                ' No earlier filter is active, so recSelect is still empty and &= here works the
                ' same as an assignment.
                Select Case cboResultRS.SelectedIndex
                    Case 1
                        recSelect &= "({tblBTLogRS.ObexStatus} = 32 OR {tblBTLogRS.ObexStatus} = 160)"
                    Case 2
                        recSelect &= "({tblBTLogRS.ObexStatus} = 67 OR {tblBTLogRS.ObexStatus} = 195)"
                    Case 3
                        recSelect &= "{tblBTLogRS.ObexStatus} = 74"
                    Case 4
                        recSelect &= "{tblBTLogRS.ObexStatus} = 72"
                    Case 5
                        recSelect &= "({tblBTLogRS.ObexStatus} = 64 OR {tblBTLogRS.ObexStatus} = 192)"
                    Case 6
                        recSelect &= "{tblBTLogRS.ObexStatus} = 80"
                    Case Else
                End Select
            End If
        End If

        ' The file filter is the last one, so it checks all four earlier filters before deciding
        ' whether an AND is needed.
        If cboFileName.SelectedIndex > 0 Then
            If cboResultRS.SelectedIndex > 0 Or cboDTrs.SelectedIndex > 0 Or cboRS.SelectedIndex > 0 Or txtDevID.Text <> "" Then
                recSelect &= " AND {tblBTLogRS.FileName} = '" & Replace(cboFileName.Text, "'", "''") & "'"
            Else
                recSelect &= "{tblBTLogRS.FileName} = '" & Replace(cboFileName.Text, "'", "''") & "'"
            End If
        End If

        Try
            ' The formula is applied before the parameters; if the formula text is rejected the
            ' Catch logs it and no report window opens.
            RSReport.DataDefinition.RecordSelectionFormula = recSelect


            With RSReport
                .SetParameterValue("Head1", strTitleMain)
                .SetParameterValue("Head2", strTitleReceiveSend)
                .SetParameterValue("Total", "Total:")
                .SetParameterValue("DateTime", "Date/Time")
                .SetParameterValue("Status", "Status")
                .SetParameterValue("DevID", "Device address")
                .SetParameterValue("DevName", "Device name")
                .SetParameterValue("FileName", "File name")
                .SetParameterValue("FileSize", "File size")
                .SetParameterValue("Stats", "Stats")
                .SetParameterValue("MaxValue", "Maximum")
                .SetParameterValue("TotalFileSize", "Total transfer")
                .SetParameterValue("AverageFileSize", "Average transfer")
                .SetParameterValue("Result", "Result")
            End With

            frmReport.CrystalReportViewer2.ReportSource = RSReport
            frmReport.Text &= " - " & Text
            frmReport.Show()
        Catch
            ErrorLogger("frmLogViewerExtended_ReportData", Err)
        End Try
    End Sub


    Private Sub btnClose3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose3.Click
        Me.Close()
    End Sub


    Private Sub btnReportDevs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportDevs.Click
        Try
            ReportDevs()
        Catch ex As Exception
            MsgBox("'Crystal Reports basic for Visual Studio 2008' not installed!" & vbCrLf & "Please install it to enable print reports.", MsgBoxStyle.Information, "Report error...")
        End Try
    End Sub

    'Function for report of Devices log
    Private Sub ReportDevs()
        ' Builds the devices report the same way as the other two; it has no filter controls, so
        ' recSelect stays empty and every device is listed.
        Dim myTableLogOnInfo As New TableLogOnInfo
        Dim myConnectionInfo As New ConnectionInfo
        Dim frmReport As New frmReport
        Dim DevReport As New Devices_Report
        Dim recSelect As String = ""

        DevReport.Load()
        myConnectionInfo.DatabaseName = strDatabaseFolder
        myConnectionInfo.Password = "YOUR_DB_PASSWORD"
        Dim myTables As CrystalDecisions.CrystalReports.Engine.Tables = DevReport.Database.Tables
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        For Each myTable In myTables
            myTableLogOnInfo = myTable.LogOnInfo
            myTableLogOnInfo.ConnectionInfo = myConnectionInfo
            myTable.ApplyLogOnInfo(myTableLogOnInfo)
        Next myTable

        Try
            ' An empty formula leaves the device records unfiltered.
            DevReport.DataDefinition.RecordSelectionFormula = recSelect


            With DevReport
                .SetParameterValue("Head1", strTitleMain)
                .SetParameterValue("Head2", strTitleDevices)
                .SetParameterValue("Total", "Total:")
                .SetParameterValue("DevID", "Device address")
                .SetParameterValue("DevName", "Device name")
                .SetParameterValue("DevIgnore", "Ignore")
                .SetParameterValue("Stats", "Stats")
                .SetParameterValue("MaxValue", "Maximum")
                .SetParameterValue("MinValue", "Minimum")
            End With

            frmReport.CrystalReportViewer2.ReportSource = DevReport
            frmReport.Text &= " - " & Text
            frmReport.Show()
        Catch
            ErrorLogger("frmLogViewerExtended_ReportData", Err)
        End Try
    End Sub

#End Region

End Class
