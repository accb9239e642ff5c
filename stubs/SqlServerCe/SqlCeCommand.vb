' Stands in for SQL Server Compact's SqlCeCommand and SqlCeDataAdapter: the compact SQL is rewritten
' by SqlCeDialect and run by Mono.Data.Sqlite on the connection's SQLite database.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeCommand
        Inherits DbCommand

        Private _conn As SqlCeConnection
        Private ReadOnly _params As New SqlCeParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Me.CommandText = commandText
            _conn = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Build never reads CommandType, so every command runs as SQL text; in SQL Server Compact,
        ''' TableDirect instead opens the table named by CommandText.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
            Set(value As DbConnection)
                _conn = DirectCast(value, SqlCeConnection)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _params
            End Get
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlCeParameter()
        End Function

        ' Builds the SQLite command: rewritten text, and each @name in it bound to the parameter of
        ' that name in any case.
        Private Function Build() As SqliteCommand
            If _conn Is Nothing OrElse _conn.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim cn As SqliteConnection = _conn.Inner
            Dim k As SqliteCommand = cn.CreateCommand()
            k.CommandText = SqlCeDialect.Translate(CommandText, cn)
            k.CommandTimeout = CommandTimeout
            Dim cols As Dictionary(Of String, String) = Nothing
            Dim seen As New HashSet(Of String)
            For Each m As Match In Regex.Matches(k.CommandText, "(?<!@)@\w+")
                Dim p As SqlCeParameter = _params.Find(m.Value)
                If p IsNot Nothing AndAlso seen.Add(m.Value) Then
                    k.Parameters.AddWithValue(m.Value, SqlCeDialect.BindValue(p, cn, cols))
                End If
            Next
            Return k
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using k As SqliteCommand = Build()
                Return k.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As DbDataReader = ExecuteDbDataReader(CommandBehavior.Default)
                Return If(r.Read(), r.GetValue(0), Nothing)
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim k As SqliteCommand = Build()
            Return New SqlCeDataReader(k, k.ExecuteReader(behavior))
        End Function
    End Class

    ''' <summary>
    ''' Only the parameterless constructor exists here; SQL Server Compact's adapter also has
    ''' constructors taking a select command, or select text with a connection.
    ''' </summary>
    Public NotInheritable Class SqlCeDataAdapter
        Inherits DbDataAdapter
    End Class

End Namespace
