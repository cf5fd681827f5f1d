' Stand-in for the outside zip library (Utilities.Zip) used by backup and restore. That library is
' not available here, so this does the same work on the framework's System.IO.Compression.
Imports System.IO
Imports System.IO.Compression

Namespace Utilities.Zip

    Public Class ZipFile
        Implements IDisposable

        Private ReadOnly m_Path As String
        Private ReadOnly m_Files As New List(Of KeyValuePair(Of String, String))
        Private m_Archive As ZipArchive

        Public Sub New(ByVal zipPath As String)
            m_Path = zipPath
        End Sub

        ' Opens an existing archive for ExtractAll.
        Public Shared Function Read(ByVal zipPath As String) As ZipFile
            Dim zip As New ZipFile(zipPath)
            zip.m_Archive = Global.System.IO.Compression.ZipFile.OpenRead(zipPath)
            Return zip
        End Function

        ' Adds a file to be written by Save, under dirInArchive ("" = the archive's root).
        Public Sub AddFile(ByVal filePath As String, ByVal dirInArchive As String)
            If Not File.Exists(filePath) Then Throw New FileNotFoundException("File not found.", filePath)
            Dim name As String = filePath.Substring(Math.Max(filePath.LastIndexOf("/"c), filePath.LastIndexOf("\"c)) + 1)
            dirInArchive = dirInArchive.Replace("\"c, "/"c).Trim("/"c)
            If dirInArchive <> "" Then name = dirInArchive & "/" & name
            m_Files.Add(New KeyValuePair(Of String, String)(name, filePath))
        End Sub

        ' Writes the archive with every added file, replacing any file of the same path.
        Public Sub Save()
            Using stream As New FileStream(m_Path, FileMode.Create), archive As New ZipArchive(stream, ZipArchiveMode.Create)
                For Each item As KeyValuePair(Of String, String) In m_Files
                    archive.CreateEntryFromFile(item.Value, item.Key)
                Next
            End Using
        End Sub

        ' Writes every entry below targetDir; an existing file is replaced only when overwrite is True.
        Public Sub ExtractAll(ByVal targetDir As String, ByVal overwrite As Boolean)
            If m_Archive Is Nothing Then m_Archive = Global.System.IO.Compression.ZipFile.OpenRead(m_Path)
            For Each entry As ZipArchiveEntry In m_Archive.Entries
                Dim target As String = Path.Combine(targetDir, entry.FullName)
                If entry.Name = "" Then
                    Directory.CreateDirectory(target)
                Else
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    entry.ExtractToFile(target, overwrite)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_Archive IsNot Nothing Then m_Archive.Dispose() : m_Archive = Nothing
        End Sub
    End Class

End Namespace
