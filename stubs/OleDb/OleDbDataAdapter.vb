' Stand-in for System.Data.OleDb (the Jet 4.0 provider), whose classes throw NotImplemented under
' Mono; the database is a SQLite file reached through Mono.Data.Sqlite.
' This file: the data adapter, with the select and insert commands the program sets.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Public Property SelectCommand() As OleDbCommand
        Public Property InsertCommand() As OleDbCommand

        ' Adds the rows to the DataSet's table "Table" (made if missing), after any rows already
        ' there. A closed connection is opened for the fill and closed again.
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            SyncLock SelectCommand.m_Connection.Gate
                Using cmd As SqliteCommand = SelectCommand.MakeCommand(), adapter As New SqliteDataAdapter(cmd)
                    Return adapter.Fill(dataSet)
                End Using
            End SyncLock
        End Function

        ' Writes each added row of table "Table" through InsertCommand, every parameter taking the
        ' row's value of its SourceColumn, and marks the row unchanged. The first failure ends the
        ' update; the rows before it stay written. There is no update or delete command, so a
        ' changed or deleted row is an error.
        Public Function Update(ByVal dataSet As DataSet) As Integer
            Dim count As Integer = 0
            Dim table As DataTable = dataSet.Tables("Table")
            If table Is Nothing Then Throw New InvalidOperationException("Update unable to find DataTable 'Table'.")
            For Each row As DataRow In table.Rows
                Select Case row.RowState
                    Case DataRowState.Unchanged
                    Case DataRowState.Added
                        For Each p As OleDbParameter In InsertCommand.Parameters
                            If p.SourceColumn <> "" Then p.Value = If(table.Columns.Contains(p.SourceColumn), row(p.SourceColumn), DBNull.Value)
                        Next
                        InsertCommand.ExecuteNonQuery()
                        row.AcceptChanges()
                        count += 1
                    Case Else
                        Throw New InvalidOperationException("Update requires a valid command for a " & row.RowState.ToString() & " row.")
                End Select
            Next
            Return count
        End Function
    End Class

End Namespace
