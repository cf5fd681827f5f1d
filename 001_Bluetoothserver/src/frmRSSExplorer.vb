' Manages two Access tables, a menu of codes and a list of RSS feeds, and previews a chosen feed.
' On load the form reads a database path and a menu name from the registry. It then fills one
' DataSet per table through OleDb adapters that share a single connection, and copies the rows
' into two list views and a code combo box. Each add, change or delete asks for confirmation,
' opens the shared connection, runs one parameterized command, closes it, then refetches and
' redraws the affected list. Double-clicking a feed downloads its XML into fields that the news
' list later reads to show an item's description as plain text with the HTML removed.
Option Compare Text

''' <summary>
''' Option Compare Text above makes every = and &lt;&gt; between strings in this class
''' case-insensitive. That includes the element-name tests on the feed XML and the title match in
''' the news list.
''' </summary>
Public Class frmRSSExplorer

    '######################################################################################
    Dim strAppPath As String = Application.StartupPath

    ''' <summary>
    ''' Starts as the startup folder, but the load handler replaces it with the full path of the
    ''' database file, which becomes the Data Source of the connection string.
    ''' </summary>
    Dim strDatabaseFolder As String = strAppPath
    Dim strConn As String
    ''' <summary>
    ''' Built once on load and then reopened and closed around every later query or command. Opening
    ''' it while it is already open throws, so every user closes it again in a Finally block.
    ''' </summary>
    Dim sqlConn As OleDb.OleDbConnection
    ''' <summary>
    ''' Holds the tblRSSmenu rows. Its adapter keeps the SELECT command set in the load handler, so
    ''' RefreshMenuData can only refetch after that handler has run.
    ''' </summary>
    Dim dsMenu As New DataSet
    Dim aMenu As New OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Holds the tblRSSfeeds rows, refetched by RefreshFeedsData through the SELECT command that
    ''' the load handler gave aFeeds.
    ''' </summary>
    Dim dsFeeds As New DataSet
    Dim aFeeds As New OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Reader and document of the most recently double-clicked feed.
    ''' </summary>
    Dim rssReader As System.Xml.XmlTextReader
    Dim rssDoc As Xml.XmlDocument

    Dim nodeRss As System.Xml.XmlNode
    ''' <summary>
    ''' Set by the double-click handler and read later by the news list's selection handler, so a
    ''' description shown always comes from the most recently loaded feed.
    ''' </summary>
    Dim nodeChannel As System.Xml.XmlNode
    Dim nodeItem As System.Xml.XmlNode

    ''' <summary>
    ''' Reused for each news row built while a feed loads.
    ''' </summary>
    Dim rowNews As ListViewItem
    '######################################################################################
    'Function reads database path from registry
    '______________________________
    Private Function fReadDatabasePath() As String
        ' Returns the stored database path when the registry has one, else Database.mdb in the
        ' startup folder. OpenSubKey returns Nothing for a missing key, so GetValue then throws
        ' and the Catch supplies the default. A missing value comes back as Nothing, which
        ' compares equal to an empty string and takes the Else branch.
        Dim keyHKLM As Microsoft.Win32.RegistryKey
        keyHKLM = Microsoft.Win32.Registry.LocalMachine
        Try
            keyHKLM = keyHKLM.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Options")
            Dim unamereg As Object
            unamereg = keyHKLM.GetValue("Database path")

            If unamereg <> "" Then
                fReadDatabasePath = unamereg
                Exit Function
            Else
                fReadDatabasePath = strAppPath & "\Database.mdb"
            End If
        Catch
            fReadDatabasePath = strAppPath & "\Database.mdb"
        End Try
    End Function
    '=================================================================================
    Private Sub ReadRegMenuName()
        ' Loads the saved menu name into txtMenuName. The box is left empty when the key or value
        ' is absent or cannot be read. It reads the same key and value that WritteRegMenuName
        ' writes.
        Dim keyHKLM As Microsoft.Win32.RegistryKey
        keyHKLM = Microsoft.Win32.Registry.LocalMachine
        Try
            keyHKLM = keyHKLM.OpenSubKey("Software\QuavoVel\BlueMarket pro\Server")
            Dim unamereg As Object
            unamereg = keyHKLM.GetValue("RSS menu name")

            If unamereg <> "" Then
                Me.txtMenuName.Text = unamereg
            Else
                Me.txtMenuName.Text = ""
            End If
        Catch
            Me.txtMenuName.Text = ""
        End Try
    End Sub
    '=================================================================================
    Private Sub WritteRegMenuName()
        ' Saves whatever txtMenuName holds at that moment, an empty string included.
        Dim key As Microsoft.Win32.RegistryKey
        ' CreateSubKey opens the key with write access or creates it if absent. Writing under
        ' HKEY_LOCAL_MACHINE needs rights to that key; a failure is logged and the name is not saved.
        Try
            key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Server")
            key.SetValue("RSS menu name", Me.txtMenuName.Text)
        Catch
            ErrorLogger("frmRSSExplorer_WritteRegMenuName", Err())
        End Try

    End Sub
    '=================================================================================
    Private Sub frmRSSExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The preview is cleared and the saved name read first. The database path must be known
        ' before the connection string below is built from it.
        EmptyTextFealds()
        ReadRegMenuName()
        '###############
        strDatabaseFolder = fReadDatabasePath()

        '############################################
        Try
            ' Jet 4.0 opens the .mdb file in read-write mode. The Data Source is the path that
            ' fReadDatabasePath returned.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Mode=ReadWrite"
            sqlConn = New OleDb.OleDbConnection(strConn)
            sqlConn.Open()

            ' The column order ID, Name, Include is what PopulateListViewMenu reads by index 0, 1
            ' and 2.
            Dim cmdMenu As New OleDb.OleDbCommand("SELECT ID,Name,[Include] FROM tblRSSmenu", sqlConn)

            cmdMenu.CommandType = CommandType.Text
            aMenu.SelectCommand = cmdMenu
            aMenu.Fill(dsMenu)

            ' The column order Title, URL, MenuID, Include matches the indexes 0 to 3 used by
            ' PopulateListViewFeeds and by the feed list's selection handler.
            Dim cmdFeeds As New OleDb.OleDbCommand("SELECT Title,URL,MenuID,[Include] FROM tblRSSfeeds", sqlConn)
            cmdFeeds.CommandType = CommandType.Text
            aFeeds.SelectCommand = cmdFeeds
            aFeeds.Fill(dsFeeds)

        Catch
            ErrorLogger("frmRSSExplorer_Load", Err())
        Finally
            ' Closed whether or not the fills succeeded. The refresh and edit routines reopen it
            ' themselves.
            sqlConn.Close()

        End Try

        ' After a failed fill a DataSet has no table, so Tables(0) throws inside the populate
        ' routine's own Catch and that list stays empty.
        PopulateListViewMenu()
        PopulateListViewFeeds()
        ' Runs after the menu rows are loaded, because the combo's codes are the menu IDs.
        PopulatecboCode()
        '############################################
    End Sub
    Private Sub frmRSSExplorer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ExitCleanout()
    End Sub
    '=================================================================================
    Private Sub ExitCleanout()
        ' Closes the connection and drops the form's references to both DataSets and adapters. The
        ' connection object itself is kept.
        sqlConn.Close()
        dsMenu = Nothing
        aMenu = Nothing
        dsFeeds = Nothing
        aFeeds = Nothing

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The menu name is saved only through this button. Closing the form any other way runs
        ' only ExitCleanout and skips WritteRegMenuName.
        WritteRegMenuName()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets every part of the feed preview, the news rows included, so a newly loaded feed never
    ''' shows leftovers from the one before.
    ''' </summary>
    Private Sub EmptyTextFealds()

        lblFTitle.Text = ""
        lblFLink.Text = ""
        lblFLanguage.Text = ""
        lblFDescription.Text = ""


        lvwNews.Items.Clear()
        txtContent.Text = ""
        lblFno.Text = ""
        lblFpubDate.Text = ""


    End Sub


    '=================================================================================
    Private Sub PopulateListViewMenu()

        ' BeginUpdate stops the list from redrawing while rows are added. EndUpdate sits outside
        ' the Try, so drawing resumes even when the loop fails.
        Me.lvwMenu.BeginUpdate()
        '------------------------------------------------------------------------------
        Me.lvwMenu.Items.Clear()
        Try
            Dim i As Integer
            ' Each row becomes ID, Name, Include. Include is stored as its ToString text, which
            ' the selection handler turns back into a Boolean with CBool.
            For i = 0 To dsMenu.Tables(0).Rows.Count - 1


                With Me.lvwMenu.Items.Add(dsMenu.Tables(0).Rows(i)(0))
                    .SubItems.Add(dsMenu.Tables(0).Rows(i)(1))
                    .SubItems.Add(dsMenu.Tables(0).Rows(i)(2).ToString())
                End With

            Next

        Catch ex As Exception
            ExLogger("frmRSSExplorer_PopulateListViewMenu", Err, ex)

        End Try
        '------------------------------------------------------------------------------
        Me.lvwMenu.EndUpdate()
    End Sub

    '=================================================================================
    Private Sub PopulateListViewFeeds()

        ' Same update bracketing as the menu list, so a failed loop still lets the list redraw.
        Me.lvwFeeds.BeginUpdate()
        '------------------------------------------------------------------------------
        Me.lvwFeeds.Items.Clear()
        Try
            Dim i As Integer
            ' Each row becomes Title, URL, MenuID, Include. Column 1 (URL) is the key that the
            ' feed delete and change commands match on.
            For i = 0 To dsFeeds.Tables(0).Rows.Count - 1


                With Me.lvwFeeds.Items.Add(dsFeeds.Tables(0).Rows(i)(0))
                    .SubItems.Add(dsFeeds.Tables(0).Rows(i)(1))
                    .SubItems.Add(dsFeeds.Tables(0).Rows(i)(2))
                    .SubItems.Add(dsFeeds.Tables(0).Rows(i)(3).ToString())
                End With

            Next

        Catch ex As Exception
            ExLogger("frmRSSExplorer_PopulateListViewFeeds", Err, ex)

        End Try
        '------------------------------------------------------------------------------
        Me.lvwFeeds.EndUpdate()
    End Sub

    Private Sub btnMRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMRefresh.Click
        ' Rereads the menu name from the registry as well, which discards any unsaved edit in
        ' txtMenuName.
        ReadRegMenuName()
        RefreshMenuData()

    End Sub
    Private Sub lvwMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwMenu.SelectedIndexChanged
        On Error Resume Next
        ' Copies the first selected row into the editor fields. Under On Error Resume Next a
        ' failing line is skipped and the next one runs. For example, Include text that CBool
        ' cannot parse leaves the checkbox as it was, while the text boxes are still filled.
        Dim i As Integer = Me.lvwMenu.SelectedItems.Item(0).Index

        Me.txtMCode.Text = Me.lvwMenu.Items.Item(i).SubItems(0).Text
        Me.txtMName.Text = Me.lvwMenu.Items.Item(i).SubItems(1).Text
        Me.chkMInclude.Checked = CBool(Me.lvwMenu.Items.Item(i).SubItems(2).Text)
        '-----------------------------------
    End Sub
    Private Sub AddMenuData()
        ' Both code and name must be non-empty. The include flag goes in as the checkbox state.
        If Me.txtMCode.Text = "" Or Me.txtMName.Text = "" Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to add:" & vbNewLine & vbNewLine & "Code:" & Me.txtMCode.Text & vbNewLine & "Name:" & Me.txtMName.Text & vbNewLine & "Include: " & Me.chkMInclude.Checked & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Menu add")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()

                    ' OleDb ignores parameter names and binds by position, so the AddWithValue
                    ' calls must follow the order of the ? marks: ID, Name, Include.
                    Dim sqlCom As New OleDb.OleDbCommand("INSERT INTO tblRSSmenu (ID,Name,[Include]) VALUES (?,?,?)", sqlConn)
                    sqlCom.Parameters.AddWithValue("@ID", Me.txtMCode.Text)
                    sqlCom.Parameters.AddWithValue("@Name", Me.txtMName.Text)
                    sqlCom.Parameters.AddWithValue("@Include", Me.chkMInclude.Checked)

                    sqlCom.CommandType = CommandType.Text
                    sqlCom.ExecuteNonQuery()

                Catch ex As Exception
                    ' An insert failure is only logged. The Finally still closes the connection,
                    ' and the list is refreshed either way.
                    ExLogger("frmRSSExplorer_AddMenuData", Err, ex)

                Finally
                    sqlConn.Close()

                End Try
                RefreshMenuData()

        End Select
    End Sub

    Private Sub DeleteMenuData()
        ' Acts on every selected menu row, not only the first.
        If Me.lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to delete selected data?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Menu delete")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()
                    Dim i As Integer
                    ' Each selected ID deletes its menu row and sets Include to False on every
                    ' feed whose MenuID equals it, so no feed stays included under a removed code.
                    ' The commands run one by one with no transaction. If one throws, the rows
                    ' already handled stay changed and the rest are skipped.
                    For i = 0 To Me.lvwMenu.SelectedItems.Count - 1

                        'Delete records in tblRSSmenu
                        Dim sqlComMenu As New OleDb.OleDbCommand("DELETE FROM tblRSSmenu  WHERE ID = ?", sqlConn)
                        ' The list is not refreshed until after the loop, so SelectedItems stays
                        ' valid while the loop walks it.
                        sqlComMenu.Parameters.AddWithValue("@ID", Me.lvwMenu.SelectedItems.Item(i).SubItems(0).Text)
                        sqlComMenu.CommandType = CommandType.Text
                        sqlComMenu.ExecuteNonQuery()

                        'Remove inclusion in tblRSSfeeds
                        Dim sqlComInclude As New OleDb.OleDbCommand("UPDATE tblRSSfeeds SET [Include] = False WHERE MenuID = ?", sqlConn)
                        sqlComInclude.Parameters.AddWithValue("@MenuID", Me.lvwMenu.SelectedItems.Item(i).SubItems(0).Text)
                        sqlComInclude.CommandType = CommandType.Text
                        sqlComInclude.ExecuteNonQuery()

                    Next

                Catch
                    ErrorLogger("frmRSSExplorer_DeleteMenuData", Err())

                Finally
                    sqlConn.Close()

                End Try
                ' Both lists are reloaded because the loop changed rows in both tables.
                RefreshMenuData()
                RefreshFeedsData()
        End Select

    End Sub

    Private Sub RefreshMenuData()

        ' Clears the editor so it no longer points at a row that may have changed or gone.
        Me.txtMCode.Text = ""
        Me.txtMName.Text = ""
        Me.chkMInclude.Checked = False

        ' Clear empties the rows but keeps the table, so Fill reloads into Tables(0) instead of
        ' appending a second copy of every row.
        dsMenu.Clear()

        Try
            sqlConn.Open()
            aMenu.Fill(dsMenu)

        Catch ex As Exception
            ErrorLogger("frmRSSExplorer_RefreshManuData", Err())

        Finally
            sqlConn.Close()

        End Try

        ' The combo is rebuilt as well, because feed codes are chosen from the menu IDs.
        PopulateListViewMenu()
        PopulatecboCode()

    End Sub

    Private Sub ChangeMenuData()
        ' The ID in txtMCode selects the row to update and is never itself changed. Editing the
        ' code box before pressing Change therefore updates a different row, or none if no row has
        ' that ID.
        If Me.txtMCode.Text = "" Or Me.txtMName.Text = "" Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to change:" & vbNewLine & vbNewLine & "Code:" & Me.txtMCode.Text & vbNewLine & "Name:" & Me.txtMName.Text & vbNewLine & "Include: " & Me.chkMInclude.Checked & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Menu change")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()

                    ' The parameters are bound in the order of the ? marks: Name, Include, then
                    ' the ID in the WHERE clause.
                    Dim sqlCom As New OleDb.OleDbCommand("UPDATE tblRSSmenu SET Name = ?, [Include] = ? WHERE (ID = ?)", sqlConn)
                    sqlCom.Parameters.AddWithValue("@Name", Me.txtMName.Text)
                    sqlCom.Parameters.AddWithValue("@Include", Me.chkMInclude.Checked)
                    sqlCom.Parameters.AddWithValue("@ID", Me.txtMCode.Text)

                    sqlCom.CommandType = CommandType.Text
                    sqlCom.ExecuteNonQuery()

                Catch
                    ErrorLogger("frmRSSExplorer_ChangeMenuData", Err())

                Finally
                    sqlConn.Close()

                End Try
                RefreshMenuData()
        End Select
    End Sub

    Private Sub btnMAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMAdd.Click
        AddMenuData()

    End Sub

    Private Sub btnMRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMRemove.Click
        DeleteMenuData()


    End Sub

    Private Sub btnMChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMChange.Click
        ChangeMenuData()
    End Sub

    Private Sub btnFRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFRefresh.Click
        RefreshFeedsData()
    End Sub
    Private Sub lvwFeeds_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFeeds.MouseDoubleClick
        ' Loads the feed whose URL is in txtFURL, which the feed list's selection handler filled
        ' on the first click of the double-click. Under On Error Resume Next every failing line is
        ' skipped. A download or parse error leaves the preview empty with a count of 0, and the
        ' wait cursor is still reset at the end.
        On Error Resume Next
        EmptyTextFealds()
        ' Repaints so that the cleared preview shows before the download blocks the UI thread.
        Me.Refresh()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' XmlTextReader accepts either a URL or a file path, and the content is fetched when Load
        ' reads from it.
        rssReader = New System.Xml.XmlTextReader(Me.txtFURL.Text)
        ' DTD declarations in the feed are skipped rather than processed.
        rssReader.DtdProcessing = System.Xml.DtdProcessing.Ignore
        rssDoc = New System.Xml.XmlDocument
        ' Read from the new, still empty document, so a feed that fails to load shows nothing of the one before.
        nodeRss = rssDoc : nodeChannel = rssDoc
        rssDoc.Load(rssReader)
        rssReader.Close()

        ' Only the RSS layout is searched: a root element named rss, then a channel element inside
        ' it. With several matches the last one wins. A feed with a differently named root leaves
        ' both nodes on the document, so no labels are filled and the count is 0.
        Dim n, i As Integer
        For i = 0 To rssDoc.ChildNodes.Count - 1
            If rssDoc.ChildNodes(i).Name = "rss" Then
                nodeRss = rssDoc.ChildNodes(i)
            End If
        Next

        For i = 0 To nodeRss.ChildNodes.Count - 1
            If nodeRss.ChildNodes(i).Name = "channel" Then
                nodeChannel = nodeRss.ChildNodes(i)

            End If
        Next

        ' Item returns Nothing for a missing child element. A channel without a language element
        ' therefore makes that line fail and be skipped, which leaves its label empty.
        lblFTitle.Text = nodeChannel.Item("title").InnerText
        lblFLanguage.Text = nodeChannel.Item("language").InnerText
        lblFLink.Text = nodeChannel.Item("link").InnerText
        lblFDescription.Text = nodeChannel.Item("description").InnerText
        lblFpubDate.Text = nodeChannel.Item("pubDate").InnerText

        ' Each item becomes a news row of title, link and pubDate. If an item lacks pubDate, only
        ' that SubItems.Add fails, and the row is still added with two columns and counted. If it
        ' lacks title, the row's Text stays empty.
        For i = 0 To nodeChannel.ChildNodes.Count - 1
            If nodeChannel.ChildNodes(i).Name = "item" Then
                nodeItem = nodeChannel.ChildNodes(i)

                rowNews = New ListViewItem
                rowNews.Text = nodeItem.Item("title").InnerText
                rowNews.SubItems.Add(nodeItem.Item("link").InnerText)
                rowNews.SubItems.Add(nodeItem.Item("pubDate").InnerText)

                lvwNews.Items.Add(rowNews)

                ' n starts at 0, as every VB Integer does, and rises once per item element, so it
                ' always equals the number of rows added.
                n = n + 1
            End If
        Next

        lblFno.Text = CStr(n)

        Me.Cursor = System.Windows.Forms.Cursors.Default


    End Sub

    Private Sub lvwFeeds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwFeeds.SelectedIndexChanged
        On Error Resume Next
        ' Fills txtFURL, which the double-click handler reads, so a feed can only be previewed
        ' after its row has been selected. On Error Resume Next skips lines that fail, as in the
        ' menu list's handler.
        Dim i As Integer = Me.lvwFeeds.SelectedItems.Item(0).Index
        Me.txtFTitle.Text = Me.lvwFeeds.Items.Item(i).SubItems(0).Text
        Me.txtFURL.Text = Me.lvwFeeds.Items.Item(i).SubItems(1).Text
        Me.cboFCode.Text = Me.lvwFeeds.Items.Item(i).SubItems(2).Text
        Me.chkFInclude.Checked = CBool(Me.lvwFeeds.Items.Item(i).SubItems(3).Text)
        '-----------------------------------
    End Sub

    Private Sub AddFeedsData()
        ' Title, URL and code must all be non-empty. The code is taken as the combo's text.
        If Me.txtFTitle.Text = "" Or Me.txtFURL.Text = "" Or Me.cboFCode.Text = "" Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to add:" & vbNewLine & vbNewLine & "Title:" & Me.txtFTitle.Text & vbNewLine & "URL:" & Me.txtFURL.Text & vbNewLine & "Code:" & Me.cboFCode.Text & vbNewLine & "Include: " & Me.chkFInclude.Checked & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Feed add")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()

                    ' The placeholders bind by position: Title, URL, MenuID, Include.
                    Dim sqlCom As New OleDb.OleDbCommand("INSERT INTO tblRSSfeeds (Title,URL,MenuID,[Include]) VALUES (?,?,?,?)", sqlConn)
                    sqlCom.Parameters.AddWithValue("@Title", Me.txtFTitle.Text)
                    sqlCom.Parameters.AddWithValue("@URL", Me.txtFURL.Text)
                    sqlCom.Parameters.AddWithValue("@MenuID", Me.cboFCode.Text)
                    sqlCom.Parameters.AddWithValue("@Include", Me.chkFInclude.Checked)

                    sqlCom.CommandType = CommandType.Text
                    sqlCom.ExecuteNonQuery()

                Catch ex As Exception
                    ExLogger("frmRSSExplorer_AddFeedsData", Err, ex)

                Finally
                    sqlConn.Close()

                End Try
                RefreshFeedsData()

        End Select
    End Sub

    Private Sub DeleteFeedsData()
        ' Acts on every selected feed row.
        If Me.lvwFeeds.SelectedItems.Count = 0 Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to delete selected data?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Feed delete")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()
                    Dim i As Integer
                    ' Rows are matched by URL, the second column, so deleting one row removes
                    ' every feed that shares its URL.
                    For i = 0 To Me.lvwFeeds.SelectedItems.Count - 1

                        'Delete records in tblRSSfeeds
                        Dim sqlComMenu As New OleDb.OleDbCommand("DELETE FROM tblRSSfeeds  WHERE URL = ?", sqlConn)
                        sqlComMenu.Parameters.AddWithValue("@URL", Me.lvwFeeds.SelectedItems.Item(i).SubItems(1).Text)
                        sqlComMenu.CommandType = CommandType.Text
                        sqlComMenu.ExecuteNonQuery()


                    Next

                Catch
                    ErrorLogger("frmRSSExplorer_DeleteFeedsData", Err())

                Finally
                    sqlConn.Close()

                End Try
                RefreshFeedsData()
        End Select
    End Sub

    Private Sub RefreshFeedsData()

        Me.txtFTitle.Text = ""
        Me.txtFURL.Text = ""
        ' Resets the code to the first menu ID when there is one, and leaves the combo untouched
        ' when the menu table is empty.
        If Me.cboFCode.Items.Count > 0 Then Me.cboFCode.SelectedIndex = 0
        Me.chkFInclude.Checked = False

        ' As with the menu data, Clear keeps the table so that Fill does not duplicate rows.
        dsFeeds.Clear()

        Try
            sqlConn.Open()
            aFeeds.Fill(dsFeeds)

        Catch ex As Exception
            ErrorLogger("frmRSSExplorer_RefreshFeedsData", Err())

        Finally
            sqlConn.Close()

        End Try

        PopulateListViewFeeds()

    End Sub

    Private Sub ChangeFeedsData()
        ' The URL is the key. The WHERE clause uses the URL box, and only title, code and Include
        ' are set. Changing the URL text therefore targets another row, or none.
        If Me.txtFTitle.Text = "" Or Me.txtFURL.Text = "" Or Me.cboFCode.Text = "" Then Exit Sub

        Dim result As MsgBoxResult
        result = MsgBox("Are You sure to change:" & vbNewLine & vbNewLine & "Title:" & Me.txtFTitle.Text & vbNewLine & "URL:" & Me.txtFURL.Text & vbNewLine & "Code:" & Me.cboFCode.Text & vbNewLine & "Include: " & Me.chkFInclude.Checked & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Feed change")

        Select Case result
            Case MsgBoxResult.Yes
                Try
                    sqlConn.Open()

                    ' The parameters are bound in the order of the ? marks: Title, MenuID,
                    ' Include, then URL for the WHERE clause.
                    Dim sqlCom As New OleDb.OleDbCommand("UPDATE tblRSSfeeds SET Title = ?, MenuID = ?, [Include] = ? WHERE (URL = ?)", sqlConn)
                    sqlCom.Parameters.AddWithValue("@Title", Me.txtFTitle.Text)
                    sqlCom.Parameters.AddWithValue("@MenuID", Me.cboFCode.Text)
                    sqlCom.Parameters.AddWithValue("@Include", Me.chkFInclude.Checked)
                    sqlCom.Parameters.AddWithValue("@URL", Me.txtFURL.Text)

                    sqlCom.CommandType = CommandType.Text
                    sqlCom.ExecuteNonQuery()

                Catch
                    ErrorLogger("frmRSSExplorer_ChangeFeedsData", Err())

                Finally
                    sqlConn.Close()

                End Try
                RefreshFeedsData()
        End Select
    End Sub

    Private Sub btnFAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAdd.Click
        AddFeedsData()
    End Sub

    Private Sub btnFChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFChange.Click
        ChangeFeedsData()
    End Sub

    Private Sub btnFRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFRemove.Click
        DeleteFeedsData()
    End Sub

    Private Sub PopulatecboCode()
        Try
            ' The codes are the menu IDs converted to strings, in table order. If the loop fails,
            ' the combo keeps the codes added before the failure.
            Me.cboFCode.Items.Clear()
            Dim i As Integer
            For i = 0 To dsMenu.Tables(0).Rows.Count - 1
                Me.cboFCode.Items.Add(dsMenu.Tables(0).Rows(i)(0).ToString)
            Next


        Catch
            ErrorLogger("frmRSSExplorer_PopulatecboCode", Err())

        End Try
    End Sub

    Private Sub lvwNews_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNews.SelectedIndexChanged
        ' Runs only when exactly one row is selected. Items are matched by title against the
        ' channel of the last loaded feed, and the first match wins. Two items with the same title
        ' both show the first one's description, and with Option Compare Text the match ignores
        ' case.
        If Me.lvwNews.SelectedItems.Count = 1 Then

            Dim i As Integer
            For i = 0 To nodeChannel.ChildNodes.Count - 1
                If nodeChannel.ChildNodes(i).Name = "item" Then
                    nodeItem = nodeChannel.ChildNodes(i)

                    ' The IsNot checks guard against items with no title or description element,
                    ' because this handler has no On Error statement.
                    If nodeItem.Item("title") IsNot Nothing AndAlso nodeItem.Item("title").InnerText = Me.lvwNews.SelectedItems(0).Text Then
                        If nodeItem.Item("description") IsNot Nothing Then
                            ' The description is usually HTML, so it is flattened to plain text
                            ' before it is shown.
                            txtContent.Text = StripHTML(nodeItem.Item("description").InnerText)
                        Else
                            txtContent.Text = ""
                        End If
                        Exit For
                    End If
                End If
            Next

        End If

    End Sub


    Private Function StripHTML(ByVal source As String) As String

        ' Converts an HTML fragment to one line of plain text in stages. Whitespace is flattened,
        ' head, script and style blocks are cut out, block and cell tags become spaces, every
        ' other tag is dropped, and entities are decoded or removed.
        Try

            ' Turning line breaks into spaces first lets the later .* patterns, which do not cross
            ' a line feed, reach across a block that spans several lines.
            Dim result As String
            ' Remove HTML Development formatting
            ' Replace line breaks with space
            ' because browsers inserts space
            result = source.Replace(vbCr, " ")
            ' Replace line breaks with space
            ' because browsers inserts space
            result = result.Replace(vbLf, " ")
            ' Remove step-formatting
            result = result.Replace(vbTab, String.Empty)
            ' Remove repeating speces becuase browsers ignore them
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                            "( )+", " ")

            ' Remove the header (prepare first by clearing attributes)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*head([^>])*>", "<head>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' The opening tags were rewritten to a bare <head> just above, and closing forms such
            ' as '< / HEAD >' are rewritten here. The removal pattern below then only has to match
            ' those exact forms.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<( )*(/)( )*head( )*>)", "</head>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' The .* is greedy. With two head blocks, everything from the first <head> to the last
            ' </head> is removed, including any text between the blocks.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<head>).*(</head>)", String.Empty, _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' remove all scripts (prepare first by clearing attributes)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*script([^>])*>", "<script>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<( )*(/)( )*script( )*>)", "</script>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' The same greedy removal applies to scripts. For
            ' 'a<script>x</script>b<script>y</script>c' the result is 'ac', because b lies between
            ' the first opening tag and the last closing tag.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<script>).*(</script>)", String.Empty, _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' remove all styles (prepare first by clearing attributes)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*style([^>])*>", "<style>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<( )*(/)( )*style( )*>)", "</style>", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Style blocks are removed the same way, after their tags were normalised by the two
            ' replacements above.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "(<style>).*(</style>)", String.Empty, _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' insert tabs in spaces of <td> tags
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*td([^>])*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' insert line breaks in places of <BR> and <LI> tags
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*br( )*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Block and cell tags are replaced by a space rather than removed, so text from
            ' neighbouring items does not run together. For example, '<li>one<li>two' becomes '
            ' one two'.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*li( )*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' insert line paragraphs (double line breaks) in place
            ' if <P>, <div> and <tr> tags
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*div([^>])*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*tr([^>])*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' This pattern also matches any tag whose name merely starts with p, such as <pre>,
            ' because [^>]* accepts any characters after the p.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<( )*p([^>])*>", " ", _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' Remove remaining tags like <a>, links, images,
            ' comments etc - anything thats enclosed inside < >
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "<[^>]*>", String.Empty, _
                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' replace special characters:
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&nbsp;", " ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' A bullet becomes a spaced asterisk, so 'a&bull;b' gives 'a * b'.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&bull;", " * ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&lsaquo;", "<", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&rsaquo;", ">", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&trade;", "(tm)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&frasl;", "/", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Entities are decoded only after all tags are gone. A decoded &lt; or &gt; therefore
            ' yields a literal < or > that no tag pattern will remove.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&lt;", "<", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&gt;", ">", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&copy;", "(c)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Named entities must be replaced before the general entity pattern below. That
            ' pattern deletes any & followed by two to six characters and a semicolon: "Tom &amp;
            ' Jerry" becomes "Tom  Jerry", and "&#8217;" disappears.
            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&reg;", "(r)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Remove all others.

            result = System.Text.RegularExpressions. _
              Regex.Replace(result, _
                       "&(.{2,6});", String.Empty, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' make line breaking consistent
            result = result.Replace(vbLf, " ")

            ' Remove extra line breaks and tabs:
            ' Prepare first to remove any whitespaces inbetween
            ' the escaped characters and remove redundant tabs inbetween linebreaks
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\r)( )+(\r)", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\t)( )+(\t)", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\t)( )+(\r)", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\r)( )+(\t)", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\r)(\t)+(\r)", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions. _
          Regex.Replace(result, _
                   "(\r)(\t)+", _
                   " ", _
                   System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' Remome redundant line breaks and tabs
            Dim breaks As String = "\r\r\r"
            Dim tabs As String = "\t\t\t\t\t"

            Dim index As Integer
            For index = 0 To result.Length - 1
                result = result.Replace(breaks, "\r\r")
                result = result.Replace(tabs, "\t\t\t\t")
                breaks = breaks & "\r"
                tabs = tabs & "\t"
            Next

            ' Thats it.
            Return result.Trim
        Catch
            ' A failure anywhere, including a Nothing source whose Replace throws, returns the
            ' input exactly as given. The caller gets the raw text instead of an exception.
            Return source
        End Try
    End Function


End Class
