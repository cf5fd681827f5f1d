' Runs the data maintenance window. On load it finds the Access database through the registry,
' fills ten datasets from its tables and lists the importable .txt, .xml and .reg files in the
' data folder. Buttons and function keys lead to shared routines for import, export, backup,
' restore and emptying tables. Several of these routines end by calling ReadFiles or
' ReadLatestBackup, so the list and the backup label follow the files on disk. The single sqlConn
' is built in Load and then opened and closed by each routine that queries, so Load must run
' first; closing the form releases the datasets and adapters through ExitCleanout.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmDataImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties each table whose flag is set, using a Jet DELETE * statement, and clears the
    ''' matching in-memory dataset so the form's copies match the now empty tables. The progress bar
    ''' jumps to a fixed value for each section (devices 10, discover log 20, up to campaigns 90)
    ''' rather than counting finished steps, so with only campaigns chosen it moves straight from 0
    ''' to 90. The last flag deletes ServerLog.txt and ErrorLog.txt from the application folder, not
    ''' from the database.
    ''' </summary>
    Private Sub EmptyData(ByVal boolDevices As Boolean, ByVal boolDiscoverLog As Boolean, ByVal boolRSLog As Boolean, ByVal boolTimer As Boolean, ByVal boolMisc As Boolean, ByVal boolRSS As Boolean, ByVal boolPersonalCodes As Boolean, ByVal boolCampaigns As Boolean, ByVal boolServerErrLog As Boolean)
        Dim cmdBTdevices As OleDbCommand
        Dim cmdBTlogD As OleDbCommand
        Dim cmdBTlogR As OleDbCommand
        Dim cmdBTtimer As OleDbCommand
        Dim cmdLogos As OleDbCommand
        Dim cmdRadio As OleDbCommand
        Dim cmdRSSfeeds As OleDbCommand
        Dim cmdRSSmenu As OleDbCommand
        Dim cmdPersonalCodes As OleDbCommand
        Dim cmdCampaigns As OleDbCommand

        ' Maximum is fixed at 100 because the sections below set absolute percentages.
        With ProgressBar1
            .Value = 0
            .Maximum = 100
            .Visible = True
        End With

        Try

            ' This one shared connection serves every DELETE below, and Finally closes it whatever
            ' happens.
            sqlConn.Open()

            If boolDevices = True Then
                'tblBTDeviceS
                cmdBTdevices = New OleDbCommand("DELETE * FROM tblBTDevices", sqlConn)
                cmdBTdevices.CommandType = CommandType.Text
                cmdBTdevices.ExecuteNonQuery()
                dsBTdevices.Clear()

                ProgressBar1.Value = 10
            End If

            If boolDiscoverLog = True Then
                'tblBTLogD
                cmdBTlogD = New OleDbCommand("DELETE * FROM tblBTLogD", sqlConn)
                cmdBTlogD.CommandType = CommandType.Text
                cmdBTlogD.ExecuteNonQuery()
                dsBTlogD.Clear()

                ProgressBar1.Value = 20
            End If

            If boolRSLog = True Then
                'tblBTLogR
                cmdBTlogR = New OleDbCommand("DELETE * FROM tblBTLogRS", sqlConn)
                cmdBTlogR.CommandType = CommandType.Text
                cmdBTlogR.ExecuteNonQuery()
                dsBTlogRS.Clear()

                ProgressBar1.Value = 30
            End If

            If boolTimer = True Then
                'tblBTTimer
                cmdBTtimer = New OleDbCommand("DELETE * FROM tblBTTimer", sqlConn)
                cmdBTtimer.CommandType = CommandType.Text
                cmdBTtimer.ExecuteNonQuery()
                dsBTtimer.Clear()

                ProgressBar1.Value = 40
            End If

            ' The misc flag covers two tables, radio and logos, under one progress step.
            If boolMisc = True Then
                'tblBTRadio
                cmdRadio = New OleDbCommand("DELETE * FROM tblBTRadio", sqlConn)
                cmdRadio.CommandType = CommandType.Text
                cmdRadio.ExecuteNonQuery()
                dsBTradio.Clear()
                'tblLogos
                cmdLogos = New OleDbCommand("DELETE * FROM tblLogos", sqlConn)
                cmdLogos.CommandType = CommandType.Text
                cmdLogos.ExecuteNonQuery()
                dsLogos.Clear()

                ProgressBar1.Value = 50
            End If

            If boolMisc = True Then
                'tblBTRadio
                cmdRadio = New OleDbCommand("DELETE * FROM tblBTRadio", sqlConn)
                cmdRadio.CommandType = CommandType.Text
                cmdRadio.ExecuteNonQuery()
                dsBTradio.Clear()
                'tblLogos
                cmdLogos = New OleDbCommand("DELETE * FROM tblLogos", sqlConn)
                cmdLogos.CommandType = CommandType.Text
                cmdLogos.ExecuteNonQuery()
                dsLogos.Clear()

                ProgressBar1.Value = 60
            End If

            ' The RSS menu and feed tables are always emptied together under one flag.
            If boolRSS = True Then
                'tblRSSmenu
                cmdRSSmenu = New OleDbCommand("DELETE * FROM tblRSSmenu", sqlConn)
                cmdRSSmenu.CommandType = CommandType.Text
                cmdRSSmenu.ExecuteNonQuery()
                dsRSSMenu.Clear()
                'tblRSSfeeds
                cmdRSSfeeds = New OleDbCommand("DELETE * FROM tblRSSfeeds", sqlConn)
                cmdRSSfeeds.CommandType = CommandType.Text
                cmdRSSfeeds.ExecuteNonQuery()
                dsRSSFeeds.Clear()

                ProgressBar1.Value = 70
            End If

            If boolPersonalCodes = True Then
                'tblPersonalCodes
                cmdPersonalCodes = New OleDbCommand("DELETE * FROM tblPersonalCodes", sqlConn)
                cmdPersonalCodes.CommandType = CommandType.Text
                cmdPersonalCodes.ExecuteNonQuery()
                dsPersonalCodes.Clear()

                ProgressBar1.Value = 80
            End If

            If boolCampaigns = True Then
                'tblCampaigns
                cmdCampaigns = New OleDbCommand("DELETE * FROM tblCampaigns", sqlConn)
                cmdCampaigns.CommandType = CommandType.Text
                cmdCampaigns.ExecuteNonQuery()
                dsCampaigns.Clear()

                ProgressBar1.Value = 90
            End If

            ' Both log files live in the application folder, and each is deleted only when it
            ' exists.
            If boolServerErrLog = True Then
                If File.Exists((strAppPath) & "\ServerLog.txt") = True Then
                    File.Delete((strAppPath) & "\ServerLog.txt")
                End If
                If File.Exists((strAppPath) & "\ErrorLog.txt") = True Then
                    File.Delete((strAppPath) & "\ErrorLog.txt")
                End If
            End If


        Catch exep As Exception
            ' A failed statement skips every later section, and no transaction wraps the deletes,
            ' so tables already emptied stay empty.
            ErrorLogger("frmDataImportExport_EmptyData", Err)
        Finally
            sqlConn.Close()
        End Try

        ' This runs after Finally, so the bar is hidden even after an error.
        With ProgressBar1
            .Value = 100
            .Visible = False
        End With

    End Sub

    ''' <summary>
    ''' Function keys mirror the buttons: F2 import, F3 delete data, F4 export, F5 backup, F6
    ''' restore and F8 close, while other keys, F7 included, are ignored. Because this handler is
    ''' attached to the form, it sees keys typed into child controls only when the form's KeyPreview
    ''' is on.
    ''' </summary>
    Private Sub frmDataImportExport_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyValue
            Case Keys.F2
                ImportData()
            Case Keys.F3
                DeleteData()
            Case Keys.F4
                ExportData()
            Case Keys.F5
                BackupData()
            Case Keys.F6
                RestoreData()
            Case Keys.F8
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Enter imports and Delete removes the selected files, calling the same routines as the Import
    ''' and Delete buttons.
    ''' </summary>
    Private Sub ListBoxImport_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxImport.KeyUp
        Select Case e.KeyValue
            Case Keys.Enter
                ImportData()
            Case Keys.Delete
                DeleteImportData()
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the file name box exports with whichever format option is selected.
    ''' </summary>
    Private Sub txtExportFileName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExportFileName.KeyUp
        If e.KeyValue = Keys.Enter Then
            ExportData()
        End If
    End Sub

    ''' <summary>
    ''' Returns the database file path stored as "Database path" under the application's Options key
    ''' in HKEY_LOCAL_MACHINE, and falls back to Database.mdb in the application folder. A missing
    ''' key makes OpenSubKey return Nothing, so GetValue throws and the Catch supplies the same
    ''' fallback; a blank value takes the Else branch.
    ''' </summary>
    Private Function fReadDatabasePath() As String
        Dim rk As RegistryKey = Registry.LocalMachine

        Try
            rk = rk.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim Value As Object = rk.GetValue("Database path")
            If Value <> "" Then
                fReadDatabasePath = Value
            Else
                fReadDatabasePath = strAppPath & "\Database.mdb"
            End If
        Catch
            fReadDatabasePath = strAppPath & "\Database.mdb"
        End Try
    End Function

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportData()
    End Sub

    ''' <summary>
    ''' Runs every export whose option is checked. Text and XML exports call their writers and then
    ''' relist the data folder. A registry export needs the Settings box ticked and a file name;
    ''' without a name it prompts and puts focus back in the name box, and with Settings unticked
    ''' nothing is written.
    ''' </summary>
    Private Sub ExportData()
        Cursor.Current = Cursors.WaitCursor

        If rbExportText.Checked = True Then
            ExportAsText()
            ReadFiles()
        End If

        If rbExportXml.Checked = True Then
            ExportAsXml()
            ReadFiles()
        End If

        If rbExportReg.Checked = True And chkSettings.Checked = True Then
            If txtExportFileName.Text = "" Then
                MsgBox("Type file name!", MsgBoxStyle.Information)
                txtExportFileName.Focus()
            Else
                ExportSettings(txtExportFileName.Text, True)
                ReadFiles()
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the connection from the registry path, then fills every dataset through its adapter
    ''' on one open connection. All steps share one Try, so a failure in any fill is logged and
    ''' skips the remaining fills, the folder setup and the file listing. Finally closes the
    ''' connection, which leaves sqlConn closed for the Open calls in the other routines.
    ''' </summary>
    Private Sub frmDataImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strDatabaseFolder = fReadDatabasePath()

        Try
            ' The Jet 4.0 provider opens the .mdb file at the registry path, and Mode=ReadWrite
            ' lets EmptyData delete rows through the same connection.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Mode=ReadWrite"
            sqlConn = New OleDbConnection(strConn)
            sqlConn.Open()

            Dim cmdBTdevices As New OleDbCommand("SELECT * FROM tblBTDevices", sqlConn)
            Dim cmdBTlogD As New OleDbCommand("SELECT * FROM tblBTLogD", sqlConn)
            Dim cmdBTlogRS As New OleDbCommand("SELECT * FROM tblBTLogRS", sqlConn)
            Dim cmdBTradio As New OleDbCommand("SELECT * FROM tblBTRadio", sqlConn)
            Dim cmdBTtimer As New OleDbCommand("SELECT * FROM tblBTTimer", sqlConn)
            ' Logos are loaded in ID order without the ID column, and the RSS and personal code
            ' queries also name only the columns they need.
            Dim cmdLogos As New OleDbCommand("SELECT Type,sFilePath,oPicture FROM tblLogos ORDER BY ID", sqlConn)
            ' Include is bracketed so Jet reads it as a column name.
            Dim cmdRSSmenu As New OleDbCommand("SELECT ID,Name,[Include] FROM tblRSSmenu", sqlConn)
            Dim cmdRSSfeeds As New OleDbCommand("SELECT Title,URL,MenuID,[Include] FROM tblRSSfeeds", sqlConn)
            Dim cmdPersonalCodes As New OleDbCommand("SELECT CodeID,FilePath FROM tblPersonalCodes", sqlConn)
            Dim cmdCampaigns As New OleDbCommand("SELECT * FROM tblCampaigns", sqlConn)

            cmdBTdevices.CommandType = CommandType.Text
            cmdBTlogD.CommandType = CommandType.Text
            cmdBTlogRS.CommandType = CommandType.Text
            cmdBTradio.CommandType = CommandType.Text
            cmdBTtimer.CommandType = CommandType.Text
            cmdLogos.CommandType = CommandType.Text
            cmdRSSmenu.CommandType = CommandType.Text
            cmdRSSfeeds.CommandType = CommandType.Text
            cmdPersonalCodes.CommandType = CommandType.Text
            cmdCampaigns.CommandType = CommandType.Text

            aBTdevices.SelectCommand = cmdBTdevices
            ' Fill leaves the connection open afterwards because it was already open before the
            ' call.
            aBTdevices.Fill(dsBTdevices)

            aBTlogD.SelectCommand = cmdBTlogD
            aBTlogD.Fill(dsBTlogD)

            aBTlogRS.SelectCommand = cmdBTlogRS
            aBTlogRS.Fill(dsBTlogRS)

            aBTradio.SelectCommand = cmdBTradio
            aBTradio.Fill(dsBTradio)

            aBTtimer.SelectCommand = cmdBTtimer
            aBTtimer.Fill(dsBTtimer)

            aLogos.SelectCommand = cmdLogos
            aLogos.Fill(dsLogos)

            aRSSMenu.SelectCommand = cmdRSSmenu
            aRSSMenu.Fill(dsRSSMenu)

            aRSSFeeds.SelectCommand = cmdRSSfeeds
            aRSSFeeds.Fill(dsRSSFeeds)

            aPersonalCodes.SelectCommand = cmdPersonalCodes
            aPersonalCodes.Fill(dsPersonalCodes)

            aCampaigns.SelectCommand = cmdCampaigns
            aCampaigns.Fill(dsCampaigns)

            ' Creates the data folder and its Backup subfolder when they are absent, before
            ' ReadFiles lists files and the backup paths are used.
            If Directory.Exists(strAppDataDir) = False Then Directory.CreateDirectory(strAppPath & "\Data")
            If Directory.Exists(strAppDataDir & "\Backup") = False Then Directory.CreateDirectory(strAppDataDir & "\Backup")

            ' Zip mode and the path of the latest zip come from the stored settings, and both
            ' ReadLatestBackup and RestoreData depend on them.
            chkBackupZIP.Checked = BTsettings.ZipBackup
            strZipFilePath = BTsettings.ZipBackupLatest

            ReadFiles()
            ReadLatestBackup()

        Catch exep As Exception
            ErrorLogger("frmDataImportExport_Load", Err)
        Finally
            sqlConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The FormClosing and the older Closing events both fire on a normal close and both call
    ''' ExitCleanout, so the cleanup runs twice.
    ''' </summary>
    Private Sub frmDataImportExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' Closes the connection and drops the references to every dataset, adapter and the settings
    ''' object, so anything on this form that touches them afterwards finds Nothing.
    ''' </summary>
    Private Sub ExitCleanout()
        ' Resume Next keeps one failing step, such as on the second pass, from skipping the rest.
        On Error Resume Next
        sqlConn.Close()

        dsBTdevices = Nothing
        aBTdevices = Nothing
        dsBTlogD = Nothing
        aBTlogD = Nothing
        dsBTlogRS = Nothing
        aBTlogRS = Nothing
        dsBTradio = Nothing
        aBTradio = Nothing
        dsBTtimer = Nothing
        aBTtimer = Nothing
        dsLogos = Nothing
        aLogos = Nothing
        dsRSSMenu = Nothing
        aRSSMenu = Nothing
        dsRSSFeeds = Nothing
        aRSSFeeds = Nothing
        dsPersonalCodes = Nothing
        aPersonalCodes = Nothing
        dsCampaigns = Nothing
        aCampaigns = Nothing

        BTsettings = Nothing
    End Sub

    ''' <summary>
    ''' Refills the import list with the names of files in the data folder whose full path contains
    ''' .txt, .xml or .reg anywhere, ignoring case. Because InStr searches the whole path, a file
    ''' such as notes.xml.old is listed too. GetFiles reads only the top level, so the Backup
    ''' subfolder is not searched. A failure is logged and leaves the list empty or partly filled.
    ''' </summary>
    Private Sub ReadFiles()

        ListBoxImport.Items.Clear()

        Try
            Dim strFiles() As String
            strFiles = Directory.GetFiles(strAppDataDir)
            Dim i As Integer
            For i = 0 To strFiles.Length - 1
                If InStr(strFiles(i), ".txt", CompareMethod.Text) > 0 _
                Or InStr(strFiles(i), ".xml", CompareMethod.Text) > 0 _
                Or InStr(strFiles(i), ".reg", CompareMethod.Text) > 0 Then
                    ListBoxImport.Items.Add(Path.GetFileName(strFiles(i)))
                End If
            Next i

        Catch
            ErrorLogger("frmDataImportExport_ReadFiles", Err)
        End Try

    End Sub

    ''' <summary>
    ''' Shows when the latest backup was written. In zip mode it checks the stored zip path;
    ''' otherwise Backup_DEVS.xml stands for the whole set of XML backup files, and if that file is
    ''' absent no backup is reported.
    ''' </summary>
    Private Sub ReadLatestBackup()

        If chkBackupZIP.Checked = True Then
            If File.Exists(strZipFilePath) = True Then
                lblLatestBackup.Text = "Latest backup: " & File.GetLastWriteTime(strZipFilePath)
            Else
                lblLatestBackup.Text = "Latest backup: Never done!"
            End If
            ' Exiting here keeps the XML check below from overwriting the zip result.
            Exit Sub
        End If

        If File.Exists((strAppDataDir) & "\Backup\Backup_DEVS.xml") = True Then
            lblLatestBackup.Text = "Latest backup: " & File.GetLastWriteTime((strAppDataDir) & "\Backup\Backup_DEVS.xml")
        Else
            lblLatestBackup.Text = "Latest backup: Never done!"
        End If

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ImportData()
    End Sub

    ''' <summary>
    ''' Imports each selected file, choosing ImportText, ImportXml or ImportSettings from the
    ''' extension found in its name. The loop count is taken once, and every pass works on
    ''' SelectedItems(0) and then deselects it, so the next selected file moves to index 0. With
    ''' three files selected, pass one handles the first file and deselects it, and passes two and
    ''' three take the others in order. A name containing two of the extensions runs both importers.
    ''' </summary>
    Private Sub ImportData()
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor

        ' With nothing selected it warns the user and stops before any import.
        If ListBoxImport.SelectedItems.Count = 0 Then
            MsgBox("Select file to Import!", MsgBoxStyle.Information)
            Exit Sub
        End If

        For i = 0 To (ListBoxImport.SelectedItems.Count - 1)
            If InStr(ListBoxImport.SelectedItems(0), ".txt", CompareMethod.Text) > 0 Then
                ImportText((strAppDataDir) & "\" & ListBoxImport.SelectedItems(0))
            End If
            If InStr(ListBoxImport.SelectedItems(0), ".xml", CompareMethod.Text) > 0 Then
                ImportXml((strAppDataDir) & "\" & ListBoxImport.SelectedItems(0))
            End If
            If InStr(ListBoxImport.SelectedItems(0), ".reg", CompareMethod.Text) > 0 Then
                ImportSettings((strAppDataDir) & "\" & ListBoxImport.SelectedItems(0), True)
            End If
            ' Deselecting is what moves the loop on; without it the same file would be imported on
            ' every pass.
            ListBoxImport.SetSelected(ListBoxImport.SelectedIndices(0), False)
            ' Refresh redraws the list between imports so the user sees the selection shrink.
            ListBoxImport.Refresh()
        Next i
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteImportData()
    End Sub

    ''' <summary>
    ''' Deletes every selected file from the data folder after one confirmation, then relists the
    ''' folder. The prompt names only SelectedItem, the first selected file, even when several are
    ''' selected. Choosing No returns without changes.
    ''' </summary>
    Private Sub DeleteImportData()
        If ListBoxImport.SelectedItems.Count = 0 Then
            MsgBox("Select file to delete!", MsgBoxStyle.Information)
            Exit Sub
        End If
        Select Case MsgBox("Are You sure You want to Delete file:" & vbCrLf & vbCrLf & ListBoxImport.SelectedItem.ToString & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            Case MsgBoxResult.Yes
                Dim i As Integer
                With ProgressBar1
                    .Value = 0
                    ' The bar's range is set to the number of selected files.
                    .Maximum = ListBoxImport.SelectedItems.Count
                    .Visible = True
                End With

                Try
                    ' A failing delete is logged and ends the loop, leaving later files in place;
                    ' ReadFiles then shows what remains.
                    For i = 0 To (ListBoxImport.SelectedItems.Count - 1)
                        File.Delete((strAppDataDir) & "\" & ListBoxImport.SelectedItems(i))
                        ProgressBar1.PerformStep()
                    Next

                Catch
                    ErrorLogger("frmDataImportExport_DeleteImportData", Err)
                Finally
                    ProgressBar1.Visible = False
                End Try

                ReadFiles()

            Case MsgBoxResult.No
                Exit Sub
        End Select
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        BackupData()
    End Sub

    ''' <summary>
    ''' Writes a backup and then refreshes the latest-backup label so it shows the new timestamp.
    ''' </summary>
    Private Sub BackupData()
        Cursor.Current = Cursors.WaitCursor

        Backup()
        ReadLatestBackup()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        RestoreData()
    End Sub

    ''' <summary>
    ''' Replaces all data with a backup. In zip mode it extracts the stored zip into Data\Backup,
    ''' empties every table and both log files, runs Restore, and then deletes the extracted files
    ''' so only the zip is kept. Without zip mode, Backup_DEVS.xml must exist in the backup folder;
    ''' otherwise the user is told there are no backup files and nothing is emptied.
    ''' </summary>
    Private Sub RestoreData()
        Cursor.Current = Cursors.WaitCursor

        If chkBackupZIP.Checked = True Then
            Try
                Dim objZipFile As Utilities.Zip.ZipFile = Utilities.Zip.ZipFile.Read(strZipFilePath)
                objZipFile.ExtractAll(strAppPath & "\Data\Backup", True)
                objZipFile.Dispose()
                ' Every flag is True, so all tables and both log files are cleared before Restore
                ' runs.
                EmptyData(True, True, True, True, True, True, True, True, True)
                Restore()
                ' This is a separate Try, so a failure while removing the extracted files is
                ' logged without the restore error message. File.Delete does not raise an error
                ' for a missing file, so absent entries are passed over.
                Try
                    File.Delete(strAppPath & "\Data\Backup\Backup_CMP.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_COD.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_DEVS.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_DLOG.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_LOGO.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_RAD.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_RSLOG.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_RSSF.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_RSSM.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_TIME.xml")
                    File.Delete(strAppPath & "\Data\Backup\Backup_Settings.reg")
                    File.Delete(strAppPath & "\Data\Backup\ErrorLog.txt")
                    File.Delete(strAppPath & "\Data\Backup\ServerLog.txt")
                    File.Delete(strAppPath & "\Data\Backup\Database.mdb")
                    ' Logo files can have different extensions, so they are found by the
                    ' ReportsLogo name prefix.
                    For Each strLogo As String In Directory.GetFiles(strAppPath & "\Data\Backup", "ReportsLogo*") : File.Delete(strLogo) : Next
                Catch exep As Exception
                    ErrorLogger("frmDataImportExport_Backup2", Err)
                End Try
            Catch exep As Exception
                MsgBox("Restore error!", MsgBoxStyle.Critical)
                ErrorLogger("frmDataImportExport_RestoreData", Err)
            End Try
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Backup_DEVS.xml serves as the marker that an XML backup exists, matching the test in
        ' ReadLatestBackup.
        If File.Exists((strAppDataDir) & "\Backup\Backup_DEVS.xml") = True Then
            EmptyData(True, True, True, True, True, True, True, True, True)
            Restore()
        Else
            MsgBox("No backup files!", MsgBoxStyle.Critical)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDataImportExport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ExitCleanout()
    End Sub

    Private Sub btnDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteData.Click
        DeleteData()
    End Sub

    ''' <summary>
    ''' Empties the tables whose boxes are ticked after a confirmation, then unticks every box. The
    ''' guard tests only the eight table boxes, so ticking just the server and error log box still
    ''' gives "No data selected" and removes no log files. On Yes, the log box is passed as the last
    ''' flag.
    ''' </summary>
    Private Sub DeleteData()
        Cursor.Current = Cursors.WaitCursor
        If chkDDevices.Checked = False And _
        chkDDiscoverLog.Checked = False And _
        chkDRecSendLog.Checked = False And _
        chkDTimer.Checked = False And _
        chkDMisc.Checked = False And _
        chkDRSS.Checked = False And _
        chkDPersonalCodes.Checked = False And _
        chkDCampaigns.Checked = False Then
            MsgBox("No data selected!", MsgBoxStyle.Information, "Delete data")
            Exit Sub
        End If

        Select Case MsgBox("Are You sure that You want to Delete selected data?" & vbCrLf & "You should backup all data first!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete data")
            Case MsgBoxResult.Yes
                EmptyData(chkDDevices.Checked, chkDDiscoverLog.Checked, chkDRecSendLog.Checked, chkDTimer.Checked, chkDMisc.Checked, chkDRSS.Checked, chkDPersonalCodes.Checked, chkDCampaigns.Checked, chkDServerErrLog.Checked)
                ' All nine boxes, the log box included, are reset after the delete.
                chkDDevices.Checked = False
                chkDRecSendLog.Checked = False
                chkDDiscoverLog.Checked = False
                chkDTimer.Checked = False
                chkDRSS.Checked = False
                chkDMisc.Checked = False
                chkDPersonalCodes.Checked = False
                chkDCampaigns.Checked = False
                chkDServerErrLog.Checked = False
            Case MsgBoxResult.No
                Exit Sub
        End Select

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ticks every delete box, including the server and error log box.
    ''' </summary>
    Private Sub btnDSelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDSelAll.Click
        chkDDevices.Checked = True
        chkDRecSendLog.Checked = True
        chkDDiscoverLog.Checked = True
        chkDTimer.Checked = True
        chkDRSS.Checked = True
        chkDMisc.Checked = True
        chkDPersonalCodes.Checked = True
        chkDCampaigns.Checked = True
        chkDServerErrLog.Checked = True
    End Sub

    Private Sub btnDSelNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDSelNone.Click
        chkDDevices.Checked = False
        chkDRecSendLog.Checked = False
        chkDDiscoverLog.Checked = False
        chkDTimer.Checked = False
        chkDRSS.Checked = False
        chkDMisc.Checked = False
        chkDPersonalCodes.Checked = False
        chkDCampaigns.Checked = False
        chkDServerErrLog.Checked = False
    End Sub

    ''' <summary>
    ''' Ticks the eight data boxes and leaves the Settings box alone, since the export options
    ''' control it.
    ''' </summary>
    Private Sub btnISelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnISelAll.Click
        chkDevices.Checked = True
        chkRecSendLog.Checked = True
        chkDiscoverLog.Checked = True
        chkBtTimer.Checked = True
        chkRSS.Checked = True
        chkMisc.Checked = True
        chkPersonalCodes.Checked = True
        chkCampaigns.Checked = True
    End Sub

    Private Sub btnISelNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnISelNone.Click
        chkDevices.Checked = False
        chkRecSendLog.Checked = False
        chkDiscoverLog.Checked = False
        chkBtTimer.Checked = False
        chkRSS.Checked = False
        chkMisc.Checked = False
        chkPersonalCodes.Checked = False
        chkCampaigns.Checked = False
    End Sub

    ''' <summary>
    ''' Writes each picture stored in tblLogos to Backup\ReportsLogo, using the extension of the
    ''' path from the first row, because ExecuteScalar returns only the first column of the first
    ''' row. Every row targets that same file name. The reader uses SequentialAccess, so oPicture,
    ''' column 1, is streamed in 100-byte chunks with GetBytes instead of being loaded whole.
    ''' </summary>
    Private Sub ObtainPhoto()
        Dim cBuff As Integer = 100
        Dim oFS As FileStream
        Dim oBW As BinaryWriter
        Dim bLogs(cBuff - 1) As Byte
        Dim lLogSize As Long
        Dim lLogBufferOffset As Long = 0

        Try
            sqlConn.Open()

            Dim cmdOLE As OleDbCommand
            Dim cmdRead As OleDbCommand
            Dim rdrOLE As OleDbDataReader

            Dim strSQL As String = "SELECT sFilePath FROM tblLogos"
            cmdOLE = New OleDbCommand(strSQL, sqlConn)
            Dim strLogoPath As String = cmdOLE.ExecuteScalar
            strSQL = "SELECT Type,oPicture FROM tblLogos"
            cmdRead = New OleDbCommand(strSQL, sqlConn)
            rdrOLE = cmdRead.ExecuteReader(CommandBehavior.SequentialAccess)
            While rdrOLE.Read()
                oFS = New FileStream(strAppDataDir + "\Backup\ReportsLogo" + IO.Path.GetExtension(strLogoPath), _
                    FileMode.OpenOrCreate, FileAccess.Write)
                oBW = New BinaryWriter(oFS)
                ' The offset is reset for each row so every picture is read from its start.
                lLogBufferOffset = 0
                lLogSize = rdrOLE.GetBytes(1, lLogBufferOffset, bLogs, 0, cBuff)
                ' A full chunk means more bytes may follow, and a short chunk is the tail. For a
                ' 250-byte picture GetBytes returns 100, 100, then 50, so the loop writes two full
                ' buffers and the last 50 bytes are written after it.
                Do While lLogSize = cBuff
                    oBW.Write(bLogs)
                    oBW.Flush()
                    lLogBufferOffset = lLogBufferOffset + cBuff
                    lLogSize = rdrOLE.GetBytes(1, lLogBufferOffset, bLogs, 0, cBuff)
                Loop
                ' Only lLogSize bytes are written because the rest of the buffer still holds the
                ' previous chunk; for a 200-byte picture this final write is zero bytes.
                oBW.Write(bLogs, 0, lLogSize)
                oBW.Flush()
                oBW.Close()
                oFS.Close()
            End While
            rdrOLE.Close()
        Catch exep As Exception
            ExLogger("frmDataImportExport_ObtainPhoto", Err, exep)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Choosing XML export unticks Settings, since settings are exported only in the registry
    ''' format.
    ''' </summary>
    Private Sub rbExportXml_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExportXml.CheckedChanged
        chkSettings.Checked = False
    End Sub

    ''' <summary>
    ''' Choosing text export likewise unticks Settings.
    ''' </summary>
    Private Sub rbExportText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExportText.CheckedChanged
        chkSettings.Checked = False
    End Sub

    ''' <summary>
    ''' A registry export carries settings only, so Settings is ticked and every data box is
    ''' cleared.
    ''' </summary>
    Private Sub rbExportReg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExportReg.CheckedChanged
        chkSettings.Checked = True
        chkDevices.Checked = False
        chkRecSendLog.Checked = False
        chkDiscoverLog.Checked = False
        chkBtTimer.Checked = False
        chkRSS.Checked = False
        chkMisc.Checked = False
        chkPersonalCodes.Checked = False
        chkCampaigns.Checked = False
    End Sub

End Class
