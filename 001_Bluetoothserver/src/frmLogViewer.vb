' Shows the server log file, kept next to the executable, in a list box with its newest line
' first, along with whether the file exists and its size in megabytes. On load the form turns
' tooltips on or off from a registry flag, updates the file labels and reads the log only if it is
' under 1,000,000 bytes. Refresh reads larger files only after asking. Reading first measures the
' whole file's character count to size the progress bar, then reads it line by line. Both steps
' use the shared reader field, and each closes the reader before the next one opens it.
Option Compare Text
Option Explicit On
Imports Microsoft.Win32
Public Class frmLogViewer
    Dim strFilePath As String = Application.StartupPath & "\ServerLog.txt"
    Dim sr As IO.StreamReader
    Dim line As String
    Dim fileInfo As New IO.FileInfo(strFilePath)

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ReadLog()
        lstLog.Items.Clear()

        If Not System.IO.File.Exists(strFilePath) Then Exit Sub

        With ProgressBar1
            .Value = 0
            ' The maximum is the total character count including line breaks, but each step below
            ' adds only the line's own length, so the bar stops short of full. For example, lines
            ' "ab" and "cde" with CRLF endings give a maximum of 9 and a final value of 5.
            .Maximum = fTextLength()
            .Visible = True
        End With
        lstLog.BeginUpdate()
        Try
            sr = New IO.StreamReader(strFilePath)


            Do
                line = sr.ReadLine
                If Not line Is Nothing Then
                    lstLog.Items.Insert(0, line) ' insert each line at the top of the listbox
                    Try
                        ProgressBar1.Value += line.Length
                    Catch EX As Exception
                        ' If the new value would pass the maximum, the bar is hidden and reading
                        ' carries on.
                        ProgressBar1.Visible = False
                    End Try
                End If
            Loop Until line Is Nothing
        Catch
            ErrorLogger("frmLogViewer_ReadLog", Err)
        Finally
            If Not sr Is Nothing Then sr.Close()
            ProgressBar1.Visible = False
        End Try
        lstLog.EndUpdate()
    End Sub

    Private Function fTextLength() As Integer
        If Not System.IO.File.Exists(strFilePath) Then
            Exit Function
        End If
        Try
            sr = New System.IO.StreamReader(strFilePath)
            Return sr.ReadToEnd().Length
        Catch
            Return 0
        Finally
            If Not sr Is Nothing Then sr.Close()
        End Try
    End Function

    Private Sub frmLogViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.Active = fReadShowHelpHints()
        ReadLogFileInfo()

        Try
            ' FileInfo.Length throws when the file is missing, and the empty Catch below absorbs
            ' that.
            If fileInfo.Length < 1000000 Then
                ReadLog()
            End If
        Catch ex As Exception
            'Error dispalyed by main window/ not nessasary to dispalyed it twice
        End Try

    End Sub

    Private Sub ReadLogFileInfo()
        Try
            fileInfo.Refresh()
            lblLogFileExists.Text = fileInfo.Exists.ToString
            ' Divides the byte count by 1024^2 and rounds to two places, so 1,572,864 bytes shows
            ' as 1.5 MB. A missing file makes Length throw, which lands in the Catch.
            lblLogFileLength.Text = Decimal.Round(New Decimal(fileInfo.Length / 1024 ^ 2), 2) & " MB"
        Catch ex As Exception
            lblLogFileExists.Text = "False"
            lblLogFileLength.Text = "0 MB"
        End Try
    End Sub

    Private Function fReadShowHelpHints() As Boolean
        Dim baseReg As RegistryKey = Registry.LocalMachine

        Try
            baseReg = baseReg.OpenSubKey("Software\DORLALIA Software Co\BlueMarket pro\Server")
            Dim regValue As Object
            ' If the subkey is absent, OpenSubKey returns Nothing and this call throws, so the
            ' Catch returns False.
            regValue = baseReg.GetValue("ShowHelpHints")
            If Not regValue Is Nothing Then
                Return CBool(regValue)
            Else
                Return False
            End If
        Catch
            Return False
        Finally
            ' Only a subkey that was opened gets closed; the shared LocalMachine root is left
            ' open.
            If Not baseReg Is Nothing AndAlso Not baseReg Is Registry.LocalMachine Then baseReg.Close()
        End Try
    End Function

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

    Private Sub RefreshData()

        ReadLogFileInfo()

        If fileInfo.Exists AndAlso fileInfo.Length > 1000000 Then
            Select Case MsgBox("File is bigger then 1MB, and could need more time to open it." & vbNewLine & vbNewLine & _
            "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, _
            "Opening log file")
                ' The log is read only when the answer is Yes; any other answer leaves the list
                ' unchanged.
                Case MsgBoxResult.Yes
                    ReadLog()
            End Select
        Else
            ReadLog()
        End If


    End Sub

    Private Sub btnClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLog.Click
        Select Case MsgBox("Delete log file enteries?", MsgBoxStyle.Critical + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, "Clear log")
            Case MsgBoxResult.Yes
                ' Deletes the file itself, then empties the list and re-reads the file info so the
                ' labels show the file as missing.
                IO.File.Delete(strFilePath)
                MsgBox("Log clear!", MsgBoxStyle.Information, "Clear log")
                lstLog.Items.Clear()
                ReadLogFileInfo()
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub frmLogViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        sr = Nothing
    End Sub
End Class
