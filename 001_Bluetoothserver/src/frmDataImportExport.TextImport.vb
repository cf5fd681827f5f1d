' Loads a pipe-delimited text export back into database tables, choosing the target table from the
' suffix of the file name. ImportText reads the whole file into one string and walks it field by
' field with InStr and Mid. It converts each field to its column's type and hands each complete
' record to an Update...TXT method, which inserts one row through the form's shared OleDb
' connection sqlConn. ProgressBar1 also serves as the record cursor: its Value holds the end
' position of the last accepted record, and the parse loops compare against it to decide when to
' stop. Option Compare Text makes string comparisons case-insensitive, so the suffix checks match
' in any letter case.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class frmDataImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field, including the last one of each record, must end with "|". Nothing else
    ''' separates records, so record boundaries come only from counting fields. Any character
    ''' between a record's last "|" and the next field, such as a line break, becomes part of the
    ''' next record's first field. Trace for a _COD file holding "A|B|": Z=1, I=2, contact="A"; Z=3,
    ''' I=4, code="B". I=4 is above Value 0, so the row is inserted and Value becomes 4; then 4 &lt;
    ''' 4 is false and the loop ends.
    ''' </summary>
    Private Sub ImportText(ByVal strFilePath As String)

        Dim objTextStream As System.IO.StreamReader
        Dim I As Integer
        Dim Z As Integer
        Dim strDevsData As String
        Dim strDlogData As String
        Dim strRSLogData As String
        Dim strTimeData As String
        Dim strRADdata As String
        Dim strRSSMdata As String
        Dim strRSSFdata As String
        Dim strCODdata As String
        Dim strCMPdata As String
        Dim strDelimiter As String

        ' The file is opened before On Error Resume Next takes effect, so a missing or locked file
        ' raises an exception to the caller instead of being skipped.
        objTextStream = IO.File.OpenText(strFilePath)
        ' The field separator. A "|" inside a value is not escaped, so it would split that value
        ' and shift every later field of the record one place.
        strDelimiter = "|"

        ' From here on, a runtime error skips only the failing statement, and parsing goes on.
        ' Examples are CDate on text that is not a date, or Mid with a negative length when no "|"
        ' is found. The failed assignment's target keeps what it held before. For the loops'
        ' locals this can be the previous record's value, because a Dim with no initializer inside
        ' a loop does not reset on each pass.
        On Error Resume Next
        'Devs
        If InStr(strFilePath, "_DEVS.txt", CompareMethod.Text) > 0 Then
            ' The whole file becomes one string. All positions below are 1-based, as InStr and Mid
            ' use them.
            strDevsData = objTextStream.ReadToEnd

            ' Maximum is the character count, so Value can take any position InStr returns within
            ' this string.
            With ProgressBar1
                .Value = 0
                .Maximum = strDevsData.Length
                .Visible = True
            End With

            ' The loop runs while the last accepted "|" lies before the end of the text. A file
            ' ending exactly on its final "|" stops here; trailing characters force one more pass,
            ' which ends at the end-of-record check.
            Do While I < strDevsData.Length
                Dim strID As String
                Dim strName As String
                Dim intClass As Integer
                Dim dtLastSeen As Date
                Dim dtLastUsed As Date
                Dim boolRemembered As Boolean
                Dim boolAuthenticated As Boolean
                Dim boolConnected As Boolean
                Dim boolIgnore As Boolean

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                ' The length I - Z takes the text between the two separators. An empty field gives
                ' "", while I = 0 gives a negative length, which raises an error that is resumed
                ' past.
                strID = Mid(strDevsData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                strName = Mid(strDevsData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                ' An empty or non-numeric field makes CInt raise; the error is resumed and
                ' intClass keeps its prior value.
                intClass = CInt(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                ' CDate parses with the current culture's date rules, so the file's dates must be
                ' in a form that this machine's culture accepts.
                dtLastSeen = CDate(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                dtLastUsed = CDate(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where 0
                ' gives False and any other number gives True.
                boolRemembered = CBool(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                boolAuthenticated = CBool(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                boolConnected = CBool(Mid(strDevsData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDevsData, strDelimiter, CompareMethod.Text)
                boolIgnore = CBool(Mid(strDevsData, Z, I - Z))

                ' I = 0 means the final field had no closing "|", so the record is incomplete.
                ' Leaving the loop here keeps that partial record out of the table. An earlier
                ' field without its "|" starts the search over at position 1, so the record then
                ' ends no later than the last one did, as the bar's value holds.
                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                'UpdateDevices
                UpdateDevsTXT(strID, strName, CInt(intClass), dtLastSeen, dtLastUsed, boolRemembered, boolAuthenticated, boolConnected, boolIgnore)

                ' Storing the accepted record's closing "|" advances the bar and also sets the
                ' floor that the next record's end must pass.
                ProgressBar1.Value = I
            Loop

            ProgressBar1.Visible = False
        End If

        ' Each section parses from position 1, so the cursor is reset before the next suffix is
        ' tested. Only a branch whose suffix is in the path reads the stream; a second ReadToEnd
        ' on a stream already read to its end would return an empty string.
        Z = 0
        I = 0

        'DLOG
        If InStr(strFilePath, "_DLOG.txt", CompareMethod.Text) > 0 Then
            ' Eight fields per record: date, status, found count, active count, inactive count,
            ' message, success flag and radio name.
            strDlogData = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strDlogData.Length
                .Visible = True
            End With

            Do While I < strDlogData.Length
                Dim dtDateTime As Date
                Dim intStatusID As Short
                Dim intDevFound As Integer
                Dim intDevActive As Integer
                Dim intDevInactive As Integer
                Dim strMessage As String
                Dim boolSuccess As Boolean
                Dim strRadioName As String

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                dtDateTime = CDate(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                intStatusID = CShort(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                intDevFound = CInt(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                intDevActive = CInt(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                intDevInactive = CInt(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                ' The message is taken as plain text, so it may be empty but must not contain "|".
                strMessage = (Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                boolSuccess = CBool(Mid(strDlogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strDlogData, strDelimiter, CompareMethod.Text)
                strRadioName = CStr(Mid(strDlogData, Z, I - Z))

                ' This is the same end-of-record test as in the device section. The eighth field
                ' must have its closing "|", and that "|" must lie past the last accepted record.
                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                ' Each row is inserted on its own. A failed insert is caught and logged inside
                ' UpdateLogDTXT, and the loop moves on to the next record.
                UpdateLogDTXT(dtDateTime, intStatusID, intDevFound, intDevActive, intDevInactive, strMessage, boolSuccess, strRadioName)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0
        'RSLOG
        If InStr(strFilePath, "_RSLOG.txt", CompareMethod.Text) > 0 Then
            ' Eight fields per record: date, status, device ID, file name, file size, message,
            ' Obex status and radio name.
            strRSLogData = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strRSLogData.Length
                .Visible = True
            End With

            Do While I < strRSLogData.Length
                Dim dtDateTime As Date
                Dim intStatusID As Short
                Dim strDeviceID As String
                Dim strFileName As String
                Dim intFileSize As Integer
                Dim strMessage As String
                Dim intObexStatus As Short
                Dim strRadioName As String


                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                dtDateTime = CDate(Mid(strRSLogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                intStatusID = CShort(Mid(strRSLogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                strDeviceID = Mid(strRSLogData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                strFileName = Mid(strRSLogData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                ' The file size must fit in an Integer; a larger number makes CInt raise, and the
                ' previous value is kept.
                intFileSize = CInt(Mid(strRSLogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                strMessage = Mid(strRSLogData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                intObexStatus = CShort(Mid(strRSLogData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRSLogData, strDelimiter, CompareMethod.Text)
                strRadioName = CStr(Mid(strRSLogData, Z, I - Z))

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateLogRSTXT(dtDateTime, intStatusID, strDeviceID, strFileName, intFileSize, strMessage, intObexStatus, strRadioName)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0
        'TIME
        If InStr(strFilePath, "_TIME.txt", CompareMethod.Text) > 0 Then
            ' Six fields per record, starting with the sending period rather than a date.
            strTimeData = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strTimeData.Length
                .Visible = True
            End With

            Do While I < strTimeData.Length
                Dim intSendingPeriod As Short
                Dim dtDateTime As Date
                Dim intSendTo As Short
                Dim strDeviceID As String
                Dim intSendingFileType As Short
                Dim strFileToSend As String

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                intSendingPeriod = CShort(Mid(strTimeData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                dtDateTime = CDate(Mid(strTimeData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                intSendTo = CShort(Mid(strTimeData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                strDeviceID = Mid(strTimeData, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                intSendingFileType = CShort(Mid(strTimeData, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strTimeData, strDelimiter, CompareMethod.Text)
                strFileToSend = Mid(strTimeData, Z, I - Z)

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateTimerTXT(intSendingPeriod, dtDateTime, intSendTo, strDeviceID, intSendingFileType, strFileToSend)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False

            ' The stream is closed inside this branch, and the Close at the end of the method runs
            ' as well.
            objTextStream.Close()
        End If

        Z = 0
        I = 0
        'RADIO
        If InStr(strFilePath, "_RAD.txt", CompareMethod.Text) > 0 Then
            ' Nine fields per record; both the class and the friendly-name field are converted
            ' with CInt.
            strRADdata = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strRADdata.Length
                .Visible = True
            End With

            Do While I < strRADdata.Length
                Dim strRadID As String
                Dim strRadName As String
                Dim intRadClass As Integer
                Dim intRadFriendlyName As Integer
                Dim boolRadFirstUse As Boolean
                Dim intMaxDevices As Integer
                Dim intStatusID As Short
                Dim boolSelected As Boolean
                Dim intActionID As Short

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                strRadID = Mid(strRADdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                strRadName = Mid(strRADdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                intRadClass = CInt(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                intRadFriendlyName = CInt(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                boolRadFirstUse = CBool(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                intMaxDevices = CInt(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                intStatusID = CShort(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                boolSelected = CBool(Mid(strRADdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strRADdata, strDelimiter, CompareMethod.Text)
                intActionID = CShort(Mid(strRADdata, Z, I - Z))

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateRadioTXT(strRadID, strRadName, intRadClass, intRadFriendlyName, boolRadFirstUse, intMaxDevices, intStatusID, boolSelected, intActionID)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0
        'RSSM
        If InStr(strFilePath, "_RSSM.txt", CompareMethod.Text) > 0 Then
            ' Three fields per record: link, name and visible flag. A record is complete only when
            ' its third field has its closing "|".
            strRSSMdata = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strRSSMdata.Length
                .Visible = True
            End With

            Do While I < strRSSMdata.Length
                Dim strLink As String
                Dim strName As String
                Dim boolVisible As Boolean

                Z = I + 1
                I = InStr(Z, strRSSMdata, strDelimiter, CompareMethod.Text)
                strLink = Mid(strRSSMdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSSMdata, strDelimiter, CompareMethod.Text)
                strName = Mid(strRSSMdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSSMdata, strDelimiter, CompareMethod.Text)
                boolVisible = CBool(Mid(strRSSMdata, Z, I - Z))

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateRSSmenuTXT(strLink, strName, boolVisible)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0

        'RSSF
        If InStr(strFilePath, "_RSSF.txt", CompareMethod.Text) > 0 Then
            strRSSFdata = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strRSSFdata.Length
                .Visible = True
            End With

            Do While I < strRSSFdata.Length
                Dim strLinkRssFeeds As String
                Dim strNameRssFeeds As String
                Dim strReadDate As String
                Dim boolReadRssFeeds As Boolean

                Z = I + 1
                I = InStr(Z, strRSSFdata, strDelimiter, CompareMethod.Text)
                strLinkRssFeeds = Mid(strRSSFdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSSFdata, strDelimiter, CompareMethod.Text)
                strNameRssFeeds = Mid(strRSSFdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSSFdata, strDelimiter, CompareMethod.Text)
                ' The read date stays text and is not converted with CDate, so whatever the field
                ' holds is passed through unchanged.
                strReadDate = Mid(strRSSFdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strRSSFdata, strDelimiter, CompareMethod.Text)
                boolReadRssFeeds = CBool(Mid(strRSSFdata, Z, I - Z))

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateRSSfeedsTXT(strLinkRssFeeds, strNameRssFeeds, strReadDate, boolReadRssFeeds)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0

        'COD
        If InStr(strFilePath, "_COD.txt", CompareMethod.Text) > 0 Then
            ' Two text fields per record, contact and code. Neither goes through a conversion, so
            ' only a missing "|" or a record ending no further than the last one stops the loop
            ' early.
            strCODdata = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strCODdata.Length
                .Visible = True
            End With

            Do While I < strCODdata.Length
                Dim strPersonalCodesContact As String
                Dim strPersonalCodesCode As String

                Z = I + 1
                I = InStr(Z, strCODdata, strDelimiter, CompareMethod.Text)
                strPersonalCodesContact = Mid(strCODdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strCODdata, strDelimiter, CompareMethod.Text)
                strPersonalCodesCode = Mid(strCODdata, Z, I - Z)

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdatePersonalCodesTXT(strPersonalCodesContact, strPersonalCodesCode)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
        End If

        Z = 0
        I = 0

        'CMP
        If InStr(strFilePath, "_CMP.txt", CompareMethod.Text) > 0 Then
            ' Six fields per record: campaign ID, start date, end date, target, message and
            ' selected flag.
            strCMPdata = objTextStream.ReadToEnd

            With ProgressBar1
                .Value = 0
                .Maximum = strCMPdata.Length
                .Visible = True
            End With

            Do While I < strCMPdata.Length
                Dim intCampaignID As Short
                Dim dapCampaignStart As Date
                Dim dapCampaignEnd As Date
                Dim intCampaignTarget As Short
                Dim strMessage As String
                Dim boolSelected As Boolean

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                ' The ID and the target use CShort, so values outside the Short range raise and
                ' keep the earlier value.
                intCampaignID = CShort(Mid(strCMPdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                dapCampaignStart = CDate(Mid(strCMPdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                dapCampaignEnd = CDate(Mid(strCMPdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                intCampaignTarget = CShort(Mid(strCMPdata, Z, I - Z))

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                strMessage = Mid(strCMPdata, Z, I - Z)

                Z = I + 1
                I = InStr(Z, strCMPdata, strDelimiter, CompareMethod.Text)
                boolSelected = CBool(Mid(strCMPdata, Z, I - Z))

                If I = 0 Or I <= ProgressBar1.Value Then Exit Do

                UpdateCampaignsTXT(intCampaignID, dapCampaignStart, dapCampaignEnd, intCampaignTarget, strMessage, boolSelected)

                ProgressBar1.Value = I
            Loop
            ProgressBar1.Visible = False
            ' The stream is closed here and again on the method's last line.
            objTextStream.Close()
        End If

        ' Every path through the method reaches this line, so the stream opened at the top is
        ' closed whether or not any suffix matched.
        objTextStream.Close()
    End Sub
    ''' <summary>
    ''' Inserts one device row. It opens sqlConn, which the form shares, and closes it in Finally
    ''' whether or not the insert worked, so each call leaves the connection closed for the next
    ''' record's call.
    ''' </summary>
    Private Sub UpdateDevsTXT(ByVal strID As String, ByVal strName As String, ByVal intClass As Integer, ByVal dtLastSeen As Date, ByVal dtLastUsed As Date, ByVal boolRemembered As Boolean, ByVal boolAuthenticated As Boolean, ByVal boolConnected As Boolean, ByVal boolIgnore As Boolean)
        Try
            sqlConn.Open()
            Dim sqlCmd As OleDbCommand
            ' OleDb binds "?" placeholders by position, not by name, so the Add calls must stay in
            ' the same order as the column list; the @ names are only labels. Ignore is bracketed
            ' so the SQL reads it as a column name rather than a keyword.
            sqlCmd = New OleDbCommand("INSERT INTO tblBTDevices (ID,Name,Class,LastSeen,LastUsed,Remembered,Authenticated,Connected,[Ignore]) VALUES (?,?,?,?,?,?,?,?,?)", sqlConn)
            sqlCmd.Parameters.AddWithValue("@ID", strID)
            sqlCmd.Parameters.AddWithValue("@Name", strName)
            sqlCmd.Parameters.AddWithValue("@Class", intClass)
            ' Dates are added with an explicit OleDbType.Date instead of AddWithValue, so the
            ' provider receives them typed as dates.
            sqlCmd.Parameters.Add("@LastSeen", OleDbType.Date).Value = dtLastSeen
            sqlCmd.Parameters.Add("@LastUsed", OleDbType.Date).Value = dtLastUsed
            sqlCmd.Parameters.AddWithValue("@Remembered", boolRemembered)
            sqlCmd.Parameters.AddWithValue("@Authenticated", boolAuthenticated)
            sqlCmd.Parameters.AddWithValue("@Connected", boolConnected)
            sqlCmd.Parameters.AddWithValue("@Ignore", boolIgnore)

            sqlCmd.CommandType = CommandType.Text
            sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any exception from Open or from the insert is logged under this tag together with
            ' the exception, and the record is dropped. Nothing propagates back to ImportText, so
            ' the import goes on with the next record.
            ExLogger("frmDataImportExport_UpdateDevsTXT", Err, ex)
        Finally
            ' Runs after both success and failure, so the next call's Open starts from a closed
            ' connection.
            sqlConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one row into tblBTLogD, using the same open, insert and close cycle as
    ''' UpdateDevsTXT.
    ''' </summary>
    Private Sub UpdateLogDTXT(ByVal dtDateTime As Date, ByVal intStatusID As Short, ByVal intDevFound As Integer, ByVal intDevActive As Integer, ByVal intDevInactive As Integer, ByVal strMessage As String, ByVal boolSuccess As Boolean, ByVal strRadioName As String)
        Try
            sqlConn.Open()
            Dim sqlCmd As OleDbCommand
            ' [DateTime] is bracketed so it reads as a column name. The eight placeholders are
            ' filled in the order of the Add calls below.
            sqlCmd = New OleDbCommand("INSERT INTO tblBTLogD ([DateTime],StatusID,DevFound,DevActive,DevInactive,Message,Success,BtRadioName) VALUES (?,?,?,?,?,?,?,?)", sqlConn)
            sqlCmd.Parameters.Add("@DateTime", OleDbType.Date).Value = dtDateTime
            sqlCmd.Parameters.AddWithValue("@StatusID", intStatusID)
            sqlCmd.Parameters.AddWithValue("@DevFound", intDevFound)
            sqlCmd.Parameters.AddWithValue("@DevActive", intDevActive)
            sqlCmd.Parameters.AddWithValue("@DevInactive", intDevInactive)
            sqlCmd.Parameters.AddWithValue("@Message", strMessage)
            sqlCmd.Parameters.AddWithValue("@Success", boolSuccess)
            sqlCmd.Parameters.AddWithValue("@BtRadioName", strRadioName)

            sqlCmd.CommandType = CommandType.Text
            sqlCmd.ExecuteNonQuery()
        Catch
            ' Failures are logged through Err rather than an exception object. The row is skipped
            ' and the import goes on.
            ErrorLogger("frmDataImportExport_UpdateLogDTXT", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one row into tblBTLogRS, with one connection open and close per call.
    ''' </summary>
    Private Sub UpdateLogRSTXT(ByVal dtDateTime As Date, ByVal intStatusID As Short, ByVal strDeviceID As String, ByVal strFileName As String, ByVal intFileSize As Integer, ByVal strMessage As String, ByVal intObexStatus As Short, ByVal strRadioName As String)
        Try
            sqlConn.Open()
            Dim sqlCmd As OleDbCommand
            ' [DateTime] is bracketed like in tblBTLogD. FileSize receives the Integer parsed by
            ' ImportText, and ObexStatus receives a Short.
            sqlCmd = New OleDbCommand("INSERT INTO tblBTLogRS ([DateTime],StatusID,DeviceID,FileName,FileSize,Message,ObexStatus,BtRadioName) VALUES (?,?,?,?,?,?,?,?)", sqlConn)
            sqlCmd.Parameters.Add("@DateTime", OleDbType.Date).Value = dtDateTime
            sqlCmd.Parameters.AddWithValue("@StatusID", intStatusID)
            sqlCmd.Parameters.AddWithValue("@DeviceID", strDeviceID)
            sqlCmd.Parameters.AddWithValue("@FileName", strFileName)
            sqlCmd.Parameters.AddWithValue("@FileSize", intFileSize)
            sqlCmd.Parameters.AddWithValue("@Message", strMessage)
            sqlCmd.Parameters.AddWithValue("@ObexStatus", intObexStatus)
            sqlCmd.Parameters.AddWithValue("@BtRadioName", strRadioName)

            sqlCmd.CommandType = CommandType.Text
            sqlCmd.ExecuteNonQuery()
        Catch
            ErrorLogger("frmDataImportExport_UpdateLogRSTXT", Err)
        Finally
            sqlConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one tblBTTimer row. The period, target and file-type numbers are stored exactly as
    ''' parsed, with no range check here.
    ''' </summary>
    Private Sub UpdateTimerTXT(ByVal intSendingPeriod As Short, ByVal dtDateTime As Date, ByVal intSendTo As Short, ByVal strDeviceID As String, ByVal intSendingFileType As Short, ByVal strFileToSend As String)
        Try
            sqlConn.Open()
            Dim sqlCmd As OleDbCommand
            ' The six placeholders map by position to SendingPeriod, [DateTime], SendTo, DeviceID,
            ' SendingFileType and FileToSend, so the Add order below must match.
            sqlCmd = New OleDbCommand("INSERT INTO tblBTTimer (SendingPeriod,[DateTime],SendTo,DeviceID,SendingFileType,FileToSend) VALUES (?,?,?,?,?,?)", sqlConn)
            sqlCmd.Parameters.AddWithValue("@SendingPeriod", intSendingPeriod)
            sqlCmd.Parameters.Add("@DateTime", OleDbType.Date).Value = dtDateTime
            sqlCmd.Parameters.AddWithValue("@SendTo", intSendTo)
            sqlCmd.Parameters.AddWithValue("@DeviceID", strDeviceID)
            sqlCmd.Parameters.AddWithValue("@SendingFileType", intSendingFileType)
            sqlCmd.Parameters.AddWithValue("@FileToSend", strFileToSend)
            sqlCmd.CommandType = CommandType.Text
            sqlCmd.ExecuteNonQuery()

        Catch
            ' A failed insert is logged under this tag, and the timer entry is skipped.
            ErrorLogger("frmDataImportExport_UpdateTimerTXT", Err)
        Finally
            ' Closing here keeps the connection closed between records, because each call opens it
            ' again.
            sqlConn.Close()
        End Try
    End Sub
End Class
