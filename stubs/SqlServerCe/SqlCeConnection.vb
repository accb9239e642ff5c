' Stands in for SQL Server Compact's SqlCeConnection: the .sdf file is a SQLite database opened
' through Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeConnection
        Inherits DbConnection

        Private _cs As String = ""
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _cs = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                _cs = If(value, "")
            End Set
        End Property

        ' The Data Source of a compact connection string as a file path; other options have no SQLite match.
        Friend Shared Function FilePath(cs As String) As String
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = cs}
            Dim ds As Object = Nothing
            If Not b.TryGetValue("Data Source", ds) AndAlso Not b.TryGetValue("DataSource", ds) Then
                Throw New ArgumentException("The connection string has no Data Source.")
            End If
            Dim p As String = CStr(ds).Replace("\"c, Path.DirectorySeparatorChar)
            Dim m As Match = Regex.Match(p, "^\|DataDirectory\|[\\/]?", RegexOptions.IgnoreCase)
            If m.Success Then
                Dim dd As String = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
                If String.IsNullOrEmpty(dd) Then dd = AppDomain.CurrentDomain.BaseDirectory
                p = Path.Combine(dd, p.Substring(m.Length))
            End If
            Return p
        End Function

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return FilePath(_cs)
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' Reports the SQLite library's version string rather than a SQL Server Compact
                ' engine version.
                Return If(Inner Is Nothing, "", Inner.ServerVersion)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            If Inner Is Nothing Then Inner = New SqliteConnection("Data Source=" & FilePath(_cs))
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            Inner.Close()
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' The isolation level is ignored and SQLite's default transaction is begun, whereas
            ' SQL Server Compact honours ReadCommitted, RepeatableRead and Serializable; before
            ' Open or after Close this throws NullReferenceException, where SQL Server Compact
            ' throws InvalidOperationException.
            Return Inner.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
