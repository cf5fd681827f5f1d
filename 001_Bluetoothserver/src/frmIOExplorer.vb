' Lets the user browse and manage an inbox folder and an outbox folder whose paths come from the
' clsBT settings object, listing inbox files in one list box and outbox files in another. The
' outbox view is either the outbox root or one of its subfolders, chosen in cboPhonesList, where
' index 0 is always the root entry and every other item is a subfolder name. Handlers copy files
' in, delete selected files, open a file with its associated program on double-click, and add or
' delete subfolders, then re-read the affected folder so the lists match the disk. Option Compare
' Text makes the string comparison in btnAddPhone_Click case-insensitive.
Option Compare Text
Imports System.ComponentModel

Public Class frmIOExplorer

    Private BTsettings As New clsBT()
    ''' <summary>
    ''' Full paths from the last inbox read; the index fields below are loop counters kept at class
    ''' level, and only the file names are shown in the lists.
    ''' </summary>
    Private strIFiles() As String
    Private iIFiles As Integer
    Private strOFiles() As String
    Private iOFiles As Integer
    Private strOFolders() As String
    Private iOFolders As Integer

    Private Sub frmIOExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.Active = BTsettings.ShowHelpHints
        ' Folders are read before the combo index is set to 0, since that index only exists once
        ' the root entry has been added.
        ReadOutboxFolders()
        ReadInboxFiles()
        ReadOutboxFiles()
        ' Moving the selection from none to the root entry raises SelectedIndexChanged, which
        ' reloads the root outbox files a second time.
        cboPhonesList.SelectedIndex = 0
    End Sub

    Private Sub ReadInboxFiles()
        'Gets all files in INBOX folder and put them into listbox
        lstInbox.Items.Clear()
        Try
            strIFiles = IO.Directory.GetFiles(BTsettings.InboxFolderPath)
            For iIFiles = 0 To strIFiles.Length - 1
                ' Only the file name is listed, so other handlers rebuild full paths by joining
                ' InboxFolderPath with the list text.
                lstInbox.Items.Add(IO.Path.GetFileName(strIFiles(iIFiles)))
            Next
        Catch ex As Exception
            ' A failure while reading leaves the list cleared or partly filled and hands the error
            ' to ErrorLogger.
            ErrorLogger("frmIOExplorer_ReadInboxFiles", Err)
        End Try
    End Sub

    ''' <summary>
    ''' outFolder is appended directly to OutboxFolderPath, so callers pass it with a leading
    ''' backslash, e.g. "C:\Out" &amp; "\Phone1" gives "C:\Out\Phone1"; the default empty string
    ''' reads the root.
    ''' </summary>
    Private Sub ReadOutboxFiles(Optional ByVal outFolder As String = "")
        'Gets all files in OUTBOX folder and put them into listbox
        lstOutbox.Items.Clear()
        Try
            strOFiles = IO.Directory.GetFiles(BTsettings.OutboxFolderPath & outFolder)
            For iOFiles = 0 To strOFiles.Length - 1
                lstOutbox.Items.Add(IO.Path.GetFileName(strOFiles(iOFiles)))
            Next
        Catch ex As Exception
            ErrorLogger("frmIOExplorer_ReadOutboxFiles", Err)
        End Try
    End Sub

    Private Sub ReadOutboxFolders()
        'Gets all folders in OUTBOX folder and put them into combobox
        cboPhonesList.Items.Clear()
        Try
            ' The root entry is added before the folders are read, so index 0 exists even when
            ' GetDirectories fails.
            cboPhonesList.Items.Add(" *root* :Outbox")
            strOFolders = IO.Directory.GetDirectories(BTsettings.OutboxFolderPath)
            For iOFolders = 0 To strOFolders.Length - 1
                ' GetFileName on a directory path yields its last segment, the subfolder name that
                ' later handlers append to OutboxFolderPath.
                cboPhonesList.Items.Add(IO.Path.GetFileName(strOFolders(iOFolders)))
            Next
        Catch ex As Exception
            ErrorLogger("frmIOExplorer_ReadOutboxFolders", Err)
        End Try
    End Sub

    Private Sub frmIOExplorer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        BTsettings = Nothing
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnIRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIRefresh.Click
        ReadInboxFiles()
    End Sub

    Private Sub btnORefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnORefresh.Click
        ReadOutboxFolders()
        ' Clearing the combo items drops the selection, so it is set back to 0, which reloads the
        ' root file list through SelectedIndexChanged.
        cboPhonesList.SelectedIndex = 0
    End Sub

    Private Sub btnIAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIAdd.Click
        Dim OpenDialog1 As New System.Windows.Forms.OpenFileDialog()
        With OpenDialog1
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            ' FilterIndex is 1-based, so 5 selects the last entry, "All files (*.*)".
            .FilterIndex = 5
            .InitialDirectory = IO.Directory.GetCurrentDirectory
            .Multiselect = True
            .Title = "Select file(s)"
        End With
        If OpenDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                For i As Integer = 0 To OpenDialog1.FileNames.Length() - 1
                    ' Overwrite is True, so a file with the same name already in the inbox is
                    ' replaced; the first failing copy ends the loop and later files are not
                    ' copied.
                    IO.File.Copy(OpenDialog1.FileNames(i), BTsettings.InboxFolderPath & "\" & IO.Path.GetFileName(OpenDialog1.FileNames(i)), True)
                Next
            Catch ex As Exception
                ErrorLogger("frmIOExplorer_btnIAdd_Click", Err)
            End Try
            ' The list is reloaded even after a failure so it shows whatever was actually copied.
            ReadInboxFiles()
        End If
    End Sub

    Private Sub btnIRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIRemove.Click
        If lstInbox.SelectedItems.Count = 0 Then
            MsgBox("Select file to delete!", MsgBoxStyle.Exclamation, "Inbox files")
            Exit Sub
        End If

        ' Only Yes acts; No and Cancel both leave the files untouched.
        Dim myValue As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Delete selected file(s)?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Inbox files")
        Select Case myValue
            Case MsgBoxResult.Yes
                Try
                    ' The list is not changed until ReadInboxFiles runs, so SelectedItems keeps
                    ' its indexes while files are deleted; the first failing delete stops the
                    ' loop.
                    For i As Integer = 0 To lstInbox.SelectedItems.Count - 1
                        IO.File.Delete(BTsettings.InboxFolderPath & "\" & lstInbox.SelectedItems(i))
                    Next
                Catch ex As Exception
                    ErrorLogger("frmIOExplorer_btnIRemove_Click", Err)
                End Try
                ReadInboxFiles()
        End Select
    End Sub

    Private Sub btnOAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOAdd.Click
        Dim OpenDialog1 As New System.Windows.Forms.OpenFileDialog()
        With OpenDialog1
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            .FilterIndex = 5
            .InitialDirectory = IO.Directory.GetCurrentDirectory
            .Multiselect = True
            .Title = "Select file(s)"
        End With
        If OpenDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                For i As Integer = 0 To OpenDialog1.FileNames.Length() - 1
                    ' Index 0 targets the outbox root; any other index targets the subfolder named
                    ' by the combo text.
                    If cboPhonesList.SelectedIndex = 0 Then
                        IO.File.Copy(OpenDialog1.FileNames(i), BTsettings.OutboxFolderPath & "\" & IO.Path.GetFileName(OpenDialog1.FileNames(i)), True)
                    Else
                        IO.File.Copy(OpenDialog1.FileNames(i), BTsettings.OutboxFolderPath & "\" & cboPhonesList.Text & "\" & IO.Path.GetFileName(OpenDialog1.FileNames(i)), True)
                    End If
                Next
            Catch ex As Exception
                ErrorLogger("frmIOExplorer_btnOAdd_Click", Err)
            End Try
            ' Reloads the same folder the files were copied into, using the same index-0 rule.
            If cboPhonesList.SelectedIndex = 0 Then
                ReadOutboxFiles()
            Else
                ReadOutboxFiles("\" & cboPhonesList.Text)
            End If
        End If
    End Sub

    Private Sub btnORemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnORemove.Click
        If lstOutbox.SelectedItems.Count = 0 Then
            MsgBox("Select file to delete!", MsgBoxStyle.Exclamation, "Outbox files")
            Exit Sub
        End If

        Dim myValue As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Delete selected file(s)?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Outbox files")
        Select Case myValue
            Case MsgBoxResult.Yes
                Try
                    For i As Integer = 0 To lstOutbox.SelectedItems.Count - 1
                        ' Deletes from the folder currently shown, since the list box holds only
                        ' names from that folder.
                        If cboPhonesList.SelectedIndex = 0 Then
                            IO.File.Delete(BTsettings.OutboxFolderPath & "\" & lstOutbox.SelectedItems(i))
                        Else
                            IO.File.Delete(BTsettings.OutboxFolderPath & "\" & cboPhonesList.Text & "\" & lstOutbox.SelectedItems(i))
                        End If
                    Next
                Catch ex As Exception
                    ErrorLogger("frmIOExplorer_btnORemove_Click", Err)
                End Try
                If cboPhonesList.SelectedIndex = 0 Then
                    ReadOutboxFiles()
                Else
                    ReadOutboxFiles("\" & cboPhonesList.Text)
                End If
        End Select
    End Sub

    Private Sub lstOutbox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOutbox.DoubleClick
        Try
            If cboPhonesList.SelectedIndex = 0 Then
                ' Any failure, including a double-click with nothing selected, is ignored without
                ' logging.
                System.Diagnostics.Process.Start(IO.Path.Combine(BTsettings.OutboxFolderPath, lstOutbox.SelectedItem.ToString()))
            Else
                System.Diagnostics.Process.Start(IO.Path.Combine(BTsettings.OutboxFolderPath & "\" & cboPhonesList.Text, lstOutbox.SelectedItem.ToString()))
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cboPhonesList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPhonesList.SelectedIndexChanged
        ' Index 0 and the unselected index -1 both fall through to reading the root.
        If cboPhonesList.SelectedIndex > 0 Then
            ReadOutboxFiles("\" & cboPhonesList.Text)
        Else
            ReadOutboxFiles()
        End If
    End Sub

    Private Sub btnAddPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPhone.Click
        'Added one phone folder into OUTBOX
        Dim tmpString As String = ""
        Using frmType As frmDevicesType = New frmDevicesType()
            frmType.ShowDialog()
            Select Case frmType.DialogResult
                Case Windows.Forms.DialogResult.OK
                    ' Only an OK result with non-empty text creates a folder; any other result
                    ' does nothing.
                    tmpString = frmType.txtDeviceType.Text
                    If tmpString.Length <> 0 Then
                        ' With Option Compare Text this matches the root entry's text in any
                        ' letter case, and such a name is rejected silently.
                        If tmpString = cboPhonesList.Items.Item(0) Then
                            Exit Sub
                        End If
                        ' Windows accepts "/" as a separator, so this resolves to the same path
                        ' form the other handlers build with "\".
                        If IO.Directory.Exists(BTsettings.OutboxFolderPath & "/" & tmpString) Then
                            MsgBox("Folder already exists!", MsgBoxStyle.Information, "Folder add info")
                            Exit Sub
                        End If

                        Try
                            IO.Directory.CreateDirectory(BTsettings.OutboxFolderPath & "/" & tmpString)
                        Catch ex As Exception
                            ErrorLogger("frmIOExplorer_btnAddPhone_Click", Err)
                        End Try
                        ' The combo is rebuilt so the new folder appears before it is selected by
                        ' name.
                        ReadOutboxFolders()
                        cboPhonesList.Text = tmpString
                        ' The files are read from the new folder explicitly, using the name just
                        ' typed.
                        ReadOutboxFiles("\" & cboPhonesList.Text)
                    End If
            End Select
        End Using
    End Sub

    Private Sub btnRemovePhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePhone.Click
        'delete phone folder selected from cbo into OUTBOX
        If cboPhonesList.SelectedIndex = 0 Then
            Exit Sub
        End If

        Dim myValue As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Delete selected folder (with all files in folder)?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Outbox folder")
        Select Case myValue
            Case MsgBoxResult.Yes
                Try
                    ' Recursive delete removes the subfolder together with every file and folder
                    ' inside it.
                    IO.Directory.Delete(BTsettings.OutboxFolderPath & "\" & cboPhonesList.Text, True)
                Catch ex As Exception
                    ErrorLogger("frmIOExplorer_btnRemovePhone_Click", Err)
                End Try
                ReadOutboxFolders()
                ' After the folder is gone the view returns to the root, which reloads its files.
                cboPhonesList.SelectedIndex = 0
        End Select
    End Sub

    Private Sub lstInbox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstInbox.DoubleClick
        Try
            System.Diagnostics.Process.Start(IO.Path.Combine(BTsettings.InboxFolderPath, lstInbox.SelectedItem.ToString()))
        Catch ex As Exception
        End Try

    End Sub

End Class
