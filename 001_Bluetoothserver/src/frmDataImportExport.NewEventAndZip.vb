' Resets the application for a new event after a confirmation prompt: it deletes the server and
' error logs, overwrites the database with a blank template, and reloads settings from a key file,
' with all paths built on strAppPath. Separately, it stores the ZIP backup checkbox state and then
' refreshes the latest-backup details.
Imports System.IO
Imports Bluetooth_server.modErrorCatcher

Partial Public Class frmDataImportExport
  Inherits System.Windows.Forms.Form


#Region "'   event new next"

  Private Sub LinkLblNextEvent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLblNextEvent.LinkClicked
    '// new event
    Select Case MsgBox("This will erase all your data enteries:" & vbNewLine & _
                 "Database, Server & Error Logs, and all Settings!" & vbNewLine & vbNewLine & _
                 "Are you sure to continue?", vbQuestion + vbAbortRetryIgnore + vbOKCancel, "New event")
      ' The button flags add to 3 (2 + 1), which shows Yes/No/Cancel; only Yes proceeds, and No or
      ' Cancel leaves everything untouched.
      Case vbYes
        ' Each step has its own Try, so a failure is logged and the later steps still run.
        Try
          If IO.File.Exists(strAppPath & "\ServerLog.txt") Then IO.File.Delete(strAppPath & "\ServerLog.txt")
          If IO.File.Exists(strAppPath & "\ErrorLog.txt") Then IO.File.Delete(strAppPath & "\ErrorLog.txt")
        Catch ex As Exception : modErrorCatcher.ExLogger("frmDataImportExport_LinkLblNextEvent_LinkClicked_1", Err, ex)
        End Try
        Try
          If IO.File.Exists(strAppPath & "\Data\blank_Database.mdb") Then
            ' Overwrite is True, so any existing database is replaced; if the template is missing,
            ' the current database stays.
            IO.File.Copy(strAppPath & "\Data\blank_Database.mdb", strAppPath & "\Database.mdb", True)
          End If
        Catch ex As Exception : modErrorCatcher.ExLogger("frmDataImportExport_LinkLblNextEvent_LinkClicked_2", Err, ex)
        End Try
        Try
          If IO.File.Exists(strAppPath & "\Data\Event.key") Then
            Call ImportSettings(strAppPath & "\Data\Event.key", False)
          End If
        Catch ex As Exception : modErrorCatcher.ExLogger("frmDataImportExport_LinkLblNextEvent_LinkClicked_3", Err, ex)
        End Try

        ' This message appears even when an earlier step failed and was only logged.
        MsgBox("All files & settings prepared for your next event!", MsgBoxStyle.Information, "New event")
    End Select

  End Sub

#End Region


#Region "'   zip"


  '// Btn: ZIP checkbox clickEvent------------------
  Private Sub chkBackupZIP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackupZIP.Click
    ' Saving the setting first means ReadLatestBackup sees the new checkbox choice.
    BTsettings.ZipBackup = chkBackupZIP.Checked

    '// get last info of latest backup file
    ReadLatestBackup()
  End Sub

#End Region

End Class
