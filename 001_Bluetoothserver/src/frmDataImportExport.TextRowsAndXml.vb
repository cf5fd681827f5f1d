' Copies the form's in-memory datasets to and from XML files in the application data folder, and
' writes imported rows into OleDb database tables. Export writes each ticked dataset to its own
' file, named from a typed base name plus a fixed suffix. Import picks the dataset by the suffix
' found in the chosen path, reads the file into that dataset, then calls a matching Update*XML
' method whose adapter inserts the rows. The *TXT methods instead insert a single row built from
' their arguments. Every database method opens the shared sqlConn itself and closes it in Finally,
' so each expects the connection to be closed on entry. Failures are logged and swallowed, never
' rethrown; only export and import also show a message.
Option Compare Text

#Region " Imports "

Imports System.Xml
Imports System.IO
Imports System.IO.Ports
Imports Bluetooth

#End Region

Partial Public Class frmDataImportExport
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'Bluetooth devices table

#End Region

#Region " Data Import export "

#Region " Write Data to DB "

    ''' <summary>
    ''' Inserts one tblBTRadio row built straight from the arguments rather than from a dataset. The
    ''' caller gets no result back: a failed insert is only logged, so it cannot tell whether the
    ''' row was written.
    ''' </summary>
    Private Sub UpdateRadioTXT(ByVal strID As String, _
                               ByVal strName As String, _
                               ByVal intClass As Integer, _
                               ByVal intManufacturer As Integer, _
                               ByVal boolIsSupported As Boolean, _
                               ByVal intSoftware As Integer, _
                               ByVal intMode As Short, _
                               ByVal boolListening As Boolean, _
                               ByVal intHardwareStatus As Short)
        Try
            ' Opening here requires sqlConn to be closed on entry; an already open connection
            ' makes Open throw, which goes to the Catch and skips the insert.
            sqlConn.Open()

            ' OleDb binds ? placeholders by position, not by name, so the nine parameters below
            ' must stay in the same order as this column list; the names given to AddWithValue are
            ' only labels.
            Dim commandText As String = "INSERT INTO tblBTRadio " & _
                                        "(ID,Name,Class,Manufacturer,IsSupported,Software,Mode,Listening,HardwareStatus) " & _
                                        "VALUES (?,?,?,?,?,?,?,?,?)"
            Dim cmdInsert As New OleDb.OleDbCommand(commandText, sqlConn)
            cmdInsert.CommandType = CommandType.Text
            With cmdInsert.Parameters
                ' If(x, "") returns x unless it is Nothing, so a missing ID or Name is stored as
                ' an empty string rather than a database null.
                .AddWithValue("ID", If(strID, ""))
                .AddWithValue("Name", If(strName, ""))
                .AddWithValue("Class", intClass)
                .AddWithValue("Manufacturer", intManufacturer)
                .AddWithValue("IsSupported", boolIsSupported)
                .AddWithValue("Software", intSoftware)
                .AddWithValue("Mode", intMode)
                .AddWithValue("Listening", boolListening)
                .AddWithValue("HardwareStatus", intHardwareStatus)
            End With
            ' The affected-row count is discarded; success is assumed when no exception is raised.
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            ErrorLogger("frmDataImportExport_UpdateRadioTXT", Err())
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one tblRSSmenu row, with the same positional binding and Nothing-to-empty-string
    ''' rule as UpdateRadioTXT.
    ''' </summary>
    Private Sub UpdateRSSmenuTXT(ByVal strID As String, _
                                 ByVal strName As String, _
                                 ByVal boolInclude As Boolean)
        Try
            sqlConn.Open()

            ' Include is wrapped in brackets so the SQL parser reads it as a column identifier.
            Dim commandText As String = "INSERT INTO tblRSSmenu " & _
                                        "(ID,Name,[Include]) " & _
                                        "VALUES (?,?,?)"
            Dim cmdInsert As New OleDb.OleDbCommand(commandText, sqlConn)
            cmdInsert.CommandType = CommandType.Text
            With cmdInsert.Parameters
                .AddWithValue("ID", If(strID, ""))
                .AddWithValue("Name", If(strName, ""))
                .AddWithValue("Include", boolInclude)
            End With
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateRSSmenuTXT", Err(), ex)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one tblRSSfeeds row; the three text values fall back from Nothing to an empty string
    ''' and must be added in the order Title, URL, MenuID, Include.
    ''' </summary>
    Private Sub UpdateRSSfeedsTXT(ByVal strTitle As String, _
                                  ByVal strURL As String, _
                                  ByVal strMenuID As String, _
                                  ByVal boolInclude As Boolean)
        Try
            sqlConn.Open()

            Dim commandText As String = "INSERT INTO tblRSSfeeds " & _
                                        "(Title,URL,MenuID,[Include]) " & _
                                        "VALUES (?,?,?,?)"
            Dim cmdInsert As New OleDb.OleDbCommand(commandText, sqlConn)
            cmdInsert.CommandType = CommandType.Text
            With cmdInsert.Parameters
                .AddWithValue("Title", If(strTitle, ""))
                .AddWithValue("URL", If(strURL, ""))
                .AddWithValue("MenuID", If(strMenuID, ""))
                .AddWithValue("Include", boolInclude)
            End With
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateRSSfeedsTXT", Err(), ex)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one tblPersonalCodes row that pairs a code with a file path stored in column
    ''' FilePath.
    ''' </summary>
    Private Sub UpdatePersonalCodesTXT(ByVal strCodeID As String, _
                                       ByVal strFileToSend As String)
        Try
            sqlConn.Open()

            Dim commandText As String = "INSERT INTO tblPersonalCodes " & _
                                        "(CodeID,FilePath) " & _
                                        "VALUES (?,?)"
            Dim cmdInsert As New OleDb.OleDbCommand(commandText, sqlConn)
            cmdInsert.CommandType = CommandType.Text
            With cmdInsert.Parameters
                .AddWithValue("CodeID", If(strCodeID, ""))
                .AddWithValue("FilePath", If(strFileToSend, ""))
            End With
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdatePersonalCodesTXT", Err(), ex)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one tblCampaigns row. Start and stop dates are stored as given, with no check here
    ''' that start comes before stop.
    ''' </summary>
    Private Sub UpdateCampaignsTXT(ByVal intSendingPeriod As Short, _
                                   ByVal dtDateTimeStart As Date, _
                                   ByVal dtDateTimeStop As Date, _
                                   ByVal intSendingType As Short, _
                                   ByVal strFileToSend As String, _
                                   ByVal boolActive As Boolean)
        Try
            sqlConn.Open()

            Dim commandText As String = "INSERT INTO tblCampaigns " & _
                                        "(SendingPeriod,[DateTimeStart],[DateTimeStop],SendingType,FileToSend,[Active]) " & _
                                        "VALUES (?,?,?,?,?,?)"
            Dim cmdInsert As New OleDb.OleDbCommand(commandText, sqlConn)
            cmdInsert.CommandType = CommandType.Text
            With cmdInsert.Parameters
                .AddWithValue("SendingPeriod", intSendingPeriod)
                ' The two dates get an explicit OleDbType.Date parameter instead of AddWithValue
                ' inferring the OleDb type from the Date value. Binding is still positional, so
                ' they stay in the second and third place.
                .Add("DateTimeStart", OleDb.OleDbType.Date).Value = dtDateTimeStart
                .Add("DateTimeStop", OleDb.OleDbType.Date).Value = dtDateTimeStop
                .AddWithValue("SendingType", intSendingType)
                .AddWithValue("FileToSend", If(strFileToSend, ""))
                .AddWithValue("Active", boolActive)
            End With
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateCampaignsTXT", Err(), ex)
        Finally
            sqlConn.Close()
        End Try
    End Sub

#End Region

#Region " Export Import - XML "

    ''' <summary>
    ''' Writes each ticked dataset to strAppDataDir\&lt;base&gt;_&lt;suffix&gt;.xml. For example,
    ''' base "backup" with Devices and RSS ticked gives backup_DEVS.xml, backup_RSSM.xml and
    ''' backup_RSSF.xml. ImportXml uses the same suffixes to choose a dataset, so a suffix changed
    ''' here stops such files from importing.
    ''' </summary>
    Private Sub ExportAsXml()

        'Check for file name to write
        If txtExportFileName.Text = "" Then
            ' A name containing characters invalid in a path passes this test and makes WriteXml
            ' throw, which is then handled by the Catch below.
            MsgBox("Type file name!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            txtExportFileName.Focus()
            Exit Sub
        End If

        'Check for checks
        If chkDevices.Checked = False And chkDiscoverLog.Checked = False And chkRecSendLog.Checked = False And chkBtTimer.Checked = False And chkMisc.Checked = False And chkRSS.Checked = False And chkPersonalCodes.Checked = False And chkCampaigns.Checked = False Then
            ' Reached only when all eight boxes are clear; VB And evaluates every operand, which
            ' is harmless here since they are plain property reads.
            MsgBox("Choose at least one data!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            Exit Sub
        End If

        'If files exists?
        If System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_DEVS.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_DLOG.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_RSLOG.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_RAD.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_TIME.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_LOGO.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_MISC.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_RSSM.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_RSSF.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_COD.xml") = True _
            Or System.IO.File.Exists(strAppDataDir + "\" + txtExportFileName.Text + "_CMP.xml") = True Then
            ' The check covers every suffix whatever boxes are ticked. Any leftover file from an
            ' earlier export under this base name therefore blocks the whole export, so no file is
            ' ever overwritten.
            MsgBox("File with this name already exists! Choose another name.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            txtExportFileName.Focus()
            Exit Sub
        End If

        'Start progress bar
        With ProgressBar1
            ' The values set below are fixed milestones reached after each step whether or not
            ' that step wrote a file; they do not measure real progress.
            .Value = 0
            .Maximum = 100
            .Visible = True
        End With

        ' One Try covers all writes: a failing WriteXml skips the remaining ones, while files
        ' already written stay on disk. Reusing the same name afterwards then trips the existence
        ' check above.
        Try
            'Write xml
            If chkDevices.Checked = True Then dsBTdevices.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_DEVS.xml")
            ProgressBar1.Value = 12
            If chkDiscoverLog.Checked = True Then dsBTlogD.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_DLOG.xml")
            ProgressBar1.Value = 24
            If chkRecSendLog.Checked = True Then dsBTlogRS.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_RSLOG.xml")
            ProgressBar1.Value = 36
            If chkBtTimer.Checked = True Then dsBTtimer.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_TIME.xml")
            ProgressBar1.Value = 50
            ' The Misc box exports two datasets, radio and logos, into separate files.
            If chkMisc.Checked = True Then
                dsBTradio.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_RAD.xml")
                dsLogos.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_LOGO.xml")
            End If
            ProgressBar1.Value = 62
            ' The RSS box likewise exports menu and feeds as two files, matching the two separate
            ' RSS imports.
            If chkRSS.Checked = True Then
                dsRSSMenu.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_RSSM.xml")
                dsRSSFeeds.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_RSSF.xml")
            End If
            ProgressBar1.Value = 74
            If chkPersonalCodes.Checked = True Then dsPersonalCodes.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_COD.xml")
            ProgressBar1.Value = 87
            If chkCampaigns.Checked = True Then dsCampaigns.WriteXml(strAppDataDir + "\" + txtExportFileName.Text + "_CMP.xml")
        Catch
            ' A bare Catch still fills the Err object, so Err.Description below carries the
            ' exception's message.
            ErrorLogger("frmDataImportExport_ExportAsXml", Err())
            MsgBox("Export failed! " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        End Try

        'End progress bar
        With ProgressBar1
            ' Reached after success and after a caught failure alike, so the bar is always hidden
            ' again.
            .Value = 100
            .Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Chooses the target from the path. Each suffix test is a case-insensitive substring search,
    ''' so "D:\old\Backup_devs.XML" matches "_DEVS.xml" and loads devices. A path matching no suffix
    ''' imports nothing and only shows the bar briefly. The tests are independent, so a file goes to
    ''' every dataset whose suffix appears in its path.
    ''' </summary>
    Private Sub ImportXml(ByVal strFilePath As String)
        'Start progress bar
        With ProgressBar1
            .Value = 0
            .Maximum = 100
            .Visible = True
        End With

        'Import xml
        On Error GoTo ImportError
        'Import Bluetooth devices xml
        If InStr(strFilePath, "_DEVS.xml", CompareMethod.Text) > 0 Then
            ' ReadXml adds the file's rows to whatever dsBTdevices already holds. The loaded rows
            ' are in the Added state, which is what makes the adapter in UpdateDevsXML insert
            ' them.
            dsBTdevices.ReadXml(strFilePath)
            ' The Update*XML methods in this file catch and log their own database errors, so an
            ' insert failure in them does not reach ImportError; failures such as an unreadable
            ' XML file do.
            UpdateDevsXML()
        End If
        ' Ten steps at 10 apiece; each milestone is set whether or not its step ran.
        ProgressBar1.Value = 10
        'Import discover log xml
        If InStr(strFilePath, "_DLOG.xml", CompareMethod.Text) > 0 Then
            dsBTlogD.ReadXml(strFilePath)
            UpdateLogDXML()
        End If
        ProgressBar1.Value = 20
        'Import receive-send log xml
        If InStr(strFilePath, "_RSLOG.xml", CompareMethod.Text) > 0 Then
            dsBTlogRS.ReadXml(strFilePath)
            UpdateLogRSXML()
        End If
        ProgressBar1.Value = 30
        'Import timer xml
        If InStr(strFilePath, "_TIME.xml", CompareMethod.Text) > 0 Then
            dsBTtimer.ReadXml(strFilePath)
            UpdateTimerXML()
        End If
        ProgressBar1.Value = 40
        'Import radio xml
        If InStr(strFilePath, "_RAD.xml", CompareMethod.Text) > 0 Then
            dsBTradio.ReadXml(strFilePath)
            UpdateRadioXML()
        End If
        ProgressBar1.Value = 50
        'Import logos xml
        If InStr(strFilePath, "_LOGO.xml", CompareMethod.Text) > 0 Then
            dsLogos.ReadXml(strFilePath)
            UpdateLogosXML()
        End If
        ProgressBar1.Value = 60
        'Import RSS menu
        If InStr(strFilePath, "_RSSM.xml", CompareMethod.Text) > 0 Then
            dsRSSMenu.ReadXml(strFilePath)
            UpdateRSSmenuXML()
        End If
        ProgressBar1.Value = 70
        'Import RSS feeds
        If InStr(strFilePath, "_RSSF.xml", CompareMethod.Text) > 0 Then
            dsRSSFeeds.ReadXml(strFilePath)
            UpdateRSSfeedsXML()
        End If
        ProgressBar1.Value = 80
        'Import personal code
        If InStr(strFilePath, "_COD.xml", CompareMethod.Text) > 0 Then
            dsPersonalCodes.ReadXml(strFilePath)
            UpdatePersonalCodesXML()
        End If
        ProgressBar1.Value = 90
        'Import campaigns
        If InStr(strFilePath, "_CMP.xml", CompareMethod.Text) > 0 Then
            dsCampaigns.ReadXml(strFilePath)
            UpdateCampaignsXML()
        End If

        'End progress bar
ImportEnd:
        With ProgressBar1
            .Value = 100
            .Visible = False
        End With
        ' Exit Sub keeps the normal path from falling through into the error handler below.
        Exit Sub
ImportError:
        ' Logs from the Err object filled by On Error, then tells the user. Any later suffix
        ' checks in the list are skipped.
        ErrorLogger("frmDataImportExport_ImportXml", Err())
        MsgBox("Import failed! " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        ' Resume clears the error and continues at ImportEnd, so the progress bar is hidden on
        ' failure too.
        Resume ImportEnd
    End Sub

    ''' <summary>
    ''' Inserts every Added row of dsBTdevices into tblBTDevices. A fresh command is built on each
    ''' call and assigned as the adapter's InsertCommand, so its parameter list holds exactly these
    ''' nine and never accumulates from an earlier import.
    ''' </summary>
    Private Sub UpdateDevsXML()
        Try
            sqlConn.Open()

            ' Ignore is bracketed so it is read as a column name. Placeholders bind by position,
            ' so the parameters below must follow this column order.
            Dim cmdInsert As New OleDb.OleDbCommand("INSERT INTO tblBTDevices " & _
                                                    "(ID,Name,Class,LastSeen,LastUsed,Remembered,Authenticated,Connected,[Ignore]) " & _
                                                    "VALUES (?,?,?,?,?,?,?,?,?)", sqlConn)
            cmdInsert.CommandType = CommandType.Text
            ' Because sqlConn is already open, the adapter uses it as it is for all rows instead
            ' of opening and closing it itself.
            aBTdevices.InsertCommand = cmdInsert
            ' Each parameter maps a DataTable column through SourceColumn with
            ' DataRowVersion.Current. During Update the adapter copies that row value into the
            ' parameter before running the insert, so the source column names must match the
            ' dataset's columns. Size 12 is the width given for the ID text.
            Dim prmTypeID As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("ID", OleDb.OleDbType.WChar, 12, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "ID", DataRowVersion.Current, Nothing))
            Dim prmDescription As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Name", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            Dim prmClass As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Class", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Class", DataRowVersion.Current, Nothing))
            Dim prmLastSeen As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("LastSeen", OleDb.OleDbType.Date, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "LastSeen", DataRowVersion.Current, Nothing))
            Dim prmLastUsed As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("LastUsed", OleDb.OleDbType.Date, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "LastUsed", DataRowVersion.Current, Nothing))
            Dim prmRemembered As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Remembered", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Remembered", DataRowVersion.Current, Nothing))
            Dim prmAuthenticated As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Authenticated", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Authenticated", DataRowVersion.Current, Nothing))
            Dim prmConnected As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Connected", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Connected", DataRowVersion.Current, Nothing))
            Dim prmIgnore As OleDb.OleDbParameter = aBTdevices.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Ignore", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Ignore", DataRowVersion.Current, Nothing))
            ' Update runs the INSERT for each row in the Added state and marks successful rows
            ' Unchanged, so a second call does not insert them again. With default settings the
            ' first failing row stops the run; rows before it stay inserted and the exception is
            ' logged below.
            aBTdevices.Update(dsBTdevices)

        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateDevsXML", Err(), ex)
        Finally
            ' Runs even when Update threw partway, leaving sqlConn closed for the next import
            ' step.
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the discover log: Added rows of dsBTlogD go into tblBTLogD, with DateTime
    ''' bracketed so it is read as a column name.
    ''' </summary>
    Private Sub UpdateLogDXML()
        Try
            sqlConn.Open()

            Dim cmdInsert As New OleDb.OleDbCommand("INSERT INTO tblBTLogD " & _
                                                    "([DateTime],StatusID,DevFound,DevActive,DevInactive,Message,Success,BtRadioName) " & _
                                                    "VALUES (?,?,?,?,?,?,?,?)", sqlConn)
            cmdInsert.CommandType = CommandType.Text
            aBTlogD.InsertCommand = cmdInsert
            ' Eight parameters follow the column order above. StatusID is SmallInt, so its values
            ' must fit a 16-bit integer.
            Dim prmDateTime As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DateTime", OleDb.OleDbType.Date, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DateTime", DataRowVersion.Current, Nothing))
            Dim prmStatusID As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("StatusID", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "StatusID", DataRowVersion.Current, Nothing))
            Dim prmDevFound As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DevFound", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DevFound", DataRowVersion.Current, Nothing))
            Dim prmDevActive As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DevActive", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DevActive", DataRowVersion.Current, Nothing))
            Dim prmDevInactive As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DevInactive", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DevInactive", DataRowVersion.Current, Nothing))
            Dim prmMessage As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Message", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Message", DataRowVersion.Current, Nothing))
            Dim prmSuccess As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Success", OleDb.OleDbType.Boolean, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Success", DataRowVersion.Current, Nothing))
            Dim prmBtRadioName As OleDb.OleDbParameter = aBTlogD.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("BtRadioName", OleDb.OleDbType.WChar, 100, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "BtRadioName", DataRowVersion.Current, Nothing))
            ' Inserts each Added row; rows that succeed become Unchanged.
            aBTlogD.Update(dsBTlogD)

        Catch
            ' The failure is logged from the Err object, and ImportXml then carries on as if this
            ' step had finished.
            ErrorLogger("frmDataImportExport_UpdateLogDXML", Err())
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the receive-send log: Added rows of dsBTlogRS go into tblBTLogRS.
    ''' </summary>
    Private Sub UpdateLogRSXML()
        Try
            sqlConn.Open()

            Dim cmdInsert As New OleDb.OleDbCommand("INSERT INTO tblBTLogRS " & _
                                                    "([DateTime],StatusID,DeviceID,FileName,FileSize,Message,ObexStatus,BtRadioName) " & _
                                                    "VALUES (?,?,?,?,?,?,?,?)", sqlConn)
            cmdInsert.CommandType = CommandType.Text
            aBTlogRS.InsertCommand = cmdInsert
            Dim prmDateTime As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DateTime", OleDb.OleDbType.Date, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DateTime", DataRowVersion.Current, Nothing))
            Dim prmStatusID As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("StatusID", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "StatusID", DataRowVersion.Current, Nothing))
            Dim prmDeviceID As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DeviceID", OleDb.OleDbType.WChar, 12, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DeviceID", DataRowVersion.Current, Nothing))
            Dim prmFileName As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("FileName", OleDb.OleDbType.WChar, 100, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "FileName", DataRowVersion.Current, Nothing))
            Dim prmFileSize As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("FileSize", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "FileSize", DataRowVersion.Current, Nothing))
            Dim prmMessage As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("Message", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "Message", DataRowVersion.Current, Nothing))
            ' UnsignedTinyInt holds 0 to 255, so an ObexStatus outside that range in the file
            ' makes that row's insert fail.
            Dim prmObexStatus As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("ObexStatus", OleDb.OleDbType.UnsignedTinyInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "ObexStatus", DataRowVersion.Current, Nothing))
            Dim prmBtRadioName As OleDb.OleDbParameter = aBTlogRS.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("BtRadioName", OleDb.OleDbType.WChar, 100, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "BtRadioName", DataRowVersion.Current, Nothing))
            ' Inserts each Added row of dsBTlogRS; a failure stops at that row and is logged
            ' below.
            aBTlogRS.Update(dsBTlogRS)
        Catch
            ErrorLogger("frmDataImportExport_UpdateLogRSXML", Err())
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the timer: Added rows of dsBTtimer go into tblBTTimer, with DateTime
    ''' bracketed.
    ''' </summary>
    Private Sub UpdateTimerXML()
        Try
            sqlConn.Open()

            Dim cmdInsert As New OleDb.OleDbCommand("INSERT INTO tblBTTimer " & _
                                                    "(SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) " & _
                                                    "VALUES (?,?,?,?,?,?)", sqlConn)
            cmdInsert.CommandType = CommandType.Text
            aBTtimer.InsertCommand = cmdInsert
            Dim prmSendingPeriod As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("SendingPeriod", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "SendingPeriod", DataRowVersion.Current, Nothing))
            Dim prmDateTime As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DateTime", OleDb.OleDbType.Date, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DateTime", DataRowVersion.Current, Nothing))
            Dim prmSendTo As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("SendTo", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "SendTo", DataRowVersion.Current, Nothing))
            Dim prmDeviceID As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("DeviceID", OleDb.OleDbType.WChar, 12, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "DeviceID", DataRowVersion.Current, Nothing))
            Dim prmSendingFileType As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("SendingFileType", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "SendingFileType", DataRowVersion.Current, Nothing))
            ' FileToSend is given the widest text size in these inserts, 255.
            Dim prmFileToSend As OleDb.OleDbParameter = aBTtimer.InsertCommand.Parameters.Add( _
               New OleDb.OleDbParameter("FileToSend", OleDb.OleDbType.WChar, 255, ParameterDirection.Input, _
               False, CType(10, Byte), CType(0, Byte), "FileToSend", DataRowVersion.Current, Nothing))
            ' Inserts each Added row of dsBTtimer; rows that succeed become Unchanged.
            aBTtimer.Update(dsBTtimer)

        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateTimerXML", Err(), ex)
        Finally
            ' Runs on both paths, so the next import step can open sqlConn again.
            sqlConn.Close()
        End Try
    End Sub

#End Region

#End Region

End Class
