Imports System.IO

''' <summary>
''' Appends every error the forms catch to ErrorLog.txt beside the program, the file that the
''' backup, delete and remote download code names.
''' </summary>
Module modErrorCatcher
    Private ReadOnly objLogLock As New Object

    Public Sub ErrorLogger(ByVal strWhere As String, ByVal objErr As ErrObject)
        WriteErrorLog(strWhere & ": " & objErr.Number & " " & objErr.Description)
    End Sub

    Public Sub ExLogger(ByVal strWhere As String, ByVal objErr As ErrObject, ByVal ex As Exception)
        WriteErrorLog(strWhere & ": " & objErr.Number & " " & If(ex Is Nothing, objErr.Description, ex.ToString))
    End Sub

    Private Sub WriteErrorLog(ByVal strText As String)
        ' Worker threads log too, so one writer at a time; a failed write is skipped.
        SyncLock objLogLock
            Try
                Using sw As StreamWriter = File.AppendText(Application.StartupPath & "\ErrorLog.txt")
                    sw.WriteLine(DateTime.Now & ": " & strText)
                End Using
            Catch
            End Try
        End SyncLock
    End Sub
End Module
