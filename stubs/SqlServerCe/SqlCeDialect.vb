' Part of the SQL Server Compact stand-in: rewrites the compact SQL dialect into SQLite's, only where
' SQLite lacks a form, and converts parameter text the way the compact engine would for bit and
' datetime columns.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Friend Module SqlCeDialect

        Private Const O As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        Private Const Types As String = "bigint|int|integer|smallint|tinyint|bit|datetime|smalldatetime|date|float|real|numeric|decimal|money|smallmoney|nvarchar|varchar|nchar|char|ntext|text|image|varbinary|binary|uniqueidentifier"
        Private Const Name As String = "(\[[^\]]+\]|""[^""]+""|\w+)"

        Friend Function Translate(sql As String, cn As SqliteConnection) As String
            ' String literals are set aside (N'' loses its N) and comments dropped while rewriting.
            Dim lits As New List(Of String)
            Dim masked As String = Regex.Replace(If(sql, ""), "(\bN)?'(?:[^']|'')*'|--[^\r\n]*|/\*.*?\*/",
                Function(m As Match) As String
                    If Not m.Value.EndsWith("'") Then Return " "
                    lits.Add(If(m.Groups(1).Success, m.Value.Substring(1), m.Value))
                    Return ChrW(1) & (lits.Count - 1).ToString() & ChrW(2)
                End Function, O)
            Dim parts As New List(Of String)
            For Each s As String In masked.Split(";"c)
                If s.Trim() <> "" Then parts.Add(Statement(s.Trim(), cn))
            Next
            Return Regex.Replace(String.Join(";" & vbLf, parts), ChrW(1) & "(\d+)" & ChrW(2), Function(m As Match) lits(Integer.Parse(m.Groups(1).Value)))
        End Function

        Private Function Statement(s As String, cn As SqliteConnection) As String
            s = Regex.Replace(s, "@@IDENTITY", "last_insert_rowid()", O)
            ' SQLite's datetime() yields text to the whole second, so times stored this way lose
            ' the fractions of a second that the compact engine's GETDATE() keeps.
            s = Regex.Replace(s, "\bgetdate\s*\(\s*\)", "(datetime('now','localtime'))", O)
            s = Regex.Replace(s, "(\[dbo\]|\bdbo)\.", "", O)
            s = Regex.Replace(s, "^DROP\s+INDEX\s+(\S+)\s+ON\s+\S+$", "DROP INDEX $1", O)
            s = Regex.Replace(s, "^DROP\s+INDEX\s+" & Name & "\.(\S+)$", "DROP INDEX $2", O)
            s = Regex.Replace(s, "^CREATE\s+(UNIQUE\s+)?(?:NON)?CLUSTERED\s+INDEX\b", "CREATE $1INDEX", O)

            Dim m As Match = Regex.Match(s, "^SELECT\s+(DISTINCT\s+)?TOP\s*(?:\(\s*(\d+)\s*\)|(\d+))\s*", O)
            If m.Success Then s = "SELECT " & m.Groups(1).Value & s.Substring(m.Length) & " LIMIT " & m.Groups(2).Value & m.Groups(3).Value

            ' ADD PRIMARY KEY: nothing to do when the column is already the table's INTEGER PRIMARY KEY
            ' (an IDENTITY column), otherwise a unique index keeps the key's rule.
            m = Regex.Match(s, "^ALTER\s+TABLE\s+" & Name & "\s+ADD\s+(?:CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*(?:NON)?(?:CLUSTERED)?\s*\(([^)]*)\)$", O)
            If m.Success Then
                Dim tbl As String = Unquote(m.Groups(1).Value)
                Dim cols As String() = m.Groups(2).Value.Split(","c)
                If cols.Length = 1 AndAlso IsKey(cn, tbl, Unquote(Regex.Replace(cols(0).Trim(), "\s+(ASC|DESC)$", "", O))) Then Return "SELECT 0 WHERE 0"
                Return "CREATE UNIQUE INDEX IF NOT EXISTS [PK_" & tbl & "] ON [" & tbl & "] (" & m.Groups(2).Value & ")"
            End If

            m = Regex.Match(s, "^(ALTER\s+TABLE\s+\S+\s+ADD\s+)(?!(?:COLUMN|CONSTRAINT|PRIMARY|UNIQUE|FOREIGN|CHECK)\b)", O)
            If m.Success Then s = m.Value & "COLUMN " & s.Substring(m.Length)
            m = Regex.Match(s, "^ALTER\s+TABLE\s+\S+\s+ADD\s+COLUMN\s+" & Name & "\s+\[?(\w+)", O)
            If m.Success Then
                s = Columns(s)
                ' SQLite will not add a NOT NULL column without a default; give the type's empty value.
                If Regex.IsMatch(s, "\bNOT\s+NULL\b", O) AndAlso Not Regex.IsMatch(s, "\bDEFAULT\b", O) Then
                    Dim t As String = m.Groups(2).Value.ToLowerInvariant()
                    s &= If(t.Contains("char") OrElse t.Contains("text"), " DEFAULT ''", If(t.Contains("date"), " DEFAULT '1900-01-01 00:00:00'", " DEFAULT 0"))
                End If
            End If

            If Regex.IsMatch(s, "^CREATE\s+TABLE\b", O) Then
                s = Columns(s)
                Dim id As New Regex(Name & "\s+(?:bigint|int|integer|smallint|tinyint|numeric|decimal)\b(?:\s*\([^)]*\))?(?:\s+(?:NOT\s+NULL|PRIMARY\s+KEY|NONCLUSTERED|CLUSTERED))*\s+IDENTITY\b(?:\s*\(\s*\d+\s*,\s*\d+\s*\))?", O)
                If id.IsMatch(s) Then
                    ' The IDENTITY seed and increment are dropped: IDENTITY(100, 5) numbers rows
                    ' 1, 2, 3 here, where the compact engine gives 100, 105, 110.
                    s = id.Replace(s, "$1 INTEGER PRIMARY KEY AUTOINCREMENT", 1)
                    s = Regex.Replace(s, "(AUTOINCREMENT[^,]*?)\s+PRIMARY\s+KEY(?:\s+(?:NON)?CLUSTERED)?", "$1", O)
                    s = Regex.Replace(s, ",\s*(?:CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*(?:NON)?(?:CLUSTERED)?\s*\([^)]*\)", "", O)
                End If
            End If
            Return s
        End Function

        ' Column definitions: bare type names (so SQLite keeps the declared type), no (max), and the
        ' compact engine's case-insensitive comparison for text columns.
        Private Function Columns(s As String) As String
            s = Regex.Replace(s, "(?<=[\w\]""]\s+)\[(" & Types & ")\]", "$1", O)
            s = Regex.Replace(s, "\(\s*max\s*\)", "", O)
            ' SQLite's NOCASE folds only ASCII letters, so 'É' and 'é' still compare unequal here,
            ' while the compact engine's case-insensitive collation treats them as equal.
            Return Regex.Replace(s, "(?<=[\w\]""]\s+)(?<!\b(?:TABLE|COLUMN|ADD)\s+)\b(nvarchar|varchar|nchar|char|ntext|text)\b(\s*\(\s*\d+\s*\))?", "$1$2 COLLATE NOCASE", O)
        End Function

        Private Function Unquote(n As String) As String
            Return n.Trim().Trim("["c, "]"c, """"c)
        End Function

        Private Function IsKey(cn As SqliteConnection, tbl As String, col As String) As Boolean
            Using k As SqliteCommand = cn.CreateCommand()
                k.CommandText = "SELECT count(*) FROM pragma_table_info(@t) WHERE pk > 0 AND lower(name) = lower(@c)"
                k.Parameters.AddWithValue("@t", tbl)
                k.Parameters.AddWithValue("@c", col)
                Return Convert.ToInt64(k.ExecuteScalar()) > 0
            End Using
        End Function

        ' Parameter text bound to a bit or datetime column (by its SqlDbType, else by the column of
        ' the same name) is converted as the compact engine converts it: 'True' to 1, date text to a date.
        Friend Function BindValue(p As SqlCeParameter, cn As SqliteConnection, ByRef cols As Dictionary(Of String, String)) As Object
            Dim v As Object = p.Value
            If v Is Nothing Then Return DBNull.Value
            Dim s As String = TryCast(v, String)
            If s Is Nothing Then Return v
            Dim isBool As Boolean = s.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("false", StringComparison.OrdinalIgnoreCase)
            Dim d As DateTime
            Dim isDate As Boolean = DateTime.TryParse(s, d)
            If Not isBool AndAlso Not isDate Then Return v
            Dim kind As String = ""
            If p.TypeSet Then
                kind = p.SqlDbType.ToString().ToLowerInvariant()
            Else
                If cols Is Nothing Then cols = ColumnTypes(cn)
                If Not cols.TryGetValue(p.ParameterName.TrimStart("@"c).ToLowerInvariant(), kind) Then kind = ""
            End If
            If isBool AndAlso kind.StartsWith("bit") Then Return If(s.Equals("true", StringComparison.OrdinalIgnoreCase), 1, 0)
            If isDate AndAlso kind.Contains("date") Then Return d
            Return v
        End Function

        Private Function ColumnTypes(cn As SqliteConnection) As Dictionary(Of String, String)
            Dim cols As New Dictionary(Of String, String)
            Using k As SqliteCommand = cn.CreateCommand()
                k.CommandText = "SELECT p.name, p.type FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table'"
                Using r As SqliteDataReader = k.ExecuteReader()
                    While r.Read()
                        Dim n As String = r.GetString(0).ToLowerInvariant()
                        ' Keyed by column name alone, with the first table listed winning, so a
                        ' parameter named like columns of several tables is converted by that
                        ' first column's type, whereas the compact engine converts a value to the
                        ' type of the column it meets in the statement.
                        If Not cols.ContainsKey(n) Then cols(n) = r.GetString(1).ToLowerInvariant()
                    End While
                End Using
            End Using
            Return cols
        End Function

    End Module

End Namespace
