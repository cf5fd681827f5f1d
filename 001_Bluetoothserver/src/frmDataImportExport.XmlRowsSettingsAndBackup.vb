' Moves the server's data in and out of backup files. Backup writes each in-memory DataSet to an
' XML file in the Backup folder, exports the registry settings through regedit, copies the logs
' and the database file, and can pack all of it into a time-stamped zip. Restore walks the same
' XML files in the same table order, reads each one present into its DataSet and calls the
' matching Update routine, which attaches an INSERT command to that table's adapter and sends the
' loaded rows over the shared sqlConn. Each Update routine in this file opens sqlConn itself and
' closes it in Finally, so it must be called while the connection is closed. Failures are logged
' rather than rethrown, and the progress bar is set to 100 and hidden even after an error.
Option Compare Text

Imports Bluetooth_server.modErrorCatcher
Imports Utilities.Zip

Partial Public Class frmDataImportExport
    Inherits System.Windows.Forms.Form

#Region "    VARIABLES DECLARATION"

#End Region

#Region "    XML UPDATE PROCEDURES"

    ''' <summary>
    ''' Rows loaded by ReadXml carry the Added state, so aBTradio.Update turns each one into this
    ''' INSERT, while Unchanged rows already in dsBTradio are skipped. OleDb binds the ? markers by
    ''' position, so the Add calls must stay in the same order as the column list. Each parameter's
    ''' source column pulls the value from the row's current version.
    ''' </summary>
    Private Sub UpdateRadioXML()
        Try
            sqlConn.Open()
            Dim sqlInsertCmdRadio As New System.Data.OleDb.OleDbCommand("INSERT INTO tblBTRadio (ID,Name,Class,Manufacturer,IsSupported,Software,Mode,Listening,HardwareStatus) " & _
                                                                         "VALUES (?,?,?,?,?,?,?,?,?)", sqlConn)
            sqlInsertCmdRadio.CommandType = CommandType.Text
            ' A new command replaces the adapter's InsertCommand on every call, so parameters do
            ' not pile up when a restore is repeated.
            aBTradio.InsertCommand = sqlInsertCmdRadio
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("ID", OleDb.OleDbType.WChar, 12, ParameterDirection.Input, False, 10, 0, "ID", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Name", OleDb.OleDbType.WChar, 100, ParameterDirection.Input, False, 10, 0, "Name", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Class", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, False, 10, 0, "Class", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Manufacturer", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, False, 10, 0, "Manufacturer", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("IsSupported", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, False, 10, 0, "IsSupported", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Software", OleDb.OleDbType.Integer, 50, ParameterDirection.Input, False, 10, 0, "Software", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Mode", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, False, 10, 0, "Mode", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Listening", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, False, 10, 0, "Listening", DataRowVersion.Current, Nothing))
            aBTradio.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("HardwareStatus", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, False, 10, 0, "HardwareStatus", DataRowVersion.Current, Nothing))

            ' Update runs the INSERT once per added row and accepts each row that succeeds; the
            ' first failing row raises an error, which the Catch logs, and later rows are not
            ' sent.
            aBTradio.Update(dsBTradio)

        Catch
            ErrorLogger("frmDataImportExport_UpdateRadioXML", Err)

        Finally
            ' The connection is closed whether or not the insert failed, so the next Update
            ' routine can open it again.
            sqlConn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pattern for logo rows; the picture is sent as raw bytes.
    ''' </summary>
    Private Sub UpdateLogosXML()
        Try
            sqlConn.Open()
            Dim sqlInsertCmdLogos As New System.Data.OleDb.OleDbCommand("INSERT INTO tblLogos (Type,sFilePath,oPicture) " & _
                                                                         "VALUES (?,?,?)", sqlConn)
            sqlInsertCmdLogos.CommandType = CommandType.Text
            aLogos.InsertCommand = sqlInsertCmdLogos
            aLogos.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Type", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, False, 10, 0, "Type", DataRowVersion.Current, Nothing))
            aLogos.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("sFilePath", OleDb.OleDbType.WChar, 255, ParameterDirection.Input, False, 10, 0, "sFilePath", DataRowVersion.Current, Nothing))
            ' A size of 0 on an input parameter lets the size come from the value, so pictures of
            ' any length are sent whole.
            aLogos.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("oPicture", OleDb.OleDbType.Binary, 0, ParameterDirection.Input, False, 10, 0, "oPicture", DataRowVersion.Current, Nothing))

            aLogos.Update(dsLogos)

        Catch
            ErrorLogger("frmDataImportExport_UpdateLogosXML", Err)

        Finally
            sqlConn.Close()

        End Try
    End Sub

    Private Sub UpdateRSSmenuXML()
        Try
            sqlConn.Open()
            ' Include is bracketed so the provider reads it as a column name and not as a keyword.
            Dim sqlInsertCmdRSSmenu As New System.Data.OleDb.OleDbCommand("INSERT INTO tblRSSmenu (ID,Name,[Include]) " & _
                                                                         "VALUES (?,?,?)", sqlConn)
            sqlInsertCmdRSSmenu.CommandType = CommandType.Text
            aRSSMenu.InsertCommand = sqlInsertCmdRSSmenu
            aRSSMenu.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("ID", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, False, 10, 0, "ID", DataRowVersion.Current, Nothing))
            aRSSMenu.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Name", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, False, 10, 0, "Name", DataRowVersion.Current, Nothing))
            aRSSMenu.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Include", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, False, 10, 0, "Include", DataRowVersion.Current, Nothing))

            aRSSMenu.Update(dsRSSMenu)

        Catch ex As Exception
            ' Unlike the radio and logo routines, this routine passes the caught exception object
            ' to the logger along with Err.
            ExLogger("frmDataImportExport_UpdateRSSmenuXML", Err, ex)

        Finally
            sqlConn.Close()

        End Try
    End Sub

    Private Sub UpdateRSSfeedsXML()
        Try
            sqlConn.Open()
            Dim sqlInsertCmdRSSfeeds As New System.Data.OleDb.OleDbCommand("INSERT INTO tblRSSfeeds (Title,URL,MenuID,[Include]) " & _
                                                                         "VALUES (?,?,?,?)", sqlConn)
            sqlInsertCmdRSSfeeds.CommandType = CommandType.Text
            aRSSFeeds.InsertCommand = sqlInsertCmdRSSfeeds
            aRSSFeeds.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Title", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, False, 10, 0, "Title", DataRowVersion.Current, Nothing))
            aRSSFeeds.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("URL", OleDb.OleDbType.WChar, 255, ParameterDirection.Input, False, 10, 0, "URL", DataRowVersion.Current, Nothing))
            ' MenuID is bound as WChar 50, the same type and size as the ID written to tblRSSmenu,
            ' and Restore writes menus before feeds.
            aRSSFeeds.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("MenuID", OleDb.OleDbType.WChar, 50, ParameterDirection.Input, False, 10, 0, "MenuID", DataRowVersion.Current, Nothing))
            aRSSFeeds.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Include", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, False, 10, 0, "Include", DataRowVersion.Current, Nothing))

            aRSSFeeds.Update(dsRSSFeeds)

        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateRSSfeedsXML", Err, ex)

        Finally
            sqlConn.Close()

        End Try
    End Sub

    Private Sub UpdatePersonalCodesXML()
        Try
            sqlConn.Open()
            Dim sqlInsertCmdPersonalCodes As New System.Data.OleDb.OleDbCommand("INSERT INTO tblPersonalCodes (CodeID,FilePath) " & _
                                                                         "VALUES (?,?)", sqlConn)
            sqlInsertCmdPersonalCodes.CommandType = CommandType.Text
            aPersonalCodes.InsertCommand = sqlInsertCmdPersonalCodes
            aPersonalCodes.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("CodeID", OleDb.OleDbType.WChar, 8, ParameterDirection.Input, False, 10, 0, "CodeID", DataRowVersion.Current, Nothing))
            aPersonalCodes.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("FilePath", OleDb.OleDbType.WChar, 255, ParameterDirection.Input, False, 10, 0, "FilePath", DataRowVersion.Current, Nothing))

            aPersonalCodes.Update(dsPersonalCodes)

        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdatePersonalCodesXML", Err, ex)

        Finally
            sqlConn.Close()

        End Try
    End Sub

    Private Sub UpdateCampaignsXML()
        Try
            sqlConn.Open()
            ' DateTimeStart, DateTimeStop and Active are bracketed as identifiers, and the two
            ' dates are sent as OleDb Date values.
            Dim sqlInsertCmdCampaigns As New System.Data.OleDb.OleDbCommand("INSERT INTO tblCampaigns (SendingPeriod,[DateTimeStart],[DateTimeStop],SendingType,FileToSend,[Active]) " & _
                                                                         "VALUES (?,?,?,?,?,?)", sqlConn)
            sqlInsertCmdCampaigns.CommandType = CommandType.Text
            aCampaigns.InsertCommand = sqlInsertCmdCampaigns
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("SendingPeriod", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, False, 10, 0, "SendingPeriod", DataRowVersion.Current, Nothing))
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("DateTimeStart", OleDb.OleDbType.Date, 50, ParameterDirection.Input, False, 10, 0, "DateTimeStart", DataRowVersion.Current, Nothing))
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("DateTimeStop", OleDb.OleDbType.Date, 50, ParameterDirection.Input, False, 10, 0, "DateTimeStop", DataRowVersion.Current, Nothing))
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("SendingType", OleDb.OleDbType.SmallInt, 50, ParameterDirection.Input, False, 10, 0, "SendingType", DataRowVersion.Current, Nothing))
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("FileToSend", OleDb.OleDbType.WChar, 255, ParameterDirection.Input, False, 10, 0, "FileToSend", DataRowVersion.Current, Nothing))
            aCampaigns.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("Active", OleDb.OleDbType.Boolean, 2, ParameterDirection.Input, False, 10, 0, "Active", DataRowVersion.Current, Nothing))

            aCampaigns.Update(dsCampaigns)

        Catch ex As Exception
            ExLogger("frmDataImportExport_UpdateCampaignsXML", Err, ex)

        Finally
            sqlConn.Close()

        End Try
    End Sub

#End Region

#Region "    REGISTRY OPERATIONS"

    ''''
    '''' This function exports the settings from Windows registry
    ''''
    Private Sub ExportSettings(ByVal strFileName As String, Optional ByVal withMsgBox As Boolean = True)

        Try
            Dim strExportCmd As String
            ' strFileName is relative to strAppDataDir and may include a subfolder: Backup passes
            ' "Backup\Backup_Settings", which gives strAppDataDir\Backup\Backup_Settings.reg.
            Dim strRegFile As String = strAppDataDir & "\" & strFileName & ".reg"
            ' /E writes the named key and its subkeys to the file. The path and the key are
            ' wrapped in Chr(34) quotes because they can contain spaces.
            strExportCmd = "regedit /E " & Chr(34) & strRegFile & Chr(34) & " " & Chr(34) & "HKEY_LOCAL_MACHINE\Software\LansaVik Co\BlueMarket pro" & Chr(34)

            ' Shell waits for regedit to finish. Regedit gives no result code, so the export
            ' counts as done only if the file exists afterwards; any older copy is removed first.
            System.IO.File.Delete(strRegFile)
            Shell(strExportCmd, AppWinStyle.Hide, True)
            If Not System.IO.File.Exists(strRegFile) Then Throw New System.IO.FileNotFoundException("Settings file was not written.", strRegFile)

            ' withMsgBox is False when Backup calls this, so the export runs silently and a
            ' failure only reaches the log.
            If withMsgBox Then MsgBox("Settings exported successfuly!", MsgBoxStyle.Information, "Export data")

        Catch ex As Exception
            ExLogger("frmDataImportExport_ExportSettings", Err, ex)
            If withMsgBox Then MsgBox("Settings export failure!", MsgBoxStyle.Critical, "Export data")

        End Try
    End Sub

    ''''
    '''' This function imports the settings to Windows registry
    ''''
    Private Sub ImportSettings(ByVal strFileName As String, Optional ByVal withMsgBox As Boolean = True)

        Try
            Dim strImportCmd As String
            ' Unlike ExportSettings, strFileName here is a full path. /S merges the file without
            ' regedit's confirmation prompt.
            strImportCmd = "regedit /S " & Chr(34) & strFileName & Chr(34)

            ' Unlike export, Shell here does not wait for regedit.
            Shell(strImportCmd, AppWinStyle.Hide)
            If withMsgBox Then MsgBox("Settings imported successfuly!", MsgBoxStyle.Information, "Import data")

        Catch ex As Exception
            ExLogger("frmDataImportExport_ImportSettings", Err, ex)
            If withMsgBox Then MsgBox("Settings import failure!", MsgBoxStyle.Critical, "Import data")

        End Try
    End Sub

#End Region

#Region "    BACKUP/RESTORE"

    ''' <summary>
    ''' Writes the ten DataSets to XML in strAppDataDir\Backup and advances the bar by 10 after
    ''' each. It then adds the settings, the logs, the logo and the database file to the same
    ''' folder. Any exception jumps to the outer Catch and skips every later step.
    ''' </summary>
    Private Sub Backup()
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Visible = True

        Try
            ' WriteXml overwrites any earlier backup file. The Backup folder must already exist,
            ' because nothing here creates it.
            dsBTdevices.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_DEVS.xml")
            ProgressBar1.Value = 10

            dsBTlogD.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_DLOG.xml")
            ProgressBar1.Value = 20

            dsBTlogRS.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_RSLOG.xml")
            ProgressBar1.Value = 30

            dsBTradio.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_RAD.xml")
            ProgressBar1.Value = 40

            dsBTtimer.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_TIME.xml")
            ProgressBar1.Value = 50

            dsLogos.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_LOGO.xml")
            ProgressBar1.Value = 60

            dsRSSMenu.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_RSSM.xml")
            ProgressBar1.Value = 70

            dsRSSFeeds.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_RSSF.xml")
            ProgressBar1.Value = 80

            dsPersonalCodes.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_COD.xml")
            ProgressBar1.Value = 90

            dsCampaigns.WriteXml(Me.strAppDataDir & "\Backup\" & "Backup_CMP.xml")

            ' The name is relative to strAppDataDir, so the file lands as
            ' Backup\Backup_Settings.reg beside the XML files. With the message box off, a failed
            ' export is only logged and the backup carries on.
            ExportSettings("Backup\" & "Backup_Settings", False)


            ' Logs are copied only when they exist, and each copy overwrites any older copy in the
            ' folder.
            If System.IO.File.Exists(Me.strAppPath & "\ServerLog.txt") Then System.IO.File.Copy(Me.strAppPath & "\ServerLog.txt", Me.strAppDataDir & "\Backup\ServerLog.txt", True)
            If System.IO.File.Exists(Me.strAppPath & "\ErrorLog.txt") Then System.IO.File.Copy(Me.strAppPath & "\ErrorLog.txt", Me.strAppDataDir & "\Backup\ErrorLog.txt", True)
            ObtainPhoto()

            ' strDatabaseFolder is used as the path of the database file itself, and the copy
            ' overwrites any earlier Database.mdb.
            System.IO.File.Copy(strDatabaseFolder, Me.strAppDataDir & "\Backup\Database.mdb", True)

            ' Without the zip option, the loose files stay in the folder, which is the form
            ' Restore reads. With it, they are packed and then deleted.
            If chkBackupZIP.Checked Then
                ' The archive name ends in twelve digits, two each for year, month, day, hour,
                ' minute and second, so backups taken in different seconds get different names.
                strZipFilePath = Me.strAppPath & "\Data\" & "Backup\Backup_" & DateTime.Now.ToString("yyMMddHHmmss") & ".zip"

                Dim objZFCreateNew As New ZipFile(strZipFilePath)
                Try
                    ' The archive reads from strAppPath\Data\Backup, while the files were written
                    ' under strAppDataDir\Backup, so this relies on both paths naming the same
                    ' folder.
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_CMP.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_COD.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_DEVS.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_DLOG.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_LOGO.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_RAD.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_RSLOG.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_RSSF.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_RSSM.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_TIME.xml", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Backup_Settings.reg", "")
                    ' The log copies may be absent, so each is checked before it is added.
                    If System.IO.File.Exists(Me.strAppPath & "\Data\Backup\ErrorLog.txt") Then objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\ErrorLog.txt", "")
                    If System.IO.File.Exists(Me.strAppPath & "\Data\Backup\ServerLog.txt") Then objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\ServerLog.txt", "")
                    objZFCreateNew.AddFile(Me.strAppPath & "\Data\Backup\Database.mdb", "")
                    ' ObtainPhoto names the logo by the extension of its stored path, and writes none without a logo row.
                    For Each strLogo As String In System.IO.Directory.GetFiles(Me.strAppPath & "\Data\Backup", "ReportsLogo*") : objZFCreateNew.AddFile(strLogo, "") : Next

                    ' Dispose runs in Finally even if Save or an AddFile call fails. Such a
                    ' failure then reaches the outer Catch, which skips both the record below and
                    ' the cleanup.
                    objZFCreateNew.Save()
                Finally
                    objZFCreateNew.Dispose()
                End Try

                ' This is set only after Save has returned, so it points at an archive that was
                ' written.
                BTsettings.ZipBackupLatest = strZipFilePath

                ' Loose copies are removed once zipped. The deletes sit in their own Try, so a
                ' delete failure is logged under its own name and does not reach the outer
                ' handler.
                Try
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_CMP.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_COD.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_DEVS.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_DLOG.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_LOGO.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_RAD.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_RSLOG.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_RSSF.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_RSSM.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_TIME.xml")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Backup_Settings.reg")

                    ' File.Delete does nothing when the file is missing, so the log copies need no
                    ' existence check here.
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\ErrorLog.txt")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\ServerLog.txt")
                    System.IO.File.Delete(Me.strAppPath & "\Data\Backup\Database.mdb")
                    For Each strLogo As String In System.IO.Directory.GetFiles(Me.strAppPath & "\Data\Backup", "ReportsLogo*") : System.IO.File.Delete(strLogo) : Next
                Catch ex As Exception
                    ErrorLogger("frmDataImportExport_Backup2", Err)

                End Try

            End If

        Catch
            ErrorLogger("frmDataImportExport_Backup", Err)

        End Try

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads each backup XML that exists into its DataSet and writes it back through the matching
    ''' Update routine, in the order Backup used. A missing file skips that table but still advances
    ''' the bar. Nothing here opens a zip, so only loose files in the Backup folder are restored.
    ''' </summary>
    Private Sub Restore()
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Visible = True

        Try

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_DEVS.xml") Then
                ' ReadXml adds the file's rows in the Added state, which is what makes the
                ' adapter's Update issue INSERTs for them.
                dsBTdevices.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_DEVS.xml")

                UpdateDevsXML()
            End If
            ProgressBar1.Value = 10

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_DLOG.xml") Then
                dsBTlogD.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_DLOG.xml")

                UpdateLogDXML()
            End If
            ProgressBar1.Value = 20

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_RSLOG.xml") Then
                dsBTlogRS.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_RSLOG.xml")

                UpdateLogRSXML()
            End If
            ProgressBar1.Value = 30

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_RAD.xml") Then
                dsBTradio.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_RAD.xml")

                UpdateRadioXML()
            End If
            ProgressBar1.Value = 40

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_TIME.xml") Then
                dsBTtimer.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_TIME.xml")

                UpdateTimerXML()
            End If
            ProgressBar1.Value = 50

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_LOGO.xml") Then
                dsLogos.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_LOGO.xml")

                UpdateLogosXML()
            End If
            ProgressBar1.Value = 60

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_RSSM.xml") Then
                dsRSSMenu.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_RSSM.xml")
                UpdateRSSmenuXML()
            End If
            ProgressBar1.Value = 70

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_RSSF.xml") Then
                dsRSSFeeds.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_RSSF.xml")
                UpdateRSSfeedsXML()
            End If
            ProgressBar1.Value = 80

            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_COD.xml") Then
                dsPersonalCodes.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_COD.xml")
                UpdatePersonalCodesXML()
            End If
            ProgressBar1.Value = 90
            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_CMP.xml") Then
                dsCampaigns.ReadXml(Me.strAppDataDir & "\Backup\" & "Backup_CMP.xml")
                UpdateCampaignsXML()
            End If

            ' Settings are imported after the tables. Unlike export, regedit runs in the
            ' background and its result is not checked.
            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "Backup_Settings.reg") Then ImportSettings(Me.strAppDataDir & "\Backup\" & "Backup_Settings.reg", False)

            ' The restored logs overwrite the live ServerLog.txt and ErrorLog.txt in strAppPath,
            ' reversing the copies Backup made.
            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "ServerLog.txt") Then System.IO.File.Copy(Me.strAppDataDir & "\Backup\" & "ServerLog.txt", Me.strAppPath & "\ServerLog.txt", True)
            If System.IO.File.Exists(Me.strAppDataDir & "\Backup\" & "ErrorLog.txt") Then System.IO.File.Copy(Me.strAppDataDir & "\Backup\" & "ErrorLog.txt", Me.strAppPath & "\ErrorLog.txt", True)

        Catch
            ' Any exception stops the remaining tables, while the tables already inserted stay in
            ' the database.
            ErrorLogger("frmDataImportExport_Restore", Err)

        End Try

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False

    End Sub

#End Region

End Class
