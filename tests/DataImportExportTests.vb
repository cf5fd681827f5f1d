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
    Private ReadOnly Tables() As String = {"tblBTDevices", "tblBTLogD", "tblBTLogRS", "tblBTTimer", "tblBTRadio", "tblLogos", "tblRSSmenu", "tblRSSfeeds", "tblPersonalCodes", "tblCampaigns"}

    <Fact>
    Public Sub ExportWritesEveryChosenGroupAsTextAndAsXmlIntoTheDataFolder()
        Dim folder As String = NewFilledFolder()
        Dim f As frmDataImportExport = OpenWindow(folder)
        Try
            CallPrivate(f, "btnISelAll_Click", f, EventArgs.Empty)
            f.rbExportText.Checked = True
            f.txtExportFileName.Text = "event1"
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)
            f.rbExportXml.Checked = True
            CallPrivate(f, "btnExport_Click", f, EventArgs.Empty)

            For Each suffix As String In {"DEVS", "DLOG", "RSLOG", "TIME", "RAD", "RSSM", "RSSF", "COD", "CMP"}
                Assert.True(File.Exists(DataFile(folder, "event1_" & suffix & ".txt")), suffix)
                Assert.True(File.Exists(DataFile(folder, "event1_" & suffix & ".xml")), suffix)
            Next
            Assert.StartsWith("001122AABBCC|Nokia 6300|5243404|", File.ReadAllText(DataFile(folder, "event1_DEVS.txt")))
            Assert.Equal("AB12CD34|gift.jpg|", File.ReadAllText(DataFile(folder, "event1_COD.txt")))
            Dim logos As New DataSet
            logos.ReadXml(DataFile(folder, "event1_LOGO.xml"))
            Assert.Equal("ReportsLogo", logos.Tables(0).Rows(0)("Type"))
            ' The window lists what it wrote, ready for import.
            Assert.Equal(19, f.ListBoxImport.Items.Count)

            CallPrivate(f, "btnISelNone_Click", f, EventArgs.Empty)
            Assert.False(f.chkDevices.Checked Or f.chkDiscoverLog.Checked Or f.chkRecSendLog.Checked Or f.chkBtTimer.Checked Or _
                         f.chkRSS.Checked Or f.chkMisc.Checked Or f.chkPersonalCodes.Checked Or f.chkCampaigns.Checked)
        Finally
            f.Close()
        End Try
    End Sub

    ' A server folder as NewServerFolder makes it, with one row in every table the window handles.
    Private Function NewFilledFolder() As String
        Dim folder As String = NewServerFolder()
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(folder, "Database.mdb"))
            conn.Open()
            Dim cmd As New Mono.Data.Sqlite.SqliteCommand(
                "INSERT INTO tblBTDevices VALUES ('001122AABBCC','Nokia 6300',5243404,'2024-03-05 10:11:12','2024-03-06 11:12:13',1,0,1,0);" &
                "INSERT INTO tblBTLogD VALUES ('2024-03-05 10:00:00',1,3,2,1,'Discovery done',1,'BlueMarket Radio');" &
                "INSERT INTO tblBTLogRS VALUES ('2024-03-05 10:05:00',4,'001122AABBCC','promo.jpg',12345,'Sent',160,'BlueMarket Radio');" &
                "INSERT INTO tblBTTimer (SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (1,'2024-04-01 12:00:00',0,'001122AABBCC',0,'promo.jpg');" &
                "INSERT INTO tblBTRadio VALUES ('0010DC112233','BlueMarket Radio',260,65535,1,65535,2,0,1);" &
                "INSERT INTO tblLogos (Type,sFilePath,oPicture) VALUES ('ReportsLogo','C:\logo.png',X'89504E470D0A1A0A');" &
                "INSERT INTO tblRSSmenu VALUES ('news','News',1);" &
                "INSERT INTO tblRSSfeeds VALUES ('Local news','http://127.0.0.1:2580/rss.xml','news',1);" &
                "INSERT INTO tblPersonalCodes VALUES ('AB12CD34','gift.jpg');" &
                "INSERT INTO tblCampaigns (SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) VALUES (0,'2024-04-01 09:00:00','2024-04-02 18:00:00',2,'camp.jpg',1);", conn)
            cmd.ExecuteNonQuery()
        End Using
        Return folder
    End Function

    ' The window as mnuIO_Click makes it, told that the program's folder is the test's server folder
    ' (its own field initialisers would take the test host's folder); Show runs its Load.
    Private Function OpenWindow(ByVal folder As String) As frmDataImportExport
        Dim f As New frmDataImportExport
        SetPrivate(f, "strAppPath", folder)
        SetPrivate(f, "strAppDataDir", folder & "\Data")
        f.Show()
        Return f
    End Function

    Private Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Private Function DataFile(ByVal folder As String, ByVal name As String) As String
        Return Path.Combine(folder, "Data", name)
    End Function

End Class
