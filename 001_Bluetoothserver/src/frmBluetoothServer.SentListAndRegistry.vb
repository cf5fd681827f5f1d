' Keeps a database table of Bluetooth device addresses, reads the server's options and password
' settings from the LocalMachine registry, tracks an auto-recovery flag, loads RSS feeds and turns
' HTML into plain text. The sent-list methods share sqlConn, the adapter aClientSentList and the
' dataset dsClientSentList. Each opens the connection only if it is closed and closes it in
' Finally, so a connection is never left open between calls. Each query replaces the dataset's
' earlier rows. The registry readers set form-level fields and fall back to a default when a key
' or value is missing or cannot be converted.
Option Compare Text
Imports Bluetooth.Net
Imports Bluetooth.Net.Sockets
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Xml
Imports System.Threading
Imports System.text.RegularExpressions

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a parameterised SELECT for the one address, then returns True only if at least one row
    ''' came back.
    ''' </summary>
    Private Function BTdevInSentList(ByVal BTdevAddress As BluetoothAddress) As Boolean
        'check if a particular Bluetooth device is in the sent list table
        SyncLock sqlConn
            ' Database errors are swallowed here without logging, so a failed query falls through
            ' to the row check below.
            Try
                If sqlConn.State = ConnectionState.Closed Then 'open dB connection
                    sqlConn.Open()
                End If
                Dim sqlCMD As New OleDbCommand("SELECT DeviceAddress FROM tblTMPClientSentList WHERE (DeviceAddress = ?)", sqlConn)
                sqlCMD.CommandType = System.Data.CommandType.Text
                ' OleDb binds parameters by position, so the "?" name is not used. The address is
                ' stored in its ToString text form, which PopulateNotActiveList later reads back
                ' with BluetoothAddress.Parse.
                sqlCMD.Parameters.AddWithValue("?", BTdevAddress.ToString)
                aClientSentList.SelectCommand = sqlCMD
                dsClientSentList.Clear()
                ' The result lands in the shared dsClientSentList, so this call overwrites
                ' whatever PopulateNotActiveList last loaded there.
                aClientSentList.Fill(dsClientSentList)
            Catch
            Finally
                If sqlConn.State = ConnectionState.Open Then
                    sqlConn.Close()
                End If
            End Try
        End SyncLock

        Try
            ' The row check runs after the lock is released. If the dataset has no table yet,
            ' Tables(0) throws and the Catch returns False.
            If dsClientSentList.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row of the sent list under the same lock as BTdevInSentList, so
    ''' BTdevInSentList reports False for every address afterwards. Failures are logged, not
    ''' rethrown.
    ''' </summary>
    Private Sub ClearBTdevSentList()
        SyncLock sqlConn
            Try
                If sqlConn.State = ConnectionState.Closed Then 'open dB connection
                    sqlConn.Open()
                End If
                Dim sqlDeleteAllSentList As New OleDbCommand("DELETE * FROM tblTMPClientSentList", sqlConn)
                sqlDeleteAllSentList.CommandType = CommandType.Text
                sqlDeleteAllSentList.ExecuteNonQuery()
            Catch
                ErrorLogger("frmBluetoothServer_ClearBTdevSentList", Err)
            Finally
                If sqlConn.State = ConnectionState.Open Then
                    sqlConn.Close()
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Loads every stored address into the shared dataset, turns each into a BluetoothDeviceInfo
    ''' and appends it to alNotActiveBTdevices. Then it asks RefreshDevicesList to redraw. Items are
    ''' appended to what the list already holds.
    ''' </summary>
    Private Sub PopulateNotActiveList()
        'read all devices from the list and populate the not active devices list
        Try
            If sqlConn.State = ConnectionState.Closed Then 'open dB connection
                sqlConn.Open()
            End If
            Dim sqlCMD As New OleDbCommand("SELECT DeviceAddress FROM tblTMPClientSentList", sqlConn)
            sqlCMD.CommandType = System.Data.CommandType.Text
            aClientSentList.SelectCommand = sqlCMD
            dsClientSentList.Clear()
            aClientSentList.Fill(dsClientSentList)
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_PopulateNotActiveList", Err)
        Finally
            If sqlConn.State = ConnectionState.Open Then
                sqlConn.Close()
            End If
        End Try

        Try
            Dim i As Integer
            ' If any stored address fails BluetoothAddress.Parse, the loop stops at that row.
            ' Earlier rows stay added, the Catch logs the error and RefreshDevicesList is not
            ' called.
            For i = 0 To dsClientSentList.Tables(0).Rows.Count - 1 'populate devices not active at this moment(scan)
                Dim BTdevInf As New BluetoothDeviceInfo(BluetoothAddress.Parse(dsClientSentList.Tables(0).Rows(i).Item(0).ToString))
                alNotActiveBTdevices.Add(BTdevInf)
                BTdevInf = Nothing
            Next
            RefreshDevicesList(True)
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_PopulateNotActiveList2", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Each reader catches its own errors, so a missing key for one setting leaves only that field
    ''' at its default and the remaining reads still run.
    ''' </summary>
    Private Sub ReadAllReg()
        ReadRegMoveToTray()
        ReadRegPassProtection()
        ReadRegStartServer()
        ReadRegBtTimerEnabled()
        ReadRegMenuName()
    End Sub

    Private Sub ReadRegMenuName()
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            regKey = regKey.OpenSubKey("Software\QuavoVel\BlueMarket pro\Server")
            Dim OSPVRssMenuName As Object
            OSPVRssMenuName = regKey.GetValue("RSS menu name")
            ' With Option Compare Text and late binding, a missing value (Nothing) compares equal
            ' to "" and takes the Else branch. A missing subkey makes GetValue throw on Nothing,
            ' and the Catch also leaves strRSSmenuName empty.
            If OSPVRssMenuName <> "" Then
                strRSSmenuName = CStr(OSPVRssMenuName)
            Else
                strRSSmenuName = ""
            End If
        Catch
            strRSSmenuName = ""
        End Try
    End Sub

    Private Sub ReadRegPassProtection()
        'set/unset pass protection
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim regKey2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim OSPVMpu As Object
        Dim OSPVMpp As Object
        'default is NO
        boolPasswordProtected = False
        'Get the Mpu value, if this fails then no pass is set
        Try
            regKey = regKey.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            OSPVMpu = regKey.GetValue("Mpu")
            ' If Mpu is empty or unreadable, the method exits with the flag False and
            ' strPassUserName left as it was.
            If OSPVMpu <> "" Then
                strPassUserName = CStr(OSPVMpu)
            Else
                boolPasswordProtected = False
                Exit Sub
            End If
        Catch
            boolPasswordProtected = False
            Exit Sub
        End Try

        'Get the MPP value, if this fails then no pass is set
        Try
            regKey2 = regKey2.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            OSPVMpp = regKey2.GetValue("Mpp")
            ' Protection is switched on only when both Mpu and Mpp are non-empty. If Mpu is set
            ' but Mpp is empty, strPassUserName is updated while boolPasswordProtected stays
            ' False.
            If OSPVMpp <> "" Then
                strPassPassword = CStr(OSPVMpp)
                boolPasswordProtected = True
            Else
                boolPasswordProtected = False
            End If
        Catch
            boolPasswordProtected = False
        End Try
    End Sub

    Private Sub ReadRegMoveToTray()
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim OSPVMpu As Object
        'default is NO
        boolMoveToTray = False
        Try
            regKey = regKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Options")
            OSPVMpu = regKey.GetValue("Auto move to tray")
            ' CBool(Nothing) is False, so a missing value gives False. A text value such as "True"
            ' converts, and text that is not Boolean throws and is caught as False.
            boolMoveToTray = CBool(OSPVMpu)
        Catch
            boolMoveToTray = False
        End Try
    End Sub

    Private Sub ReadRegStartServer()
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim OSPVStart As Object
        Try
            regKey = regKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Options")
            OSPVStart = regKey.GetValue("Start server")
            ' Same conversion rules as ReadRegMoveToTray: a missing value or subkey, or text that
            ' cannot be converted, leaves boolServerStart False.
            boolServerStart = CBool(OSPVStart)
        Catch
            boolServerStart = False
        End Try
    End Sub

    Private Sub ReadRegBtTimerEnabled()
        'read the reg if the BT devices search timer is enabled (the scan process)
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            regKey = regKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Timer")
            ' The Object is converted to Boolean implicitly, so a missing value gives False. A
            ' missing subkey throws on Nothing and is caught.
            boolTimerEnabled = regKey.GetValue("Enabled")
        Catch
            boolTimerEnabled = False
        End Try
    End Sub

    Private Function AutoRecovered() As Boolean
        'check if we are auto recovered
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            regKey = regKey.OpenSubKey("Software\QuavoVel\BlueMarket pro\Settings")
            Dim OSPVRterrm As Object
            OSPVRterrm = regKey.GetValue("Recovered")
            ' Reads back what WritteAutoRecovered stored. An absent value, and an absent subkey
            ' (through the Catch), both count as not recovered.
            If OSPVRterrm IsNot Nothing Then
                AutoRecovered = CBool(OSPVRterrm)
            Else
                AutoRecovered = False
            End If
        Catch
            AutoRecovered = False
        End Try
    End Function

    ''' <summary>
    ''' CreateSubKey opens the key or creates it, writable. There is no Try, so a registry access
    ''' failure propagates to the caller.
    ''' </summary>
    Private Sub WritteAutoRecovered(ByVal recovered As Boolean)
        Dim regKxxx As Microsoft.Win32.RegistryKey
        regKxxx = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Settings")
        ' A Boolean is not a registry-native type, so SetValue stores its ToString text. For
        ' example, True is written as the string "True", which AutoRecovered turns back into True
        ' with CBool.
        regKxxx.SetValue("Recovered", recovered)
    End Sub

    Private Sub DeleteRegAutoRecovered()
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\QuavoVel\BlueMarket pro\Settings", True)
            ' The key is opened writable so DeleteValue can run. A missing subkey or missing value
            ' throws, and the empty Catch ignores it. Either way, AutoRecovered returns False
            ' afterwards.
            regKey.DeleteValue("Recovered")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Loads each feed source in column 0 of dsRSSfeeds into an XmlDocument, publishes the set to
    ''' alRSSfeedsDOC, reports how many loaded, then blocks the calling thread for
    ''' BTsettings.RSSfeedsTimer milliseconds.
    ''' </summary>
    Private Sub ReadRSSfeeds()
        AddToList("Reading RSS feeds...", ObexStatusCode.NoContent)

        Dim alTMP As New System.Collections.ArrayList

        Dim Feedxml As Xml.XmlDocument
        Dim FeedxmlReader As Xml.XmlTextReader
        Dim intRSScounter As Int16 = 0

        Dim i As Int16
        For i = 0 To dsRSSfeeds.Tables(0).Rows.Count - 1
            Feedxml = New Xml.XmlDocument
            ' The first column of each row is handed to XmlTextReader as a URL or file path. DTDs
            ' are ignored so documents that declare one still load.
            FeedxmlReader = New Xml.XmlTextReader(dsRSSfeeds.Tables(0).Rows(i).Item(0).ToString)
            FeedxmlReader.DtdProcessing = DtdProcessing.Ignore
            ' A failed load is logged, but the empty XmlDocument is still added, so alRSSfeedsDOC
            ' keeps one entry per row in row order. For example, with 3 rows where one fails, the
            ' list holds 3 documents and the message reports 2 channels.
            Try
                Feedxml.Load(FeedxmlReader)
                intRSScounter += 1
            Catch ex As Exception
                ErrorLogger("frmBluetoothServer_ReadRSSfeeds", Err)
            End Try
            alTMP.Add(Feedxml)
        Next

        ' The new list is assigned only after the loop, so alRSSfeedsDOC is not replaced by a
        ' partly filled list.
        alRSSfeedsDOC = alTMP

        AddToList("RSS reading feeds ended! Total channels: " & intRSScounter, ObexStatusCode.NoContent)
        AddToLog(eBTStatus.na, "RSS reading feeds ended! Total channels: " & intRSScounter, "")

        Thread.Sleep(BTsettings.RSSfeedsTimer)
    End Sub

    ''' <summary>
    ''' Turns an HTML fragment into one line of text in a fixed order: flatten whitespace, drop
    ''' head/script/style blocks, turn block tags into spaces, delete other tags, then decode or
    ''' drop entities. For example, "&lt;p&gt;Hi&amp;nbsp;&lt;b&gt;you&lt;/b&gt;&lt;/p&gt;" becomes
    ''' " Hi&amp;nbsp;you", then " Hi you", then "Hi you" after Trim.
    ''' </summary>
    Private Function StripHTML(ByVal source As String) As String
        Try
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
            ' Remove repeating spaces because browsers ignore them
            result = System.Text.RegularExpressions.Regex.Replace(result, "( )+", " ")

            ' Remove the header (prepare first by clearing attributes)
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*head([^>])*>", "<head>", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<( )*(/)( )*head( )*>)", "</head>", RegexOptions.IgnoreCase)
            ' ".*" is greedy, and carriage returns and line feeds were already turned into spaces,
            ' so the match runs from the first <head> to the last </head>. For example,
            ' "<head>a</head>b<head>c</head>d" leaves "d". The script and style rules below behave
            ' the same way.
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<head>).*(</head>)", String.Empty, RegexOptions.IgnoreCase)

            ' remove all scripts (prepare first by clearing attributes)
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*script([^>])*>", "<script>", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<( )*(/)( )*script( )*>)", "</script>", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<script>).*(</script>)", String.Empty, RegexOptions.IgnoreCase)

            ' remove all styles (prepare first by clearing attributes)
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*style([^>])*>", "<style>", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<( )*(/)( )*style( )*>)", "</style>", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(<style>).*(</style>)", String.Empty, RegexOptions.IgnoreCase)

            ' replace <td> tags with spaces
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*td([^>])*>", " ", RegexOptions.IgnoreCase)

            ' replace <BR> and <LI> tags with spaces
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*br( )*>", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*li( )*>", " ", RegexOptions.IgnoreCase)

            ' replace <P>, <DIV> and <TR> tags with spaces
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*div([^>])*>", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*tr([^>])*>", " ", RegexOptions.IgnoreCase)
            ' This pattern matches any tag whose name begins with p, such as <pre> or <param>, and
            ' turns it into a space. Closing tags like </p> are not matched here and are removed
            ' by the generic tag rule.
            result = System.Text.RegularExpressions.Regex.Replace(result, "<( )*p([^>])*>", " ", RegexOptions.IgnoreCase)

            ' Remove remaining tags like <a>, links, images,
            ' comments etc - anything that's enclosed inside < >
            result = System.Text.RegularExpressions.Regex.Replace(result, "<[^>]*>", String.Empty, RegexOptions.IgnoreCase)

            ' replace special characters:
            result = System.Text.RegularExpressions.Regex.Replace(result, "&nbsp;", " ", RegexOptions.IgnoreCase)
            ' Entities are decoded only after all tags are removed, so a decoded "<" or ">" from
            ' &lt; or &gt; is kept as text rather than stripped as a tag.
            result = System.Text.RegularExpressions.Regex.Replace(result, "&bull;", " * ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&lsaquo;", "<", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&rsaquo;", ">", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&trade;", "(tm)", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&frasl;", "/", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&lt;", "<", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&gt;", ">", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "&copy;", "(c)", RegexOptions.IgnoreCase)
            ' After these named replacements, any remaining "&" followed by 2 to 6 characters and
            ' ";" is deleted. For example, "&amp;" disappears instead of becoming "&".
            result = System.Text.RegularExpressions.Regex.Replace(result, "&reg;", "(r)", RegexOptions.IgnoreCase)

            ' Remove all others. More can be added, see
            ' http://hotwired.lycos.com/webmonkey/reference/special_characters/
            result = System.Text.RegularExpressions.Regex.Replace(result, "&(.{2,6});", String.Empty, RegexOptions.IgnoreCase)

            ' make line breaking consistent
            result = result.Replace(vbLf, " ")

            ' Remove extra line breaks and tabs:
            ' replace over 2 breaks with 2 and over 4 tabs with 4.
            ' Prepare first to remove any whitespaces inbetween
            ' the escaped characters and remove redundant tabs inbetween linebreaks
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\r)( )+(\r)", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\t)( )+(\t)", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\t)( )+(\r)", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\r)( )+(\t)", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\r)(\t)+(\r)", " ", RegexOptions.IgnoreCase)
            result = System.Text.RegularExpressions.Regex.Replace(result, "(\r)(\t)+", " ", RegexOptions.IgnoreCase)

            ' Remove redundant tags
            Dim breaks As String = "\r\r\r"
            ' VB string literals have no escape sequences, so these hold the literal texts
            ' backslash-r and backslash-t, repeated.
            Dim tabs As String = "\t\t\t\t\t"
            ' Runs once per character of the result. Each pass replaces the current run with the
            ' two- or four-unit text, then lengthens the searched run by one unit.
            For index As Integer = 0 To result.Length - 1
                result = result.Replace(breaks, "\r\r")
                result = result.Replace(tabs, "\t\t\t\t")
                breaks = breaks & "\r"
                tabs = tabs & "\t"
            Next

            ' that's it.
            Return result.Trim

        Catch
            ' Any exception returns the input unchanged. A Nothing source fails on the first
            ' Replace, so Nothing comes back.
            Return source
        End Try
    End Function

End Class
