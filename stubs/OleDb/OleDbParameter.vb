' Stand-in for System.Data.OleDb (the Jet 4.0 provider), whose classes throw NotImplemented under
' Mono; the database is a SQLite file reached through Mono.Data.Sqlite.
' This file: parameters. They bind by position to the ? marks (names are ignored, as with Jet), and
' each value is turned into what the SQLite file stores:
' * Date/Time: text "yyyy-MM-dd HH:mm:ss" (local time, whole seconds; see OleDbCommand.DateFormat).
'   A Date value, a value of a parameter typed OleDbType.Date (text is read in the current culture
'   or as ISO 8601, as DataSet.WriteXml writes it), and untyped text that is exactly a date in the
'   current culture's "G" or "d" form (what CStr(Date) gives) are all stored so.
' * Yes/No: 1 or 0 (a Boolean, or text such as "true" from an XML file).
' * Binary given as text (an XML file's base64) is decoded.
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Binary
        [Boolean]
        [Date]
        [Integer]
        SmallInt
        UnsignedTinyInt
        VarWChar
        WChar
    End Enum

    Public Class OleDbParameter
        Private ReadOnly m_Type As OleDbType?
        Friend ReadOnly SourceColumn As String = ""
        Public Property Value() As Object

        Friend Sub New(ByVal type As OleDbType?, ByVal value As Object)
            m_Type = type
            Me.Value = value
        End Sub

        ' Size, direction, nullability, precision and scale mean nothing to SQLite. The source
        ' version is always Current for the rows DataAdapter.Update writes (added rows).
        Public Sub New(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, _
                       ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, _
                       ByVal srcColumn As String, ByVal srcVersion As DataRowVersion, ByVal value As Object)
            Me.New(type, value)
            SourceColumn = If(srcColumn, "")
        End Sub

        Friend Function StoredValue() As Object
            Dim v As Object = Value
            Dim d As Date
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If m_Type = OleDbType.Date Then
                Return DateText(If(TypeOf v Is String, Date.Parse(CStr(v), CultureInfo.CurrentCulture), CDate(v)))
            ElseIf m_Type = OleDbType.Boolean OrElse TypeOf v Is Boolean Then
                Return If(CBool(v), 1, 0)
            ElseIf m_Type = OleDbType.Binary AndAlso TypeOf v Is String Then
                Return Convert.FromBase64String(CStr(v))
            ElseIf TypeOf v Is Date Then
                Return DateText(CDate(v))
            ElseIf Not m_Type.HasValue AndAlso TypeOf v Is String AndAlso IsDateText(CStr(v), d) Then
                Return DateText(d)
            End If
            Return v
        End Function

        Friend Shared Function DateText(ByVal d As Date) As String
            Return d.ToString(OleDbCommand.DateFormat, CultureInfo.InvariantCulture)
        End Function

        ' True for text that is a whole date in the current culture's "G" or "d" form.
        Friend Shared Function IsDateText(ByVal s As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(s, New String() {"G", "d"}, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Shadows Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            MyBase.Add(parameter)
            Return parameter
        End Function

        Public Shadows Function Add(ByVal name As String, ByVal type As OleDbType, Optional ByVal size As Integer = 0) As OleDbParameter
            Return Add(New OleDbParameter(type, Nothing))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(Nothing, value))
        End Function
    End Class

End Namespace
