' Stand-in for System.Data.OleDb (the Jet 4.0 provider), whose classes throw NotImplemented under
' Mono; the database is a SQLite file reached through Mono.Data.Sqlite.
' This file: the command, which turns the program's Access SQL into SQLite SQL, and the data reader.
'
' Dates are stored as text "yyyy-MM-dd HH:mm:ss" (local time, whole seconds) in columns declared
' DATETIME, which Mono.Data.Sqlite reads back as Date. Such text sorts and compares in time order, so
' ORDER BY, >=, BETWEEN need no change. Yes/No columns are declared BOOLEAN and hold 1 or 0.
'
' The Access SQL the program uses is changed so (outside string literals):
'   DELETE * FROM               -> DELETE FROM
'   @Name placeholders          -> ?  (Jet binds them by position too)
'   = True, = False             -> = 1, = 0
'   CDATE(x)                    -> (x)  (a date literal inside is already stored-form text, below)
'   DATEVALUE(x)                -> the date's midnight in stored form
'   [DateTime] LIKE '...'       -> the date as "dd.MM.yyyy HH:mm:ss" LIKE '...' (the log viewer's
'                                  day/month/year filters are written for that form)
' and a string literal that is exactly a date in the current culture (CStr of a Date) is rewritten
' in stored form. Brackets, COUNT (x), LEFT OUTER JOIN and ? need no change.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private ReadOnly m_Text As String
        Friend ReadOnly m_Connection As OleDbConnection
        Private ReadOnly m_Parameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            m_Text = commandText
            m_Connection = connection
        End Sub

        ' Every command here is text.
        Public Property CommandType() As CommandType = CommandType.Text

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            SyncLock m_Connection.Gate
                Using cmd As SqliteCommand = MakeCommand()
                    Return cmd.ExecuteNonQuery()
                End Using
            End SyncLock
        End Function

        Public Function ExecuteScalar() As Object
            SyncLock m_Connection.Gate
                Using cmd As SqliteCommand = MakeCommand()
                    Return cmd.ExecuteScalar()
                End Using
            End SyncLock
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cmd As SqliteCommand = MakeCommand()
            Return New OleDbDataReader(cmd, cmd.ExecuteReader(behavior))
        End Function

        ' A SQLite command over the same connection, with the parameters' values in ? order.
        Friend Function MakeCommand() As SqliteCommand
            Dim cmd As New SqliteCommand(Translate(m_Text), m_Connection.Sqlite)
            For Each p As OleDbParameter In m_Parameters
                cmd.Parameters.Add(New SqliteParameter() With {.Value = p.StoredValue()})
            Next
            Return cmd
        End Function

        Private Shared Function Translate(ByVal sql As String) As String
            Return Regex.Replace(sql, "'[^']*'|[^']+", AddressOf TranslatePart)
        End Function

        Private Shared Function TranslatePart(ByVal m As Match) As String
            Dim s As String = m.Value
            Dim d As Date
            If s.StartsWith("'") Then
                If OleDbParameter.IsDateText(s.Trim("'"c), d) Then Return "'" & OleDbParameter.DateText(d) & "'"
                Return s
            End If
            Const I As RegexOptions = RegexOptions.IgnoreCase
            s = Regex.Replace(s, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", I)
            s = Regex.Replace(s, "@\w+", "?")
            s = Regex.Replace(s, "=\s*True\b", "= 1", I)
            s = Regex.Replace(s, "=\s*False\b", "= 0", I)
            s = Regex.Replace(s, "\bCDATE\s*\(", "(", I)
            s = Regex.Replace(s, "\bDATEVALUE\s*\(", "strftime('%Y-%m-%d 00:00:00',", I)
            s = Regex.Replace(s, "((?:\w+\.)?\[?\bDateTime\]?)\s+LIKE\b", "strftime('%d.%m.%Y %H:%M:%S',$1) LIKE", I)
            Return s
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly m_Command As SqliteCommand
        Private ReadOnly m_Reader As SqliteDataReader

        Friend Sub New(ByVal command As SqliteCommand, ByVal reader As SqliteDataReader)
            m_Command = command
            m_Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return m_Reader.Read()
        End Function

        Public Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return m_Reader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Sub Close()
            m_Reader.Close()
            m_Command.Dispose()
        End Sub
    End Class

End Namespace
