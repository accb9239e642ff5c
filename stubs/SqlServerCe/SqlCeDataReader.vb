' Stands in for SQL Server Compact's SqlCeDataReader: reads Mono.Data.Sqlite rows and gives each
' column the .NET type its compact declared type has (int as Int32, bit as Boolean, datetime as DateTime).
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeDataReader
        Inherits DbDataReader

        Private ReadOnly _cmd As SqliteCommand
        Private ReadOnly _r As SqliteDataReader

        Friend Sub New(cmd As SqliteCommand, reader As SqliteDataReader)
            _cmd = cmd
            _r = reader
        End Sub

        Private Shared Function ClrType(decl As String) As Type
            Dim t As String = If(decl, "").ToLowerInvariant()
            If t.Contains("(") Then t = t.Substring(0, t.IndexOf("("c))
            Select Case t.Trim()
                Case "int", "integer" : Return GetType(Integer)
                Case "bigint" : Return GetType(Long)
                Case "smallint" : Return GetType(Short)
                Case "tinyint" : Return GetType(Byte)
                Case "bit" : Return GetType(Boolean)
                Case "datetime", "smalldatetime", "date", "datetime2" : Return GetType(DateTime)
                Case "float", "real", "double" : Return GetType(Double)
                Case "numeric", "decimal", "money", "smallmoney" : Return GetType(Decimal)
                Case "uniqueidentifier" : Return GetType(Guid)
                Case "image", "varbinary", "binary", "blob" : Return GetType(Byte())
                Case "nvarchar", "varchar", "nchar", "char", "ntext", "text" : Return GetType(String)
            End Select
            Return Nothing
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return If(ClrType(_r.GetDataTypeName(ordinal)), _r.GetFieldType(ordinal))
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If _r.IsDBNull(ordinal) Then Return DBNull.Value
            Dim t As Type = GetFieldType(ordinal)
            Dim v As Object
            Try
                v = _r.GetValue(ordinal)
            Catch ex As Exception
                v = _r.GetString(ordinal)
            End Try
            If v.GetType() Is t Then Return v
            Try
                Dim s As String = TryCast(v, String)
                If t Is GetType(DateTime) AndAlso s IsNot Nothing Then
                    Dim d As DateTime
                    If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
                    ' Blank text in a datetime column reads as the compact database stores it: 1900-01-01.
                    If s.Trim.Length = 0 Then Return New DateTime(1900, 1, 1)
                    Return DateTime.Parse(s, CultureInfo.InvariantCulture)
                End If
                If t Is GetType(Boolean) AndAlso s IsNot Nothing Then Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
                Return Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
            Catch ex As Exception
                ' A value that will not convert is returned as stored, so GetValue can give a type
                ' other than the one GetFieldType reports, unlike SQL Server Compact's typed
                ' columns.
                Return v
            End Try
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        ''' <summary>
        ''' This getter and the typed getters below that go through GetValue convert with Convert,
        ''' so a text column holding "42" reads through GetInt32 as 42; SQL Server Compact's typed
        ''' getters do no conversion and throw InvalidCastException on a type mismatch.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _r.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        ''' <summary>
        ''' A null column gives an empty string here, since Convert.ToString turns DBNull into an
        ''' empty string.
        ''' </summary>
        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _r.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _r.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return _r.GetOrdinal(name)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return _r.GetSchemaTable()
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _r.IsDBNull(ordinal)
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _r.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return _r.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _r.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _r.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _r.RecordsAffected
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Return _r.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _r.NextResult()
        End Function

        Public Overrides Sub Close()
            _r.Close()
            _cmd.Dispose()
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

End Namespace
