Imports System.IO
Imports Bluetooth_server
Imports Xunit

''' <summary>
''' The Data Import/Export window as the main menu opens it, over a copy of the build's blank
''' database holding a row in every table. The window keeps its files beside the program; here it
''' is pointed at the test's own server folder, which holds the database the registry names.
''' </summary>
<Collection("Registry")>
Public Class DataImportExportTests
    ''' <summary>
    ''' Button texts waiting to answer message boxes. The polling timer in OpenWindow dequeues one
    ''' for each box it finds; once the queue is empty, a box gets its first button.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of String)
    ''' <summary>
    ''' The texts of the boxes that timer has answered, in order. AnswerMessageBoxes clears this
    ''' list and returns the same instance, so a caller's reference fills as the boxes appear.
    ''' </summary>
    Private ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' The order in which TableRows reads the tables, so two snapshots compare line by line.
    ''' NewFilledFolder gives each of these tables one row.
    ''' </summary>
    Private ReadOnly Tables() As String = {"tblBTDevices", "tblBTLogD", "tblBTLogRS", "tblBTTimer", "tblBTRadio", "tblLogos", "tblRSSmenu", "tblRSSfeeds", "tblPersonalCodes", "tblCampaigns"}

    <Fact>
    Public Sub ExportWritesEveryChosenGroupAsTextAndAsXmlIntoTheDataFolder()
        Dim folder As String = NewFilledFolder()
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            ' Ticks every export group. The Select None check at the end of this test relies on
            ' all eight boxes being ticked here.
            CallPrivate(f, "btnISelAll_Click", f, EventArgs.Empty)
            f.rbExportText.Checked = True
            f.txtExportFileName.Text = "event1"
            ' The text export writes one file per group, named by the export name, an underscore
            ' and the group's suffix.
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            f.rbExportXml.Checked = True
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)

            ' Nine groups come out both as text and as XML. The logo group comes only as XML
            ' (event1_LOGO.xml is read below), which gives the 9 + 9 + 1 = 19 files the import
            ' list must show.
            For Each suffix As String In {"DEVS", "DLOG", "RSLOG", "TIME", "RAD", "RSSM", "RSSF", "COD", "CMP"}
                Assert.True(File.Exists(DataFile(folder, "event1_" & suffix & ".txt")), suffix)
                Assert.True(File.Exists(DataFile(folder, "event1_" & suffix & ".xml")), suffix)
            Next
            ' A text record is its fields joined by '|' with one more '|' after the last field.
            Assert.StartsWith("001122AABBCC|Nokia 6300|5243404|", File.ReadAllText(DataFile(folder, "event1_DEVS.txt")))
            ' The whole code file is exactly one record with no line break after it. The tests
            ' below rely on that layout when they import it again.
            Assert.Equal("AB12CD34|gift.jpg|", File.ReadAllText(DataFile(folder, "event1_COD.txt")))
            Dim logos As New DataSet
            ' The XML export can be read back by DataSet.ReadXml; its first table's first row
            ' carries the logo row's Type column.
            logos.ReadXml(DataFile(folder, "event1_LOGO.xml"))
            Assert.Equal("ReportsLogo", logos.Tables(0).Rows(0)("Type"))
            ' The window lists what it wrote, ready for import.
            Assert.Equal(19, f.ListBoxImport.Items.Count)

            CallPrivate(f, "btnISelNone_Click", f, EventArgs.Empty)
            ' Or joins all eight checkboxes, so a single box left ticked fails the check.
            Assert.False(f.chkDevices.Checked Or f.chkDiscoverLog.Checked Or f.chkRecSendLog.Checked Or f.chkBtTimer.Checked Or _
                         f.chkRSS.Checked Or f.chkMisc.Checked Or f.chkPersonalCodes.Checked Or f.chkCampaigns.Checked)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TextAndXmlExportsImportedBackRestoreTheDeletedRows()
        Dim folder As String = NewFilledFolder()
        ' A snapshot taken before anything is exported or emptied; both imports below are measured
        ' against it.
        Dim rows As String = TableRows(folder)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            CallPrivate(f, "btnISelAll_Click", f, EventArgs.Empty)
            f.txtExportFileName.Text = "saved"
            f.rbExportText.Checked = True
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            f.rbExportXml.Checked = True
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)

            ' The text files hold every group but the logos.
            CallPrivate(f, "EmptyData", True, True, True, True, True, True, True, True, False)
            ' With these flags, none of the ten tables keeps a row, tblLogos included.
            Assert.Equal("", TableRows(folder))
            Import(f, ".txt")
            ' The text import brings back every row except the logo row. The expected text is the
            ' snapshot with that one line cut out.
            Assert.Equal(rows.Replace("tblLogos:ReportsLogo|C:\logo.png|89504E470D0A1A0A" & vbLf, ""), TableRows(folder))
            ' A line break after the last record, as an editor leaves it, ends the import there.
            File.AppendAllText(DataFile(folder, "saved_DLOG.txt"), vbCrLf)
            ' Only the second flag is set, which empties tblBTLogD alone, as the count below
            ' checks.
            CallPrivate(f, "EmptyData", False, True, False, False, False, False, False, False, False)
            ' ImportText runs on a worker task with a 30-second limit, so an import that never
            ' ends fails the test instead of hanging it.
            Dim importing As Task = Task.Run(Sub() CallPrivate(f, "ImportText", DataFile(folder, "saved_DLOG.txt")))
            Assert.True(importing.Wait(30000))
            ' The one record comes back, and the empty line after it adds no row.
            Assert.Equal(1L, CLng(QueryScalar(folder, "SELECT COUNT(*) FROM tblBTLogD")))

            CallPrivate(f, "EmptyData", True, True, True, True, True, True, True, True, False)
            ' Unlike the text files, the XML files include the logo, so after this import the full
            ' snapshot must match.
            Import(f, ".xml")
            Assert.Equal(rows, TableRows(folder))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsFilesAreHandedToRegeditWhoseFailureIsShownAndLogged()
        Dim folder As String = NewFilledFolder()
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            ' The error log is shared and keeps growing, so only the lines after this count are
            ' examined.
            Dim logged As Integer = ErrorLogLines().Count
            ' Settings go out through regedit, which cannot be found here. The log lines checked
            ' below record a FileNotFoundException for both directions.
            f.rbExportReg.Checked = True
            f.txtExportFileName.Text = "saved"
            ' One OK is queued for the single failure box the export shows.
            Dim shown As List(Of String) = AnswerMessageBoxes("OK")
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            Assert.Equal({"Settings export failure!"}, shown)

            ' A settings file holding only the header line is placed in the data folder, so
            ' ReadFiles can list it for import.
            File.WriteAllText(DataFile(folder, "saved.reg"), "Windows Registry Editor Version 5.00" & vbCrLf)
            ' Refills ListBoxImport from the data folder, so the new file becomes selectable.
            CallPrivate(f, "ReadFiles")
            ' IndexOf finds the entry by its exact file name, without the folder.
            f.ListBoxImport.SetSelected(f.ListBoxImport.Items.IndexOf("saved.reg"), True)
            shown = AnswerMessageBoxes("OK")
            CallPrivate(f, "btnImport_Click", f, EventArgs.Empty)
            Assert.Equal({"Settings import failure!"}, shown)

            ' Only this window's entries count. The export's line comes before the import's
            ' because the steps ran in that order.
            Dim lines As List(Of String) = ErrorLogLines().Skip(logged).Where(Function(l) l.Contains("frmDataImportExport_")).ToList
            Assert.Equal(2, lines.Count)
            Assert.Contains("frmDataImportExport_ExportSettings: 53 System.IO.FileNotFoundException", lines(0))
            Assert.Contains("frmDataImportExport_ImportSettings: 53 System.IO.FileNotFoundException", lines(1))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BackupCopiesTablesLogsLogoAndDatabaseToDataBackupAndRestoreBringsTheRowsBack()
        Dim folder As String = NewFilledFolder()
        Dim rows As String = TableRows(folder)
        ' A server log placed beside the database, so that backup and restore have one to carry.
        File.WriteAllText(Path.Combine(folder, "ServerLog.txt"), "Server started" & vbCrLf)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            CallPrivate(f, "btnBackup_Click", f, EventArgs.Empty)
            Dim backup As String = Path.Combine(folder, "Data", "Backup")
            ' Ten XML files, LOGO included; a backup covers one group more than the text export.
            For Each suffix As String In {"DEVS", "DLOG", "RSLOG", "RAD", "TIME", "LOGO", "RSSM", "RSSF", "COD", "CMP"}
                Assert.True(File.Exists(Path.Combine(backup, "Backup_" & suffix & ".xml")), suffix)
            Next
            ' The database file is copied byte for byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "Database.mdb")), File.ReadAllBytes(Path.Combine(backup, "Database.mdb")))
            ' The logo row's bytes are written out as ReportsLogo.png. They are compared as
            ' integers because the expected array literal is Integer, not Byte.
            Assert.Equal({&H89, &H50, &H4E, &H47, &HD, &HA, &H1A, &HA}, File.ReadAllBytes(Path.Combine(backup, "ReportsLogo.png")).Select(Function(b) CInt(b)))
            Assert.Equal("Server started" & vbCrLf, File.ReadAllText(Path.Combine(backup, "ServerLog.txt")))
            ' The label carries the write time of the backup's device file, in Date's default
            ' string form.
            Assert.Equal("Latest backup: " & File.GetLastWriteTime(Path.Combine(backup, "Backup_DEVS.xml")), f.lblLatestBackup.Text)

            ' After the backup, one table loses its row and another gains one; the restore must
            ' undo both.
            Exec(folder, "DELETE FROM tblBTDevices; INSERT INTO tblPersonalCodes VALUES ('ZZ','z.jpg')")
            ' The log is deleted so the restore has to bring it back from the backup.
            File.Delete(Path.Combine(folder, "ServerLog.txt"))
            CallPrivate(f, "btnRestore_Click", f, EventArgs.Empty)
            ' The rows equal the earlier snapshot, so the extra code row is gone as well.
            Assert.Equal(rows, TableRows(folder))
            Assert.Equal("Server started" & vbCrLf, File.ReadAllText(Path.Combine(folder, "ServerLog.txt")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ABackupOfANewDatabaseTakesItsEmptyLogoWithoutAnError()
        ' A folder without added rows, whose logo row has no picture (TableRows shows it as
        ' "tblLogos:ReportsLogo||").
        Dim folder As String = NewServerFolder()
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            Dim logged As Integer = ErrorLogLines().Count
            CallPrivate(f, "btnBackup_Click", f, EventArgs.Empty)
            ' Taking the empty logo must add no ObtainPhoto error to the log.
            Assert.DoesNotContain(ErrorLogLines().Skip(logged), Function(l) l.Contains("ObtainPhoto"))
            ' The empty logo is written as a zero-byte file named ReportsLogo, with no extension.
            Assert.Equal(0L, New FileInfo(Path.Combine(folder, "Data", "Backup", "ReportsLogo")).Length)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ABackupWithCompressionZipsTheNamedFilesWithTheLogoAsStoredAndRestoreTakesThatZip()
        Dim folder As String = NewFilledFolder()
        Dim rows As String = TableRows(folder)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            f.chkBackupZIP.Checked = True
            ' Setting Checked does not raise Click, so the handler is called directly to store the
            ' option. A fresh clsBT then reads it back as True.
            CallPrivate(f, "chkBackupZIP_Click", f.chkBackupZIP, EventArgs.Empty)
            Assert.True(New clsBT().ZipBackup)
            ' OpenWindow cleared the latest zip path, so before any zip backup the label reports
            ' none.
            Assert.Equal("Latest backup: Never done!", f.lblLatestBackup.Text)
            ' regedit can't be had here (see the README): one that writes the exported file's header.
            Dim backup As String = Path.Combine(folder, "Data", "Backup")
            ' A shell script named regedit. When its first argument is /E, it writes the registry
            ' header to the path given as its second argument, with backslashes turned into
            ' slashes.
            Dim regedit As String = Path.Combine(folder, "regedit")
            File.WriteAllText(regedit, "#!/bin/sh" & vbLf & "[ ""$1"" = /E ] && printf 'Windows Registry Editor Version 5.00\r\n' > ""$(printf %s ""$2"" | tr '\\' /)""" & vbLf)
            ' The script is made executable, and the test waits for that before the backup can run
            ' it.
            Diagnostics.Process.Start("chmod", "+x " & regedit).WaitForExit()
            Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
            ' The test folder is put first in PATH, using ':' as the separator, so the program's
            ' regedit call finds the script. PATH is restored right after the backup.
            Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
            CallPrivate(f, "btnBackup_Click", f, EventArgs.Empty)
            Environment.SetEnvironmentVariable("PATH", searchPath)

            ' The zip is the only file left in Data\Backup.
            Dim zip As String = New clsBT().ZipBackupLatest.Replace("\", "/")
            ' ZipBackupLatest holds the path with backslashes, so it is converted before the
            ' comparison. The loose backup files are gone once the zip is written.
            Assert.Equal({zip}, Directory.GetFiles(backup))
            ' Zip entry headers store file names uncompressed, so reading the archive as ASCII
            ' lets each name be found as plain text.
            Dim listed As String = Text.Encoding.ASCII.GetString(File.ReadAllBytes(zip))
            ' Backup_Settings.reg is present because the script wrote it during the backup.
            For Each name As String In {"Backup_DEVS.xml", "Backup_LOGO.xml", "Backup_CMP.xml", "Backup_Settings.reg", "Database.mdb", "ReportsLogo.png"}
                Assert.Contains(name, listed)
            Next
            Assert.Equal("Latest backup: " & File.GetLastWriteTime(zip), f.lblLatestBackup.Text)

            Exec(folder, "DELETE FROM tblBTDevices; INSERT INTO tblPersonalCodes VALUES ('ZZ','z.jpg')")
            ' The restore reads from the zip and leaves that zip as the only file in Data\Backup.
            CallPrivate(f, "btnRestore_Click", f, EventArgs.Empty)
            Assert.Equal(rows, TableRows(folder))
            Assert.Equal({zip}, Directory.GetFiles(backup))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteDataWithEverythingTickedEmptiesEveryTableMiscIncludedAndTheServerAndErrorLogs()
        Dim folder As String = NewFilledFolder()
        File.WriteAllText(Path.Combine(folder, "ServerLog.txt"), "Server started" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "ErrorLog.txt"), "An error" & vbCrLf)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            ' Ticks every delete group, the Misc, device and server/error log boxes included.
            CallPrivate(f, "btnDSelAll_Click", f, EventArgs.Empty)
            Dim shown As List(Of String) = AnswerMessageBoxes("Yes")
            CallPrivate(f, "btnDeleteData_Click", f, EventArgs.Empty)
            ' Exactly one box, the confirmation, is shown; answering Yes lets the deletion run.
            Assert.Equal({"Are You sure that You want to Delete selected data?" & vbCrLf & "You should backup all data first!"}, shown)
            Assert.Equal("", TableRows(folder))
            Assert.False(File.Exists(Path.Combine(folder, "ServerLog.txt")))
            Assert.False(File.Exists(Path.Combine(folder, "ErrorLog.txt")))
            ' After the deletion, the ticked boxes are cleared again.
            Assert.False(f.chkDMisc.Checked Or f.chkDDevices.Checked Or f.chkDServerErrLog.Checked)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteDataTakesOnlyTheTickedGroupAndNothingWhenTheQuestionIsAnsweredNo()
        Dim folder As String = NewFilledFolder()
        Dim rows As String = TableRows(folder)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            f.chkDMisc.Checked = True
            ' A No answer leaves the rows exactly as they were.
            AnswerMessageBoxes("No")
            CallPrivate(f, "btnDeleteData_Click", f, EventArgs.Empty)
            Assert.Equal(rows, TableRows(folder))

            f.chkDMisc.Checked = True
            AnswerMessageBoxes("Yes")
            CallPrivate(f, "btnDeleteData_Click", f, EventArgs.Empty)
            ' Misc covers tblBTRadio and tblLogos. With Multiline, the regex strips those two
            ' lines from the snapshot, and the rest of the rows must remain.
            Assert.Equal(Text.RegularExpressions.Regex.Replace(rows, "^(tblBTRadio|tblLogos):.*\n", "", Text.RegularExpressions.RegexOptions.Multiline), TableRows(folder))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ANewEventPutsTheBlankDatabaseInPlaceDeletesTheLogsAndHandsEventKeyToRegedit()
        Dim folder As String = NewFilledFolder()
        File.WriteAllText(Path.Combine(folder, "ServerLog.txt"), "Server started" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "ErrorLog.txt"), "An error" & vbCrLf)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            ' The blank database is taken from the program's Data folder into the test's data
            ' folder, from which the window puts it in place.
            File.Copy(Path.Combine(ProgramsFolder, "Data", "blank_Database.mdb"), DataFile(folder, "blank_Database.mdb"))
            ' An Event.key holding only the header line, for the window to hand to regedit.
            File.WriteAllText(DataFile(folder, "Event.key"), "Windows Registry Editor Version 5.00" & vbCrLf)
            Dim logged As Integer = ErrorLogLines().Count
            ' Yes answers the warning and OK answers the closing notice; exactly two boxes are
            ' expected.
            Dim shown As List(Of String) = AnswerMessageBoxes("Yes", "OK")
            ' The handler needs LinkLabelLinkClickedEventArgs, built here from the label's first
            ' link.
            CallPrivate(f, "LinkLblNextEvent_LinkClicked", f.LinkLblNextEvent, New LinkLabelLinkClickedEventArgs(f.LinkLblNextEvent.Links(0)))
            Assert.Equal(2, shown.Count)
            Assert.StartsWith("This will erase all your data enteries:", shown(0))
            Assert.Equal("All files & settings prepared for your next event!", shown(1))

            ' Database.mdb is replaced by the blank copy byte for byte.
            Assert.Equal(File.ReadAllBytes(DataFile(folder, "blank_Database.mdb")), File.ReadAllBytes(Path.Combine(folder, "Database.mdb")))
            ' The blank database holds only the logo row, with no path and no picture.
            Assert.Equal("tblLogos:ReportsLogo||" & vbLf, TableRows(folder))
            Assert.False(File.Exists(Path.Combine(folder, "ServerLog.txt")))
            Assert.False(File.Exists(Path.Combine(folder, "ErrorLog.txt")))
            ' Event.key goes through the same settings import, so regedit's absence is logged, yet
            ' no failure box appears among the two shown.
            Assert.Contains(ErrorLogLines().Skip(logged), Function(l) l.Contains("frmDataImportExport_ImportSettings: 53 System.IO.FileNotFoundException"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RequestsTheWindowRefusesAreAnsweredAsItSaysAndLeaveFilesAndRowsAlone()
        Dim folder As String = NewFilledFolder()
        Dim rows As String = TableRows(folder)
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            ' Six OK answers are queued, one for each refusal below, taken in order.
            Dim shown As List(Of String) = AnswerMessageBoxes("OK", "OK", "OK", "OK", "OK", "OK")
            f.rbExportText.Checked = True
            ' The first press has no export name; the second has a name but no ticked group.
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            f.txtExportFileName.Text = "saved"
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            f.chkDevices.Checked = True
            ' The name clash is caught even though the ticked group is devices and the existing
            ' file belongs to campaigns.
            File.WriteAllText(DataFile(folder, "saved_CMP.txt"), "")
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            ' Import with nothing selected, Restore with no backup present, and Delete with no
            ' delete group ticked.
            CallPrivate(f, "btnImport_Click", f, EventArgs.Empty)
            CallPrivate(f, "btnRestore_Click", f, EventArgs.Empty)
            CallPrivate(f, "btnDeleteData_Click", f, EventArgs.Empty)
            Assert.Equal({"Type file name!", "Choose at least one data!", "File with this name already exists! Choose another name.",
                          "Select file to Import!", "No backup files!", "No data selected!"}, shown)
            ' The only file in Data is the one made above, so no refused step wrote anything.
            Assert.Equal({"saved_CMP.txt"}, Directory.GetFiles(Path.Combine(folder, "Data")).Select(Function(x) Path.GetFileName(x)))
            Assert.Equal(rows, TableRows(folder))
        Finally
            f.Close()
        End Try
    End Sub

    ' A server folder as NewServerFolder makes it, with one row in every table the window handles.
    Private Function NewFilledFolder() As String
        Dim folder As String = NewServerFolder()
        ' tblLogos gets an UPDATE because the blank database already holds the ReportsLogo row.
        ' Statements are separated by ';' and sent in one call.
        Exec(folder,
                "INSERT INTO tblBTDevices VALUES ('001122AABBCC','Nokia 6300',5243404,'2024-03-05 10:11:12','2024-03-06 11:12:13',1,0,1,0);" &
                "INSERT INTO tblBTLogD VALUES ('2024-03-05 10:00:00',1,3,2,1,'Discovery done',1,'BlueMarket Radio');" &
                "INSERT INTO tblBTLogRS VALUES ('2024-03-05 10:05:00',4,'001122AABBCC','promo.jpg',12345,'Sent',160,'BlueMarket Radio');" &
                "INSERT INTO tblBTTimer (SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (1,'2024-04-01 12:00:00',0,'001122AABBCC',0,'promo.jpg');" &
                "INSERT INTO tblBTRadio VALUES ('0010DC112233','BlueMarket Radio',260,65535,1,65535,2,0,1);" &
                "UPDATE tblLogos SET sFilePath = 'C:\logo.png', oPicture = X'89504E470D0A1A0A' WHERE Type = 'ReportsLogo';" &
                "INSERT INTO tblRSSmenu VALUES ('news','News',1);" &
                "INSERT INTO tblRSSfeeds VALUES ('Local news','http://127.0.0.1:2580/rss.xml','news',1);" &
                "INSERT INTO tblPersonalCodes VALUES ('AB12CD34','gift.jpg');" &
                "INSERT INTO tblCampaigns (SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) VALUES (0,'2024-04-01 09:00:00','2024-04-02 18:00:00',2,'camp.jpg',1);")
        Return folder
    End Function

    Private Sub Exec(ByVal folder As String, ByVal sql As String)
        ' The query's result is discarded; only the side effect on the test's database matters.
        QueryScalar(folder, sql)
    End Sub

    ' The window as mnuIO_Click makes it, told that the program's folder is the test's server folder
    ' (its own field initialisers would take the test host's folder); Show runs its Load.
    Private Function OpenWindow(ByVal folder As String) As frmDataImportExport
        ' Clears the stored zip option and latest zip path through clsBT before the window's Load
        ' reads them.
        Dim settings As New clsBT
        settings.ZipBackup = False
        settings.ZipBackupLatest = ""
        Dim f As New frmDataImportExport
        ' These fields are set before Show, so Load and every later path use the test folder.
        SetPrivate(f, "strAppPath", folder)
        SetPrivate(f, "strAppDataDir", folder & "\Data")
        ' A message box nobody expects gets its first button, so that no test waits on it.
        Dim timer As New Timer With {.Interval = 20}
        ' A forms timer ticks on the UI thread, even while a message box's modal loop is running,
        ' so it can find and answer that box.
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "MessageBoxForm")
                                   If box Is Nothing Then Exit Sub
                                   ' The box's text is read from its private msgbox_text field by
                                   ' reflection.
                                   Shown.Add(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)))
                                   Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                                   ' With no queued answer, the condition holds for every button,
                                   ' so First takes the first one.
                                   box.Controls.OfType(Of Button).First(Function(b) answer Is Nothing Or b.Text = answer).PerformClick()
                               End Sub
        ' Disposing the timer when the window closes stops it from answering boxes in the next
        ' test.
        AddHandler f.FormClosed, Sub() timer.Dispose()
        timer.Start()
        f.Show()
        Return f
    End Function

    ' Selects every listed file of that kind and presses Import.
    Private Sub Import(ByVal f As frmDataImportExport, ByVal extension As String)
        ' Earlier selections are cleared, so only files with this extension are imported.
        f.ListBoxImport.ClearSelected()
        For i As Integer = 0 To f.ListBoxImport.Items.Count - 1
            If f.ListBoxImport.Items(i).ToString.EndsWith(extension) Then f.ListBoxImport.SetSelected(i, True)
        Next
        CallPrivate(f, "btnImport_Click", f, EventArgs.Empty)
    End Sub

    ' Every row of the window's tables, one a line, without the numbers the database gives new rows.
    Private Function TableRows(ByVal folder As String) As String
        Dim text As New Text.StringBuilder
        ' Database.mdb is opened as an SQLite file through Mono.Data.Sqlite.
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(folder, "Database.mdb"))
            conn.Open()
            For Each table As String In Tables
                Using reader As Mono.Data.Sqlite.SqliteDataReader = New Mono.Data.Sqlite.SqliteCommand("SELECT * FROM " & table, conn).ExecuteReader()
                    While reader.Read()
                        Dim fields As New List(Of String)
                        For i As Integer = 0 To reader.FieldCount - 1
                            ' ID is dropped except in these three tables. Imported rows elsewhere
                            ' get new IDs, which would otherwise make a restored table differ from
                            ' its snapshot.
                            If reader.GetName(i) = "ID" And table <> "tblBTDevices" And table <> "tblBTRadio" And table <> "tblRSSmenu" Then Continue For
                            ' Blobs appear as hex without dashes, and DBNull appears as an empty
                            ' string. An empty logo row therefore reads "tblLogos:ReportsLogo||".
                            fields.Add(If(TypeOf reader(i) Is Byte(), BitConverter.ToString(CType(reader(i), Byte())).Replace("-", ""), reader(i).ToString))
                        Next
                        text.Append(table & ":" & String.Join("|", fields) & vbLf)
                    End While
                End Using
            Next
        End Using
        Return text.ToString
    End Function

    ' Has the message boxes of the next steps answered with the named buttons, one after the other,
    ' as a user would; the list returned fills with the boxes' texts.
    Private Function AnswerMessageBoxes(ByVal ParamArray buttons() As String) As List(Of String)
        ' Answers are appended, not replaced. Shown is cleared and returned as the same list, so
        ' lists from earlier calls refill as well.
        Shown.Clear()
        For Each b As String In buttons : Answers.Enqueue(b) : Next
        Return Shown
    End Function

    ' The lines the program's error logger has written so far.
    Private Function ErrorLogLines() As List(Of String)
        ' The error log lives in the program's startup folder, not the test folder, so it gathers
        ' lines from every test.
        Dim log As String = Path.Combine(Application.StartupPath, "ErrorLog.txt")
        Return If(File.Exists(log), File.ReadAllLines(log).ToList, New List(Of String))
    End Function

    Private Function DataFile(ByVal folder As String, ByVal name As String) As String
        ' Export, import and settings files live in the Data subfolder of the test's server
        ' folder.
        Return Path.Combine(folder, "Data", name)
    End Function

End Class
