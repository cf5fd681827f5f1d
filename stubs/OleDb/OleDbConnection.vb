' Stand-in for System.Data.OleDb (the Jet 4.0 provider), whose classes throw NotImplemented under
' Mono. The program's .mdb file is a SQLite database here, reached through Mono.Data.Sqlite.
' This file: the connection, and the exception it throws for a missing database file.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private ReadOnly m_Path As String
        Friend ReadOnly Sqlite As SqliteConnection
        ' The program shares one connection between its threads. Jet answers a clash with an
        ' exception; SQLite's handle, closed under a running statement, brings the process down.
        ' So the calls on one connection take turns.
        Friend ReadOnly Gate As New Object

        ' Only Data Source is taken from the Jet connection string. Password and mode have no
        ' counterpart in the SQLite file.
        Public Sub New(ByVal connectionString As String)
            m_Path = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            ' The native library takes the path as it is, so the code's backslashes become slashes.
            If Path.DirectorySeparatorChar = "/"c Then m_Path = m_Path.Replace("\"c, "/"c)
            Sqlite = New SqliteConnection("Data Source=" & m_Path)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        ' SQLite would create a missing file; Jet fails instead, and so does this. Opening an open
        ' connection throws, as with Jet.
        Public Sub Open()
            If Not File.Exists(m_Path) Then Throw New OleDbException("Could not find file '" & m_Path & "'.")
            SyncLock Gate
                Sqlite.Open()
            End SyncLock
        End Sub

        Public Sub Close()
            SyncLock Gate
                Sqlite.Close()
            End SyncLock
        End Sub
    End Class

    Public Class OleDbException
        Inherits Common.DbException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
