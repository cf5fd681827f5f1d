Imports System.IO
Imports Bluetooth_server
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The server's data windows (devices list and type, Inbox/Outbox Explorer, personal codes, RSS
''' Explorer, both log viewers and their reports) as the program opens them, each over the database
''' that the settings name (NewServerFolder's copy of the build's blank database). Message boxes,
''' file dialogs and modal windows are answered from timers, as a user would click them.
''' </summary>
<Collection("Registry")>
Public Class DataWindowsTests
    Implements IDisposable

    ''' <summary>
    ''' Registry path, under LocalMachine, holding the report titles; only the report test writes
    ''' here, and it removes the key in its Finally so that later report tests see the default
    ''' titles.
    ''' </summary>
    Private Const ReportsKey As String = "Software\LansaVik Co\BlueMarket pro\Reports"
    ''' <summary>
    ''' Registry path of the program's settings; NewInOutbox writes its two folder values here, and
    ''' Dispose deletes them again so that no test inherits another's Inbox or Outbox.
    ''' </summary>
    Private Const SettingsKey As String = "Software\DORLALIA Software Co\BlueMarket pro\Settings"
    ''' <summary>
    ''' Every timer that Run creates, kept so Dispose can stop any that never found its window, such
    ''' as an Answer queued for a message box that never appeared.
    ''' </summary>
    Private ReadOnly m_Timers As New List(Of Timer)
    ' Beside the program, where the server writes it (here the test host's folder).
    Private ReadOnly ServerLog As String = Path.Combine(Application.StartupPath, "ServerLog.txt")

    ''' <summary>
    ''' Class 516 is shown as "CellPhone" and class 524 as "SmartPhone", and the list refreshes from
    ''' the database on demand.
    ''' </summary>
    <Fact>
    Public Sub DevicesListShowsTheDevicesOfTheDatabaseTheSettingsNameWithTheirClassByName()
        Dim folder As String = NewServerFolder()
        ' The row columns read: blank, running number "1", address, name, class by name, and the
        ' ignore flag as "True" because the stored value is 1.
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES ('" & Phones(0) & "','Nokia 6300',516,1)")
        Dim f As New frmDevicesList
        f.Show()
        ' The form is shown modelessly, so each assertion can read its controls directly; Finally
        ' closes it even when an assertion fails.
        Try
            Assert.Equal("1", f.lblListCount.Text)
            Dim row As ListViewItem = f.lvwLogDevs.Items(0)
            Assert.Equal({"", "1", Phones(0), "Nokia 6300", "CellPhone", "True"}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            ' Inserted behind the open window's back, so the count changes only if Refresh rereads
            ' the table.
            Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class) VALUES ('" & Phones(2) & "','SE K800i',524)")
            f.btnRefresh.PerformClick()
            Assert.Equal("2", f.lblListCount.Text)
            Assert.Equal("SmartPhone", f.lvwLogDevs.Items(1).SubItems(4).Text)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Through the main window's menu, the devices list opens as a blocking window, so the whole
    ''' dialog is driven by timer steps queued beforehand.
    ''' </summary>
    <Fact>
    Public Sub DevicesListFromTheMenuAddsAnIgnoredDeviceThatTheServerThenIgnores()
        Dim folder As String = NewServerFolder()
        ' The main window is opened here because its ignore list is checked after the devices list
        ' closes.
        Dim main As frmBluetoothServer = OpenServer()
        Try
            ' Run must be set up before the menu click: the click does not return until the
            ' devices list is closed. The first step fills and adds; Add's question is answered by
            ' the second step, whose timer is already running; then Close ends the blocking call.
            Run(Inside(Of frmDevicesList)(Sub(f)
                                              f.txtBTAddress.Text = Phones(1)
                                              f.txtBTName.Text = "Samsung D900"
                                              f.chkBTIgnore.Checked = True
                                              f.btnAdd.PerformClick()
                                              f.btnClose.PerformClick()
                                          End Sub), Answer("Yes"))
            main.mnuBtDevicesList.PerformClick()
            ' The || concatenation returns one text for the whole row: name, the class stored for
            ' a device added by hand, and the ignore flag 1.
            Assert.Equal("Samsung D900|5243404|1", QueryScalar(folder, "SELECT Name || '|' || Class || '|' || [Ignore] FROM tblBTDevices WHERE ID = '" & Phones(1) & "'"))
            ' Once the list has closed, the server's ignore list holds exactly the address just
            ' added.
            Assert.Equal({Phones(1)}, main.lstIgnoreDevices.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Finally
            CloseServer(main)
        End Try
    End Sub

    ''' <summary>
    ''' One device is changed and another deleted in the same open window, so the list must stay in
    ''' step with the table after each action.
    ''' </summary>
    <Fact>
    Public Sub DevicesListChangesTheNameAndIgnoreFlagOfTheChosenDeviceAndDeletesAnother()
        Dim folder As String = NewServerFolder()
        ' The first device starts ignored (1), the second not (0).
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES ('" & Phones(0) & "','Nokia',516,1), ('" & Phones(1) & "','Samsung',516,0)")
        Dim f As New frmDevicesList
        f.Show()
        Try
            ' Selecting a row loads its address and ignore flag into the edit fields, which Change
            ' then writes back by that address.
            f.lvwLogDevs.Items(0).Selected = True
            Assert.Equal(Phones(0), f.txtBTAddress.Text)
            Assert.True(f.chkBTIgnore.Checked)
            f.txtBTName.Text = "Nokia 6300"
            f.chkBTIgnore.Checked = False
            ' The confirmation timer is started before the click, because the click blocks on the
            ' message box until it is answered.
            Run(Answer("Yes"))
            f.btnChange.PerformClick()
            Assert.Equal("Nokia 6300|516|0", QueryScalar(folder, "SELECT Name || '|' || Class || '|' || [Ignore] FROM tblBTDevices WHERE ID = '" & Phones(0) & "'"))

            f.lvwLogDevs.Items(1).Selected = True
            Run(Answer("Yes"))
            f.btnDelete.PerformClick()
            ' COUNT(*) comes back as a Long, hence 0L; comparing with a plain 0 would fail on
            ' type.
            Assert.Equal(0L, QueryScalar(folder, "SELECT COUNT(*) FROM tblBTDevices WHERE ID = '" & Phones(1) & "'"))
            ' After the delete, the view keeps only the changed device.
            Assert.Equal(1, f.lvwLogDevs.Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each entry pairs a device type with an address prefix.
    ''' </summary>
    <Fact>
    Public Sub DevicesTypeAddsRefreshesAndDeletesADevicePrefixToPhoneTypeEntry()
        Dim folder As String = NewServerFolder()
        Dim f As New frmDevicesType
        f.Show()
        Try
            f.txtDeviceType.Text = "Samsung"
            f.txtDeviceID.Text = "002233"
            Run(Answer("Yes"))
            f.btnAdd.PerformClick()
            ' Add stores the typed type under the typed prefix after the Yes answer.
            Assert.Equal("Samsung", QueryScalar(folder, "SELECT DeviceType FROM tblBluePrints WHERE DeviceID = '002233'"))
            Exec(folder, "INSERT INTO tblBluePrints (DeviceType,DeviceID) VALUES ('Nokia','001122')")
            f.btnRefresh.PerformClick()
            ' The third column holds the type name; after Refresh, the entry inserted directly
            ' appears before the one added through the form.
            Assert.Equal({"Nokia", "Samsung"}, f.lvwDevsType.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))

            ' Selecting the first entry loads its prefix, and Delete removes rows by that type,
            ' leaving one entry in the count.
            f.lvwDevsType.Items(0).Selected = True
            Assert.Equal("001122", f.txtDeviceID.Text)
            Run(Answer("Yes"))
            f.btnDelete.PerformClick()
            Assert.Equal(0L, QueryScalar(folder, "SELECT COUNT(*) FROM tblBluePrints WHERE DeviceType = 'Nokia'"))
            Assert.Equal("1", f.lblListCount.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adding a phone in the IO Explorer opens the device-type window, and the chosen type becomes
    ''' a subfolder of the Outbox.
    ''' </summary>
    <Fact>
    Public Sub IOExplorerAddsThePhoneFolderChosenInDevicesTypeAndRemovesIt()
        Dim folder As String = NewServerFolder()
        Exec(folder, "INSERT INTO tblBluePrints (DeviceType,DeviceID) VALUES ('Samsung','002233')")
        ' NewInOutbox returns {inbox, outbox}; index 1 is the Outbox path.
        Dim outbox As String = NewInOutbox(folder)(1)
        Dim f As New frmIOExplorer
        f.Show()
        Try
            ' The device-type window blocks Add Phone, so the step choosing the row and pressing
            ' OK is queued before the click.
            Run(Inside(Of frmDevicesType)(Sub(t)
                                              t.lvwDevsType.Items(0).Selected = True
                                              t.btnOK.PerformClick()
                                          End Sub))
            f.btnAddPhone.PerformClick()
            Assert.True(Directory.Exists(Path.Combine(outbox, "Samsung")))
            ' The new folder's name becomes the current phone entry.
            Assert.Equal("Samsung", f.cboPhonesList.Text)

            Run(Answer("Yes"))
            f.btnRemovePhone.PerformClick()
            Assert.False(Directory.Exists(Path.Combine(outbox, "Samsung")))
            ' After removal, the selection falls back to the first entry, and only one entry is
            ' left.
            Assert.Equal(0, f.cboPhonesList.SelectedIndex)
            Assert.Equal(1, f.cboPhonesList.Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The Inbox list shows bare file names, and adding copies the chosen file into the Inbox
    ''' folder.
    ''' </summary>
    <Fact>
    Public Sub IOExplorerListsAddsAndRemovesInboxFiles()
        Dim folder As String = NewServerFolder()
        Dim inbox As String = NewInOutbox(folder)(0)
        File.WriteAllText(Path.Combine(inbox, "card.vcf"), "BEGIN:VCARD")
        ' The picture lies outside the Inbox, so finding it there proves a copy was made.
        Dim picture As String = Path.Combine(folder, "photo.jpg")
        File.WriteAllText(picture, "jpg")
        Dim f As New frmIOExplorer
        f.Show()
        Try
            Assert.Equal({"card.vcf"}, f.lstInbox.Items.Cast(Of String))
            ' The program's file dialog blocks the Add click, so its answer is queued first.
            Run(ChooseFile(picture))
            f.btnIAdd.PerformClick()
            Assert.Equal("jpg", File.ReadAllText(Path.Combine(inbox, "photo.jpg")))
            Assert.Contains("photo.jpg", f.lstInbox.Items.Cast(Of String))

            ' Remove acts on the selected name and asks first; only the other file must remain.
            f.lstInbox.SelectedItem = "card.vcf"
            Run(Answer("Yes"))
            f.btnIRemove.PerformClick()
            Assert.False(File.Exists(Path.Combine(inbox, "card.vcf")))
            Assert.Equal({"photo.jpg"}, f.lstInbox.Items.Cast(Of String))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The Outbox list shows either the root files or the files of the phone folder chosen in the
    ''' combo box, and adds and removes go to that same folder.
    ''' </summary>
    <Fact>
    Public Sub IOExplorerAddsAndRemovesFilesInTheOutboxFolderOfAPhone()
        Dim folder As String = NewServerFolder()
        Dim outbox As String = NewInOutbox(folder)(1)
        File.WriteAllText(Path.Combine(outbox, "promo.jpg"), "all")
        Directory.CreateDirectory(Path.Combine(outbox, "Nokia"))
        File.WriteAllText(Path.Combine(outbox, "Nokia", "nokia.jpg"), "nokia")
        Dim picture As String = Path.Combine(folder, "new.jpg")
        File.WriteAllText(picture, "new")
        Dim f As New frmIOExplorer
        f.Show()
        Try
            ' With the first phone entry selected, only the root file is listed, not the one
            ' inside the phone folder.
            Assert.Equal({"promo.jpg"}, f.lstOutbox.Items.Cast(Of String))
            f.cboPhonesList.SelectedItem = "Nokia"
            Assert.Equal({"nokia.jpg"}, f.lstOutbox.Items.Cast(Of String))
            Run(ChooseFile(picture))
            f.btnOAdd.PerformClick()
            ' The new file lands in the phone's folder, because that folder is the one selected.
            Assert.Equal("new", File.ReadAllText(Path.Combine(outbox, "Nokia", "new.jpg")))

            f.lstOutbox.SelectedItem = "nokia.jpg"
            Run(Answer("Yes"))
            f.btnORemove.PerformClick()
            ' On disk, only the added file is left in the phone folder, while the root file stays.
            Assert.Equal({"new.jpg"}, Directory.GetFiles(Path.Combine(outbox, "Nokia")).Select(Function(p) Path.GetFileName(p)))
            Assert.Equal({"new.jpg"}, f.lstOutbox.Items.Cast(Of String))
            Assert.True(File.Exists(Path.Combine(outbox, "promo.jpg")))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A code is stored only when it has exactly eight characters; a shorter one is dropped before
    ''' any question is asked.
    ''' </summary>
    <Fact>
    Public Sub PersonalCodesAddsAnEightCharacterCodeForAnOutboxFileAndRefusesAShorterOne()
        Dim folder As String = NewServerFolder()
        File.WriteAllText(Path.Combine(NewInOutbox(folder)(1), "gift.jpg"), "gift")
        Dim f As New frmPersonalCodes
        f.Show()
        Try
            ' The file choices come from the Outbox folder named in the settings.
            Assert.Equal({"gift.jpg"}, f.cboFile.Items.Cast(Of String))
            f.txtCode.Text = "AB12CD34"
            f.cboFile.SelectedItem = "gift.jpg"
            Run(Answer("Yes"))
            f.btnAdd.PerformClick()
            Assert.Equal("gift.jpg", QueryScalar(folder, "SELECT FilePath FROM tblPersonalCodes WHERE CodeID = 'AB12CD34'"))
            ' The list shows the code in its third column.
            Assert.Equal("AB12CD34", f.lvwPersonalCodes.Items(0).SubItems(2).Text)

            ' Seven characters: nothing asked, nothing stored.
            f.txtCode.Text = "AB12CD3"
            ' A Yes answer is queued here too, but with no message box it keeps polling until
            ' Dispose stops it, and the row count stays at one.
            f.cboFile.SelectedItem = "gift.jpg"
            Run(Answer("Yes"))
            f.btnAdd.PerformClick()
            Assert.Equal(1L, QueryScalar(folder, "SELECT COUNT(*) FROM tblPersonalCodes"))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Five rows for the file are expected, each an eight-digit number.
    ''' </summary>
    <Fact>
    Public Sub PersonalCodesGeneratesTheAskedNumberOfRandomEightDigitCodesForTheFile()
        Dim folder As String = NewServerFolder()
        File.WriteAllText(Path.Combine(NewInOutbox(folder)(1), "gift.jpg"), "gift")
        Dim f As New frmPersonalCodes
        f.Show()
        Try
            f.nudGenerateNo.Value = 5
            f.cboFile.SelectedItem = "gift.jpg"
            f.btnGenerate.PerformClick()
            Assert.Equal("5", f.lblListCount.Text)
            ' The GLOB pattern matches exactly eight decimal digits, so a code of any other length
            ' or with a letter is not counted.
            Assert.Equal(5L, QueryScalar(folder, "SELECT COUNT(*) FROM tblPersonalCodes WHERE FilePath = 'gift.jpg' AND CodeID GLOB '[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]'"))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A multi-selection removes every selected row in one confirmation.
    ''' </summary>
    <Fact>
    Public Sub PersonalCodesDeletesTheSelectedCodes()
        Dim folder As String = NewServerFolder()
        ' The rows are listed in insertion order, so items 0 and 2 are the first and third codes.
        Exec(folder, "INSERT INTO tblPersonalCodes VALUES ('11111111','a.jpg'), ('22222222','a.jpg'), ('33333333','b.jpg')")
        Dim f As New frmPersonalCodes
        f.Show()
        Try
            f.lvwPersonalCodes.Items(0).Selected = True
            f.lvwPersonalCodes.Items(2).Selected = True
            Run(Answer("Yes"))
            f.btnDelete.PerformClick()
            ' group_concat over the one remaining row gives just that code.
            Assert.Equal("22222222", QueryScalar(folder, "SELECT group_concat(CodeID) FROM tblPersonalCodes"))
            Assert.Equal("1", f.lblListCount.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PersonalCodesDisplaysTheCodesOfTheChosenFileAndStaysOpenWhenOpenedFromServerOptions()
        Dim folder As String = NewServerFolder()
        Dim outbox As String = NewInOutbox(folder)(1)
        File.WriteAllText(Path.Combine(outbox, "a.jpg"), "a")
        File.WriteAllText(Path.Combine(outbox, "b.jpg"), "b")
        Exec(folder, "INSERT INTO tblPersonalCodes VALUES ('11111111','a.jpg'), ('22222222','b.jpg'), ('33333333','b.jpg')")
        Dim shown() As String = Nothing
        ' Both steps find the same visible window. If View closed it, the second step would never
        ' fire and ShowDialog would return with nothing read; the second step's Close is what ends
        ' the dialog.
        Run(Inside(Of frmPersonalCodes)(Sub(p)
                                            p.cboFileName.SelectedItem = "b.jpg"
                                            p.btnView.PerformClick()
                                        End Sub),
            Inside(Of frmPersonalCodes)(Sub(p)
                                            ' The codes of the chosen file are read, with the
                                            ' count appended as the last element, all before the
                                            ' window closes.
                                            shown = p.lvwPersonalCodes.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).Concat({p.lblListCount.Text}).ToArray()
                                            p.btnClose.PerformClick()
                                        End Sub))
        ' As the personal-sending link of Server Options opens it.
        Dim f As New frmPersonalCodes
        ' Blocks until the second queued step closes the window; by then the shown array has been
        ' filled.
        f.ShowDialog()
        ' Only the two codes of the chosen file are listed, and the count agrees.
        Assert.Equal({"22222222", "33333333", "2"}, shown)
    End Sub

    <Fact>
    Public Sub PersonalCodesReportShowsTheChosenFileAsFormulaWithTheReportTitles()
        Dim folder As String = NewServerFolder()
        File.WriteAllText(Path.Combine(NewInOutbox(folder)(1), "gift.jpg"), "gift")
        Dim f As New frmPersonalCodes
        f.Show()
        Try
            ' The chosen file name becomes an equality in the report's selection formula.
            f.cboFileName.SelectedItem = "gift.jpg"
            f.btnReport.PerformClick()
            Assert.Equal({"Report: PersonalCodesReport",
                          "Table: tblPersonalCodes (" & Path.Combine(folder, "Database.mdb") & ")",
                          "Selection formula: {tblPersonalCodes.FilePath} = 'gift.jpg'",
                          "Parameters:",
                          "  Head1 = BlueMarket Reports", "  Head2 = (Personal codes)", "  Total = Total:", "  CodeID = Code", "  FilePath = File"},
                         ReportLines())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RSSExplorerAddsAndChangesMenuEntriesAndRemovingOneExcludesItsFeeds()
        Dim folder As String = NewServerFolder()
        ' A feed already filed under the code, with Include 1, so its change to False can be seen.
        Exec(folder, "INSERT INTO tblRSSfeeds VALUES ('Local news','http://127.0.0.1/news.xml','news',1)")
        Dim f As New frmRSSExplorer
        f.Show()
        Try
            f.txtMCode.Text = "news"
            f.txtMName.Text = "News"
            f.chkMInclude.Checked = True
            Run(Answer("Yes"))
            f.btnMAdd.PerformClick()
            Assert.Equal("News|1", QueryScalar(folder, "SELECT Name || '|' || [Include] FROM tblRSSmenu WHERE ID = 'news'"))
            ' The feed form's code list is refilled with the menu codes once a menu entry is
            ' added.
            Assert.Equal({"news"}, f.cboFCode.Items.Cast(Of String))

            ' Selecting the row loads its code, so Change rewrites name and Include for that code.
            f.lvwMenu.Items(0).Selected = True
            f.txtMName.Text = "Shop news"
            f.chkMInclude.Checked = False
            Run(Answer("Yes"))
            f.btnMChange.PerformClick()
            Assert.Equal("Shop news|0", QueryScalar(folder, "SELECT Name || '|' || [Include] FROM tblRSSmenu WHERE ID = 'news'"))

            f.lvwMenu.Items(0).Selected = True
            Run(Answer("Yes"))
            f.btnMRemove.PerformClick()
            Assert.Equal(0L, QueryScalar(folder, "SELECT COUNT(*) FROM tblRSSmenu"))
            ' The flag comes back as a Boolean False rather than a number, and the feeds view
            ' shows "False" in its fourth column.
            Assert.Equal(False, QueryScalar(folder, "SELECT [Include] FROM tblRSSfeeds"))
            Assert.Equal("False", f.lvwFeeds.Items(0).SubItems(3).Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RSSExplorerAddsChangesAndRemovesFeedsByTheirUrl()
        Dim folder As String = NewServerFolder()
        ' Two menu codes, so Change can move the feed from one to the other.
        Exec(folder, "INSERT INTO tblRSSmenu VALUES ('news','News',1), ('sport','Sport',1)")
        Dim f As New frmRSSExplorer
        f.Show()
        Try
            f.txtFTitle.Text = "Local news"
            f.txtFURL.Text = "http://127.0.0.1/news.xml"
            f.cboFCode.SelectedItem = "news"
            f.chkFInclude.Checked = True
            Run(Answer("Yes"))
            f.btnFAdd.PerformClick()
            Assert.Equal("Local news|news|1", QueryScalar(folder, "SELECT Title || '|' || MenuID || '|' || [Include] FROM tblRSSfeeds WHERE URL = 'http://127.0.0.1/news.xml'"))

            f.lvwFeeds.Items(0).Selected = True
            f.txtFTitle.Text = "Sport news"
            f.cboFCode.SelectedItem = "sport"
            Run(Answer("Yes"))
            f.btnFChange.PerformClick()
            Assert.Equal("Sport news|sport|1", QueryScalar(folder, "SELECT Title || '|' || MenuID || '|' || [Include] FROM tblRSSfeeds WHERE URL = 'http://127.0.0.1/news.xml'"))
            ' The feeds view shows the title as the item text, so it updates after Change.
            Assert.Equal("Sport news", f.lvwFeeds.Items(0).Text)

            f.lvwFeeds.Items(0).Selected = True
            Run(Answer("Yes"))
            f.btnFRemove.PerformClick()
            Assert.Equal(0L, QueryScalar(folder, "SELECT COUNT(*) FROM tblRSSfeeds"))
            Assert.Equal(0, f.lvwFeeds.Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RSSExplorerRefreshShowsMenuEntriesAndFeedsAddedMeanwhile()
        Dim folder As String = NewServerFolder()
        Dim f As New frmRSSExplorer
        f.Show()
        Try
            Assert.Equal(0, f.lvwMenu.Items.Count + f.lvwFeeds.Items.Count)
            ' Two statements in one call, so the rows are added while the window stays open.
            Exec(folder, "INSERT INTO tblRSSmenu VALUES ('news','News',1); INSERT INTO tblRSSfeeds VALUES ('Local news','http://127.0.0.1/news.xml','news',1)")
            f.btnMRefresh.PerformClick()
            f.btnFRefresh.PerformClick()
            ' The menu row shows code, name and Include as text; the feed row shows title, URL,
            ' menu code and Include.
            Assert.Equal({"news", "News", "True"}, f.lvwMenu.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text))
            Assert.Equal({"Local news", "http://127.0.0.1/news.xml", "news", "True"}, f.lvwFeeds.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RSSExplorerPreviewsTheFeedItReadsFromALocalWebServer()
        Dim folder As String = NewServerFolder()
        ' Fixes the port before the feed rows are written, since each URL must carry it.
        Dim port As Integer = FreePort()
        Dim url As String = "http://127.0.0.1:" & port & "/rss.xml"
        Exec(folder, "INSERT INTO tblRSSfeeds VALUES ('Local news','" & url & "','news',1)")
        Dim web As New Net.HttpListener
        web.Prefixes.Add("http://127.0.0.1:" & port & "/")
        web.Start()
        ' A second feed on the same listener, whose path is answered with 404 further on.
        Exec(folder, "INSERT INTO tblRSSfeeds VALUES ('Gone','http://127.0.0.1:" & port & "/gone.xml','news',1)")
        ' Each background task answers exactly one request and then ends, so waiting on it shows
        ' the request was made.
        Dim served As Task = Task.Run(Sub()
                                          Dim c As Net.HttpListenerContext = web.GetContext()
                                          Dim body() As Byte = Text.Encoding.UTF8.GetBytes(
                                              "<?xml version=""1.0""?><rss version=""2.0""><channel><title>Local News</title><link>http://127.0.0.1/</link>" &
                                              "<description>News from the shop</description><language>en</language><pubDate>Mon, 14 Dec 2026 10:00:00 GMT</pubDate>" &
                                              "<item><title>Opening hours</title><link>http://127.0.0.1/hours</link><pubDate>Mon, 14 Dec 2026 09:00:00 GMT</pubDate>" &
                                              "<description>&lt;p&gt;Open &lt;b&gt;9-17&lt;/b&gt; every day&lt;/p&gt;</description></item>" &
                                              "<item><title>Sale</title><link>http://127.0.0.1/sale</link><pubDate>Mon, 14 Dec 2026 08:00:00 GMT</pubDate><description>Half price</description></item>" &
                                              "</channel></rss>")
                                          ' The body is written without a status code or content
                                          ' type, so the listener's defaults apply.
                                          c.Response.OutputStream.Write(body, 0, body.Length)
                                          c.Response.Close()
                                      End Sub)
        Dim f As New frmRSSExplorer
        f.Show()
        Try
            f.lvwFeeds.Items(0).Selected = True
            ' The double-click handler is invoked directly with a left-button, two-click event, as
            ' the list view would raise it.
            CallPrivate(f, "lvwFeeds_MouseDoubleClick", f.lvwFeeds, New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0))
            Assert.True(served.Wait(5000))
            ' The count label reads "2", one for each item element in the channel.
            Assert.Equal({"Local News", "en", "http://127.0.0.1/", "News from the shop", "2"}, {f.lblFTitle.Text, f.lblFLanguage.Text, f.lblFLink.Text, f.lblFDescription.Text, f.lblFno.Text})
            Assert.Equal({"Opening hours", "Sale"}, f.lvwNews.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            f.lvwNews.Items(0).Selected = True
            ' The item's description has its HTML tags stripped and its entities decoded, leaving
            ' plain text.
            Assert.Equal("Open 9-17 every day", f.txtContent.Text)

            ' A feed that can't be had shows nothing of the one before.
            f.lvwFeeds.Items(0).Selected = False
            f.lvwFeeds.Items(1).Selected = True
            Dim gone As Task = Task.Run(Sub()
                                            Dim c As Net.HttpListenerContext = web.GetContext()
                                            c.Response.StatusCode = 404
                                            c.Response.Close()
                                        End Sub)
            CallPrivate(f, "lvwFeeds_MouseDoubleClick", f.lvwFeeds, New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0))
            Assert.True(gone.Wait(5000))
            ' After the failed fetch, every label is empty and the count reads "0", so nothing of
            ' the previous feed is left showing.
            Assert.Equal({"", "", "", "", "0"}, {f.lblFTitle.Text, f.lblFLanguage.Text, f.lblFLink.Text, f.lblFDescription.Text, f.lblFno.Text})
            Assert.Equal(0, f.lvwNews.Items.Count)
        Finally
            f.Close()
            ' The listener is closed in Finally so its port is released even if an assertion
            ' fails.
            web.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerShowsTheServerLogNewestFirstAndRefreshReadsNewLines()
        File.WriteAllText(ServerLog, "12/14/2026 10:00:00: first" & vbCrLf & "12/14/2026 10:05:00: second" & vbCrLf)
        Dim f As New frmLogViewer
        f.Show()
        Try
            ' The file has the older line first; the list shows it reversed.
            Assert.Equal({"12/14/2026 10:05:00: second", "12/14/2026 10:00:00: first"}, f.lstLog.Items.Cast(Of String))
            Assert.Equal("True", f.lblLogFileExists.Text)
            File.AppendAllText(ServerLog, "12/14/2026 10:10:00: third" & vbCrLf)
            f.btnRefresh.PerformClick()
            ' After the append, the newest line is at the top and all three lines are present.
            Assert.Equal("12/14/2026 10:10:00: third", f.lstLog.Items(0))
            Assert.Equal(3, f.lstLog.Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerClearDeletesTheServerLogOnceAnsweredYes()
        File.WriteAllText(ServerLog, "12/14/2026 10:00:00: first" & vbCrLf)
        Dim f As New frmLogViewer
        f.Show()
        Try
            ' The Yes timer waits for the question; once clicked, the OK timer is already running
            ' for the message that follows the deletion.
            Run(Answer("Yes"), Answer("OK"))
            f.btnClearLog.PerformClick()
            Assert.False(File.Exists(ServerLog))
            Assert.Equal(0, f.lstLog.Items.Count)
            ' With the file gone, the existence label reads "False" and the size label reads "0
            ' MB".
            Assert.Equal({"False", "0 MB"}, {f.lblLogFileExists.Text, f.lblLogFileLength.Text})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerLeavesALogOfAMegabyteUnreadUntilRefreshIsAnsweredYes()
        ' Twenty long lines of blanks, quick to show.
        File.WriteAllText(ServerLog, String.Concat(Enumerable.Repeat("12/14/2026 10:00:00: " & New String(" "c, 50000) & vbCrLf, 20)))
        Dim f As New frmLogViewer
        f.Show()
        Try
            ' A file that large is not read on opening.
            Assert.Equal(0, f.lstLog.Items.Count)
            ' Answering No to Refresh's question still leaves the list empty.
            Run(Answer("No"))
            f.btnRefresh.PerformClick()
            Assert.Equal(0, f.lstLog.Items.Count)
            Run(Answer("Yes"))
            f.btnRefresh.PerformClick()
            ' After Yes, all twenty lines are loaded.
            Assert.Equal(20, f.lstLog.Items.Count)
        Finally
            f.Close()
            ' Deleted here because the large file would otherwise be what the next log test's
            ' viewer meets.
            File.Delete(ServerLog)
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerExtendedFiltersTheDiscoveryLogByDateAndDevicesFound()
        Dim folder As String = NewServerFolder()
        Dim today As Date = Date.Today
        ' Stays inside the current month: the next day on the 1st, otherwise the day before.
        Dim sameMonth As Date = If(today.Day = 1, today.AddDays(1), today.AddDays(-1))
        ' Four discoveries whose found counts identify them: 5 today, 1 earlier or later this
        ' month, 8 in another month of this year, and 2 a year ago.
        Exec(folder, "INSERT INTO tblBTLogD VALUES " & String.Join(",", {LogD(today, 5), LogD(sameMonth, 1), LogD(OtherMonth(), 8), LogD(today.AddYears(-1), 2)}))
        Dim f As New frmLogViewerExtended
        f.Show()
        Try
            ' With the first filter nothing is dropped; the returned counts are sorted, so the
            ' order of rows does not matter.
            Assert.Equal("1 2 5 8", Discovered(f, 0))
            Assert.Equal("5", Discovered(f, 1))
            Assert.Equal("1 5", Discovered(f, 2))
            Assert.Equal("1 5 8", Discovered(f, 3))
            ' The range runs from the earlier to the later of today and the same-month day, which
            ' selects exactly counts 1 and 5.
            f.dtpFrom.Value = If(sameMonth < today, sameMonth, today)
            f.dtpTo.Value = If(sameMonth < today, today, sameMonth)
            Assert.Equal("1 5", Discovered(f, 4))
            ' All dates with > 4 keeps the rows with counts 5 and 8.
            Assert.Equal("5 8", Discovered(f, 0, ">", 4))
            ' This year with < 6 keeps counts 1 and 5, dropping 8 by count and 2 by year.
            Assert.Equal("1 5", Discovered(f, 3, "<", 6))
            ' The count label reflects the last search, which matched two rows.
            Assert.Equal("2", f.lblListCountDis.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerExtendedFiltersTheReceiveSendLogByDateTypeDeviceResultAndFile()
        Dim folder As String = NewServerFolder()
        Dim today As Date = Date.Today
        ' Only the first phone is known, so only its rows can show a device name.
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class) VALUES ('" & Phones(0) & "','Nokia 6300',516)")
        ' The file combo box then holds *ALL* followed by each distinct file name in log order.
        Exec(folder, "INSERT INTO tblBTLogRS VALUES " & String.Join(",", {LogRS(today, 4, Phones(0), "promo.jpg", 160), LogRS(today, 3, Phones(1), "card.vcf", 160),
                                                                         LogRS(OtherMonth(), 4, Phones(1), "promo.jpg", 195), LogRS(today.AddYears(-1), 4, Phones(2), "new.jpg", 74)}))
        Dim f As New frmLogViewerExtended
        f.Show()
        Try
            Assert.Equal({"*ALL*", "promo.jpg", "card.vcf", "new.jpg"}, f.cboFileName.Items.Cast(Of String))
            f.TabControl1.SelectedTab = f.TabPage2
            ' Today's only sent row shows result text "OK, Final" for OBEX status 160, then
            ' address, known name and file.
            Assert.Equal({"OK, Final", Phones(0), "Nokia 6300", "promo.jpg"}, TodaysSent(f))
            ' Index 1 keeps the one status-3 row.
            f.cboRS.SelectedIndex = 1
            Assert.Equal("0022334455FF card.vcf", ReceivedSent(f))
            f.cboRS.SelectedIndex = 0
            ' The address filter matches any address that contains the text, giving the second
            ' phone's two rows.
            f.txtDevID.Text = "22334455"
            Assert.Equal("0022334455FF card.vcf|0022334455FF promo.jpg", ReceivedSent(f))
            ' Result index 2 keeps the row logged with status 195 and drops the one with 160.
            f.cboResultRS.SelectedIndex = 2
            Assert.Equal("0022334455FF promo.jpg", ReceivedSent(f))
            f.cboResultRS.SelectedIndex = 0
            f.cboFileName.SelectedItem = "promo.jpg"
            Assert.Equal("0022334455FF promo.jpg", ReceivedSent(f))
            f.txtDevID.Text = ""
            ' This year keeps both promo rows, today's and the other month's, and drops last
            ' year's row.
            f.cboDTrs.SelectedIndex = 3
            Assert.Equal("001122AABBCC promo.jpg|0022334455FF promo.jpg", ReceivedSent(f))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerExtendedListsTheKnownDevicesWithClassByNameAndIgnoreFlag()
        Dim folder As String = NewServerFolder()
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES ('" & Phones(1) & "','Samsung D900',524,1), ('" & Phones(0) & "','Nokia 6300',516,0)")
        Dim f As New frmLogViewerExtended
        f.Show()
        Try
            ' The first phone's row comes first even though it was inserted second.
            Assert.Equal({Phones(0) & " Nokia 6300 CellPhone False", Phones(1) & " Samsung D900 SmartPhone True"}, DevicesShown(f))
            Exec(folder, "DELETE FROM tblBTDevices WHERE ID = '" & Phones(1) & "'")
            f.TabControl1.SelectedTab = f.TabPage3
            ' The devices tab keeps its rows until View rereads the table, so the deleted device
            ' disappears only then.
            f.btnViewDevs.PerformClick()
            Assert.Equal({Phones(0) & " Nokia 6300 CellPhone False"}, DevicesShown(f))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerExtendedReportsOpenWithTheFormulaOfTheFiltersAndTheTitlesOfTheSettings()
        Dim folder As String = NewServerFolder()
        ' As the Settings window stores the report titles.
        Dim titles As RegistryKey = Registry.LocalMachine.CreateSubKey(ReportsKey)
        titles.SetValue("Main title", "Shop Reports")
        titles.SetValue("Discover title", "(Shop discoveries)")
        Dim f As New frmLogViewerExtended
        f.Show()
        Try
            f.cboSMSdate.SelectedIndex = 1
            f.cboDevFound.SelectedItem = ">"
            f.nudDevFound.Value = 2
            ' Today's filter becomes a LIKE on the dd.MM.yyyy text of the date plus a wildcard,
            ' and "> 2" becomes a DevFound comparison.
            f.btnReportD.PerformClick()
            Assert.Equal({"Report: Discover_Report", "Table: tblBTLogD (" & Path.Combine(folder, "Database.mdb") & ")",
                          "Selection formula: CStr({tblBTLogD.DateTime}) LIKE '" & Date.Today.ToString("dd.MM.yyyy") & "*' AND {tblBTLogD.DevFound} > 2",
                          "Parameters:", "  Head1 = Shop Reports", "  Head2 = (Shop discoveries)", "  Total = Total:"}, ReportLines().Take(7))

            f.TabControl1.SelectedTab = f.TabPage2
            f.cboRS.SelectedIndex = 2
            f.txtDevID.Text = "0022"
            f.cboResultRS.SelectedIndex = 1
            ' With an empty log the file list holds no names, and SelectedItem only accepts an
            ' item the list already contains, so the name is added first.
            f.cboFileName.Items.Add("promo.jpg")
            f.cboFileName.SelectedItem = "promo.jpg"
            f.btnReportRS.PerformClick()
            ' Sent becomes StatusID = 4, the address text becomes a two-sided LIKE, result index 1
            ' becomes OBEX status 32 or 160, and the file becomes an equality.
            Assert.Equal({"Report: RS_Report", "Table: tblBTLogRS (" & Path.Combine(folder, "Database.mdb") & ")",
                          "Selection formula: {tblBTLogRS.StatusID} = 4 AND {tblBTLogRS.DeviceID} LIKE '*0022*' AND ({tblBTLogRS.ObexStatus} = 32 OR {tblBTLogRS.ObexStatus} = 160) AND {tblBTLogRS.FileName} = 'promo.jpg'",
                          "Parameters:", "  Head1 = Shop Reports", "  Head2 = (Receive/Send log)", "  Total = Total:"}, ReportLines().Take(7))

            f.TabControl1.SelectedTab = f.TabPage3
            f.btnReportDevs.PerformClick()
            ' With no filters the devices report selects all records; its column titles are
            ' compared in full.
            Assert.Equal({"Report: Devices_Report", "Table: tblBTDevices (" & Path.Combine(folder, "Database.mdb") & ")", "Selection formula: (all records)",
                          "Parameters:", "  Head1 = Shop Reports", "  Head2 = (Devices log)", "  Total = Total:", "  DevID = Device address", "  DevName = Device name",
                          "  DevIgnore = Ignore", "  Stats = Stats", "  MaxValue = Maximum", "  MinValue = Minimum"}, ReportLines())
        Finally
            f.Close()
            DeleteRegKey(ReportsKey)
        End Try
    End Sub

    <Fact>
    Public Sub TimerAndCampaignManagerOpenTheDatabaseTheSettingsName()
        Dim folder As String = NewServerFolder()
        Exec(folder, "INSERT INTO tblBTTimer (SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (1,'2026-12-20 12:00:00',0,'" & Phones(0) & "',0,'promo.jpg')")
        Exec(folder, "INSERT INTO tblCampaigns (SendingPeriod,DateTimeStart,DateTimeStop,SendingType,FileToSend,Active) VALUES (0,'2026-12-20 09:00:00','2026-12-21 18:00:00',2,'promo.jpg',1)")
        Dim timer As New frmTimer
        Dim campaigns As New frmCampaignManager
        timer.Show()
        campaigns.Show()
        Try
            ' The sixth column of the timer list holds the file to send.
            Assert.Equal("promo.jpg", timer.lvwBTtimer.Items(0).SubItems(5).Text)
            Assert.Equal(1, campaigns.lvwCampaigns.Items.Count)
        Finally
            timer.Close()
            campaigns.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Any timer still polling would act on a later test's windows, so each is stopped before
        ' the next test starts.
        For Each t As Timer In m_Timers
            t.Stop()
        Next
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(SettingsKey, True)
        If key IsNot Nothing Then
            ' The False argument makes a missing value no error, for tests that never called
            ' NewInOutbox.
            key.DeleteValue("InboxFolderPath", False)
            key.DeleteValue("OutboxFolderPath", False)
        End If
    End Sub

    ' Inbox and Outbox folders in the server folder, named in the settings as Server Options would.
    Private Function NewInOutbox(ByVal folder As String) As String()
        ' Order matters: callers take index 0 as the Inbox and index 1 as the Outbox.
        Dim boxes() As String = {Path.Combine(folder, "Inbox"), Path.Combine(folder, "Outbox")}
        Directory.CreateDirectory(boxes(0))
        Directory.CreateDirectory(boxes(1))
        ' CreateSubKey opens the settings key, or creates it if absent, with write access, before
        ' the windows under test read it.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(SettingsKey)
        key.SetValue("InboxFolderPath", boxes(0))
        key.SetValue("OutboxFolderPath", boxes(1))
        Return boxes
    End Function

    Private Sub Exec(ByVal folder As String, ByVal sql As String)
        ' Runs any statement through QueryScalar and discards the scalar result.
        QueryScalar(folder, sql)
    End Sub

    ' Runs the steps one after another while the test waits in a modal window: each step waits for
    ' its window to be up, then acts in it. A step's action may open the next modal window itself, so
    ' the next step gets a timer of its own before the action runs.
    Private Sub Run(ByVal ParamArray steps() As Func(Of Action))
        ' An empty list ends the chain; each tick otherwise handles only the first step.
        If steps.Length = 0 Then Return
        Dim t As New Timer With {.Interval = 50}
        m_Timers.Add(t)
        AddHandler t.Tick, Sub(sender, e)
                               ' A step returns Nothing while its window is not up yet, so the
                               ' timer keeps ticking every 50 ms.
                               Dim act As Action = steps(0)()
                               If act Is Nothing Then Return
                               t.Stop()
                               ' The rest of the steps get their own running timer before act,
                               ' because act may itself block in a modal window. For example, with
                               ' Answer("Yes") then Answer("OK"), the OK timer is already waiting
                               ' when the Yes click opens the next box.
                               Run(steps.Skip(1).ToArray())
                               act()
                           End Sub
        t.Start()
    End Sub

    ' The message box up now, answered with the button of that text.
    Private Function Answer(ByVal button As String) As Func(Of Action)
        Return Function()
                   ' The box is found by its type name only; the first open form with that name is
                   ' the one answered.
                   Dim box As Form = OpenForms().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                   If box Is Nothing Then Return Nothing
                   ' First throws if no button carries the text, which fails inside the timer's
                   ' tick rather than in the test.
                   Return AddressOf box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick
               End Function
    End Function

    Private Function FreePort() As Integer
        ' Port 0 lets the system pick a free loopback port; it is read from the bound endpoint and
        ' released straight away.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ' A month of this year other than this one, whose "M.yyyy" text holds no other month's.
    Private Function OtherMonth() As Date
        ' June is used unless this is June, in which case July; the day 15 stays inside either
        ' month.
        Return New Date(Date.Today.Year, If(Date.Today.Month = 6, 7, 6), 15)
    End Function

    Private Function LogD(ByVal day As Date, ByVal found As Integer) As String
        ' Only the date (logged at 09:00) and the found count vary; the other columns hold fixed
        ' values.
        Return "('" & day.ToString("yyyy-MM-dd") & " 09:00:00',1," & found & ",0,0,'Discovery done',1,'BlueMarket Radio')"
    End Function

    Private Function LogRS(ByVal day As Date, ByVal status As Integer, ByVal device As String, ByVal file As String, ByVal obex As Integer) As String
        ' Date, status, device, file and OBEX status vary; the size 1000 and the empty text are
        ' fixed.
        Return "('" & day.ToString("yyyy-MM-dd") & " 09:00:00'," & status & ",'" & device & "','" & file & "',1000,''," & obex & ",'BlueMarket Radio')"
    End Function

    ' The devices found of the discoveries the Discovered tab displays with that date filter (and count filter).
    Private Function Discovered(ByVal f As frmLogViewerExtended, ByVal dateFilter As Integer, Optional ByVal op As String = "", Optional ByVal count As Integer = 0) As String
        ' The filters are set anew on each call, so an earlier call's operator and count never
        ' carry over; the defaults give an empty operator and 0.
        f.cboSMSdate.SelectedIndex = dateFilter
        f.cboDevFound.SelectedItem = op
        f.nudDevFound.Value = count
        f.btnViewD.PerformClick()
        ' The third column holds the found count, parsed and sorted ascending, so the result is
        ' independent of row order.
        Return String.Join(" ", f.lvwLogD.Items.Cast(Of ListViewItem).Select(Function(i) CInt(i.SubItems(2).Text)).OrderBy(Function(n) n))
    End Function

    ' Device and file of the transfers the Received/Sent tab displays, in alphabetical order.
    Private Function ReceivedSent(ByVal f As frmLogViewerExtended) As String
        f.btnViewRS.PerformClick()
        ' The fourth and sixth columns are address and file, joined with a space and sorted, so
        ' the result is independent of row order.
        Return String.Join("|", f.lvwLogRS.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text & " " & i.SubItems(5).Text).OrderBy(Function(t) t))
    End Function

    ' Result, device, device name and file of today's one sent transfer; the filters are then reset.
    Private Function TodaysSent(ByVal f As frmLogViewerExtended) As String()
        ' Today plus sent must match exactly one row, or the helper's own assertion fails.
        f.cboDTrs.SelectedIndex = 1
        f.cboRS.SelectedIndex = 2
        f.btnViewRS.PerformClick()
        Assert.Equal(1, f.lvwLogRS.Items.Count)
        Dim row As ListViewItem = f.lvwLogRS.Items(0)
        ' Both filters go back to index 0, so the caller's later searches start unfiltered.
        f.cboDTrs.SelectedIndex = 0
        f.cboRS.SelectedIndex = 0
        Return {row.SubItems(2).Text, row.SubItems(3).Text, row.SubItems(4).Text, row.SubItems(5).Text}
    End Function

    Private Function DevicesShown(ByVal f As frmLogViewerExtended) As String()
        ' Every column of each row is joined with a space into one line per device.
        Return f.lvwLogDevs.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).ToArray()
    End Function

    ' The lines of the report window that is open, which is then closed.
    Private Function ReportLines() As String()
        ' Single fails when no report window is open or when more than one is.
        Dim report As frmReport = OpenForms().OfType(Of frmReport)().Single()
        report.Close()
        ' The viewer's text is split on the platform newline into the Report, Table, Selection
        ' formula and Parameters lines, followed by the indented name = value pairs the tests
        ' compare.
        Return report.CrystalReportViewer2.Text.Split({Environment.NewLine}, StringSplitOptions.None)
    End Function

    ' The program's file dialog, given one file by its full path.
    Private Function ChooseFile(ByVal file As String) As Func(Of Action)
        Return Function()
                   ' The program's dialog is found by its title rather than by type.
                   Dim dialog As Form = OpenForms().FirstOrDefault(Function(f) f.Text = "Select file(s)")
                   If dialog Is Nothing Then Return Nothing
                   Return Sub()
                              ' The editable combo box takes the full path, so the file is chosen
                              ' without browsing folders.
                              dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                              dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                          End Sub
               End Function
    End Function

    ' The open window of that type, acted on.
    Private Function Inside(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Action)
        Return Function()
                   ' Only a visible window counts, so a form of that type that exists but is not
                   ' yet shown is not acted on.
                   Dim f As T = OpenForms().OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                   If f Is Nothing Then Return Nothing
                   ' The action runs later, in Run's tick, after the next step's timer has been
                   ' started.
                   Return Sub() act(f)
               End Function
    End Function

    Private Function OpenForms() As Form()
        ' A copy, so steps that close forms while searching do not change the collection being
        ' read.
        Return Application.OpenForms.Cast(Of Form)().ToArray()
    End Function

End Class
