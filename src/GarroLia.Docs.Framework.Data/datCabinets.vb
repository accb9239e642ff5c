Imports System.Data.SqlServerCe
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data
Imports GarroLia.Docs.Framework.Core.SharedItems

''' <summary>
''' Every method here reads the shared DataConnType to pick a branch and hands the SQL it builds to
''' datAccess, so no state is kept between calls. Per-cabinet tables are named Folders plus the
''' CabinetID, and each index becomes a column named IndexID plus the IndexID with a nonclustered
''' index named IX_FoldersIdx plus the IndexID. CreateFolderTable, AddFolderColumn,
''' DeleteIndexFromFolders and DeleteCabinet all build these same names, so a change to the naming
''' in one must be made in all of them.
''' </summary>
Public Class datCabinets


    ''' <summary>
    ''' Adds a Container to the list
    ''' </summary>
    ''' <param name="Name">Name of the container</param>
    ''' <param name="DirectoryPath">Directory Path</param>
    ''' <returns>What the exec call leaves in intErr (the rows added), or 0 where none runs</returns>
    Public Function AddContainer(ByVal Name As String, ByVal DirectoryPath As String) As Integer

        ' intErr is never assigned in this method; only the exec call it is passed to can change
        ' it, and on the Access path it is still 0.
        Dim intErr As Integer
        Dim sb As New StringBuilder

        ' A DataConnType that matches none of the cases runs no SQL and falls out of the Select.
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("INSERT INTO Container (Name,DirectoryPath) VALUES (@Name,@DirectoryPath)")
                Dim sqlCeparams(1) As SqlCeParameter
                sqlCeparams(0) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                sqlCeparams(0).Value = Name
                sqlCeparams(1) = New SqlCeParameter("@DirectoryPath", SqlDbType.NVarChar)
                sqlCeparams(1).Value = DirectoryPath
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlCeparams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("INSERT INTO Container (Name,DirectoryPath) VALUES (@Name,@DirectoryPath)")
                Dim sqlParams(1) As SqlParameter
                sqlParams(0) = New SqlParameter("@Name", SqlDbType.VarChar)
                sqlParams(0).Value = Name
                sqlParams(1) = New SqlParameter("@DirectoryPath", SqlDbType.VarChar)
                sqlParams(1).Value = DirectoryPath
                datAccess.ExecSQLServer(sb.ToString(), intErr, sqlParams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.ACCESS
                ' This text is built by concatenation, so each value is trimmed and every single
                ' quote is doubled to stay inside its literal. A Name of O'Brien becomes
                ' 'O''Brien'. Unlike the parameterised branches, leading and trailing spaces are
                ' dropped here.
                sb.Append("INSERT INTO Container (Name,DirectoryPath) VALUES ('" & Name.Trim.Replace("'", "''") & "' ,'" & DirectoryPath.Trim.Replace("'", "''") & "') ")
                ' No exec call has run on this path, so the value returned is 0.
                Return intErr
        End Select

        Return intErr
    End Function

    ''' <summary>
    ''' Updates the Container row whose ContainerID matches. An ID with no row changes nothing, and
    ''' the UPDATE itself raises no error for that case. Both live branches bind all three values as
    ''' parameters, so quotes in Name or DirectoryPath need no escaping.
    ''' </summary>
    Public Function EditContainer(ByVal ContainerID As Integer, ByVal Name As String, ByVal DirectoryPath As String) As Integer

        Dim intErr, intRows As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("UPDATE Container Set Name = @Name, DirectoryPath = @DirectoryPath Where ContainerID = @ContainerID")
                Dim sqlCeparams(2) As SqlCeParameter
                sqlCeparams(0) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                sqlCeparams(0).Value = Name
                sqlCeparams(1) = New SqlCeParameter("@DirectoryPath", SqlDbType.NVarChar)
                sqlCeparams(1).Value = DirectoryPath
                sqlCeparams(2) = New SqlCeParameter("@ContainerID", SqlDbType.Int)
                sqlCeparams(2).Value = ContainerID
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlCeparams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("UPDATE Container Set Name = @Name, DirectoryPath = @DirectoryPath Where ContainerID = @ContainerID")
                Dim sqlParams(2) As SqlParameter
                sqlParams(0) = New SqlParameter("@Name", SqlDbType.VarChar)
                sqlParams(0).Value = Name
                sqlParams(1) = New SqlParameter("@DirectoryPath", SqlDbType.VarChar)
                sqlParams(1).Value = DirectoryPath
                sqlParams(2) = New SqlParameter("@ContainerID", SqlDbType.Int)
                sqlParams(2).Value = ContainerID
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.ACCESS
                ' The Access case returns before any query text is built.
                Return intErr
        End Select
        Return intErr
    End Function

    ''' <summary>
    ''' Passes the caller's table to the exec helper with execType.Data and no parameters, asking
    ''' for every Container row in Name order.
    ''' </summary>
    Public Sub GetContainerList(ByRef dtContainers As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("Select * FROM Container ORDER BY Name")
                datAccess.ExecSQLCE(sb.ToString(), intErr, Nothing, dtContainers, execType.Data, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("Select * FROM Container ORDER BY Name")
                datAccess.ExecSQLServer(sb.ToString, intErr, Nothing, dtContainers, execType.Data, 90)
            Case DataConnectionType.ACCESS
                sb.Append("Select * FROM Container ORDER BY Name")
        End Select
    End Sub
    ''' <summary>
    ''' Asks for the single Container row with this ContainerID. An ID with no row leaves the result
    ''' without rows.
    ''' </summary>
    Public Sub GetContainer(ByVal ContainerID As Integer, ByRef dtContainer As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("Select * FROM Container WHERE ContainerID = @ContainerID ")
                Dim sqlceparams(0) As SqlCeParameter
                ' The CE parameter is built from the value alone, so its type is inferred from the
                ' Integer. The SQL Server branch names SqlDbType.Int instead, and both bind the
                ' same value.
                sqlceparams(0) = New SqlCeParameter("@ContainerID", ContainerID)
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, dtContainer, execType.Data, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("Select * FROM Container WHERE ContainerID = @ContainerID ")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@ContainerID", SqlDbType.Int)
                sqlParams(0).Value = ContainerID
                datAccess.ExecSQLServer(sb.ToString(), intErr, sqlParams, dtContainer, execType.Data, 90)
            ' Nothing is built or run for Access, so dtContainer is left as the caller passed it.
            Case DataConnectionType.ACCESS

        End Select
    End Sub

    ''' <summary>
    ''' Lists every cabinet joined to its container. Because of the INNER JOIN, a cabinet whose
    ''' ContainerID matches no Container row is left out.
    ''' </summary>
    Public Sub GetCabinetList(ByRef dtCabinets As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                ' Cabinets and Container both have Name and ContainerID columns, so Cabinets.*
                ' plus Container.* yields duplicate names. The extra alias ContainerName gives the
                ' container's name a column that can be read without ambiguity. ORDER BY qualifies
                ' Cabinets.Name for the same reason.
                sb.Append("Select Cabinets.*,Container.*, Container.Name AS ContainerName FROM Cabinets ")
                sb.Append("INNER JOIN Container ON Cabinets.ContainerID = Container.ContainerID ")
                sb.Append("ORDER BY Cabinets.Name")
                datAccess.ExecSQLCE(sb.ToString(), intErr, Nothing, dtCabinets, execType.Data, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("Select Cabinets.*,Container.*, Container.Name AS ContainerName FROM Cabinets ")
                sb.Append("INNER JOIN Container ON Cabinets.ContainerID = Container.ContainerID ")
                sb.Append("ORDER BY Cabinets.Name")
                datAccess.ExecSQLServer(sb.ToString, intErr, Nothing, dtCabinets, execType.Data, 90)
            Case DataConnectionType.ACCESS
                sb.Append("Select Cabinets.*,Container.*, Container.Name AS ContainerName FROM Cabinets ")
                sb.Append("INNER JOIN Container ON Cabinets.ContainerID = Container.ContainerID ")
                sb.Append("ORDER BY Cabinets.Name")
        End Select

    End Sub

    ''' <summary>
    ''' This overload takes one container's cabinets from Cabinets alone, with no join, so no
    ''' container columns come back.
    ''' </summary>
    Public Sub GetCabinetList(ByVal ContainerID As Integer, ByRef dtCabinets As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("Select Cabinets.* FROM Cabinets ")
                sb.Append("WHERE ContainerID = @ContainerID ")
                sb.Append("ORDER BY Cabinets.Name")
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@ContainerID", ContainerID)
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, dtCabinets, execType.Data, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("Select Cabinets.* FROM Cabinets ")
                sb.Append("WHERE ContainerID = @ContainerID ")
                sb.Append("ORDER BY Cabinets.Name")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@ContainerID", ContainerID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, dtCabinets, execType.Data, 90)
            Case DataConnectionType.ACCESS
                sb.Append("Select Cabinets.* FROM Cabinets ")
                ' ContainerID is an Integer, so its text is only digits and possibly a leading
                ' minus sign, and it can be placed in the query without quotes.
                sb.Append("WHERE ContainerID = " & ContainerID.ToString & " ")
                sb.Append("ORDER BY Cabinets.Name")
        End Select

    End Sub
    ''' <summary>
    ''' Fetches the Cabinets row for one CabinetID. The result holds no Container columns, unlike
    ''' the joined list.
    ''' </summary>
    Public Sub GetCabinet(ByVal CabinetID As Integer, ByRef dtCabinet As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType

            Case DataConnectionType.SQLCE

                sb.Append("Select Cabinets.* FROM Cabinets ")
                sb.Append("WHERE CabinetID = @CabinetID")
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, dtCabinet, execType.Data, 90)

            Case DataConnectionType.SQLSERVER

                sb.Append("Select Cabinets.* FROM Cabinets ")
                sb.Append("WHERE CabinetID = @CabinetID")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, dtCabinet, execType.Data, 90)

            ' The Access text is built from the Integer as digits, in the same way as
            ' GetCabinetList.
            Case DataConnectionType.ACCESS

                sb.Append("Select Cabinets.* FROM Cabinets ")
                sb.Append("WHERE CabinetID = " & CabinetID.ToString)

        End Select


    End Sub
    ''' <summary>
    ''' Removes a cabinet's dependent rows first, in this order: Tabs, Documents and Indices. It
    ''' then removes the Cabinets row itself and finally drops the cabinet's own Folders table.
    ''' </summary>
    Public Sub DeleteCabinet(ByVal CabinetID As Integer)

        Dim sb As New StringBuilder
        Dim intErr As Integer = 0
        Select Case DataConnType

            Case DataConnectionType.SQLCE
                ' SQL Server Compact runs one statement per command, so the five statements are
                ' kept separate here instead of being joined into one batch.
                Dim sql1 As String = "DELETE FROM Tabs " & _
                        "WHERE CabinetID = @CabinetID"
                Dim sql2 As String = "DELETE FROM Documents " & _
                        "WHERE CabinetID = @CabinetID"
                Dim sql3 As String = "DELETE FROM Indices " & _
                        "WHERE CabinetID = @CabinetID"
                Dim sql4 As String = "DELETE FROM Cabinets " & _
                        "WHERE CabinetID = @CabinetID"
                ' A table name cannot be a query parameter, so the Folders table name is
                ' concatenated from the Integer CabinetID. For example, CabinetID 7 gives DROP
                ' TABLE Folders7.
                Dim sql5 As String = "DROP TABLE Folders" & CabinetID.ToString

                'Execute the query
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", CabinetID)
                ' Each step sits in its own Try with an empty Catch, so a failure in one step does
                ' not stop the later ones. For example, a Folders table that was never created
                ' makes only the DROP fail. No exception from these steps reaches the caller.
                Try
                    datAccess.ExecSQLCE(sql1, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
                Catch ex As Exception
                End Try
                Try
                    datAccess.ExecSQLCE(sql2, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
                Catch ex As Exception
                End Try
                Try
                    datAccess.ExecSQLCE(sql3, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
                Catch ex As Exception
                End Try
                Try
                    datAccess.ExecSQLCE(sql4, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
                Catch ex As Exception
                End Try
                Try
                    datAccess.ExecSQLCE(sql5, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
                Catch ex As Exception
                End Try

            Case DataConnectionType.SQLSERVER
                ' The SQL Server statements go as one batch, and every DELETE shares the single
                ' @CabinetID parameter.
                sb.Append("DELETE FROM Tabs WHERE CabinetID = @CabinetID;")
                sb.Append("DELETE FROM Documents WHERE CabinetID = @CabinetID;")
                sb.Append("DELETE FROM Indices WHERE CabinetID = @CabinetID;")
                sb.Append("DELETE FROM Cabinets WHERE CabinetID = @CabinetID;")
                ' An IF applies only to the statement that follows it, so only the DROP is
                ' guarded. OBJECT_ID with type U finds the table only if it exists as a user
                ' table, so a missing Folders table lets the rest of the batch run.
                sb.Append("IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[Folders" & CabinetID.ToString & "]') AND type in (N'U'))")
                sb.Append("DROP TABLE Folders" & CabinetID.ToString & ";")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", SqlDbType.Int)
                sqlParams(0).Value = CabinetID
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub

    ''' <summary>
    ''' Changes only the cabinet's Name. Its Folders table is named from the CabinetID, not the
    ''' name, so it is not touched.
    ''' </summary>
    Public Sub RenameCabinet(ByVal CabinetID As Integer, ByVal NewCabinetName As String)

        Dim sb As New StringBuilder
        Dim intErr As Integer = 0

        Select Case DataConnType

            Case DataConnectionType.SQLCE

                ' The CE branch types the name NVarChar and the SQL Server branch types it
                ' VarChar, as in the other write methods here.
                sb.Append("UPDATE Cabinets SET Name=@Name WHERE CabinetID = @CabinetID")
                Dim sqlceparams(1) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                sqlceparams(0).Value = CabinetID
                sqlceparams(1) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                sqlceparams(1).Value = NewCabinetName
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER

                sb.Append("UPDATE Cabinets SET Name=@Name WHERE CabinetID = @CabinetID;")
                Dim sqlParams(1) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", SqlDbType.Int)
                sqlParams(0).Value = CabinetID
                sqlParams(1) = New SqlParameter("@Name", SqlDbType.VarChar)
                sqlParams(1).Value = NewCabinetName
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select
    End Sub

    ''' <summary>
    ''' Inserts a cabinet under a container with DisplayIdx 0. SetPrimaryIdx is what later changes
    ''' DisplayIdx.
    ''' </summary>
    Public Function AddCabinet(ByVal Name As String, ByVal ContainerID As Integer) As Integer

        Dim sb As New StringBuilder
        Dim intErr As Integer = 0

        Select Case DataConnType

            Case DataConnectionType.SQLCE
                ' The CE branch sends only the INSERT, because it cannot append a second statement
                ' the way the SQL Server branch does.
                sb.Append("INSERT INTO Cabinets (Name, ContainerID, DisplayIdx) ")
                sb.Append(" VALUES ")
                sb.Append("(@Name, @ContainerID, @DisplayIdx)")
                Dim sqlceparams(2) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                sqlceparams(0).Value = Name
                sqlceparams(1) = New SqlCeParameter("@ContainerID", SqlDbType.Int)
                sqlceparams(1).Value = ContainerID
                sqlceparams(2) = New SqlCeParameter("@DisplayIdx", SqlDbType.Int)
                sqlceparams(2).Value = 0
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, Nothing, execType.NonQuery, 90, True)

            Case DataConnectionType.SQLSERVER
                sb.Append("INSERT INTO Cabinets (Name, ContainerID, DisplayIdx) ")
                sb.Append(" VALUES ")
                sb.Append("(@Name, @ContainerID, @DisplayIdx)")
                ' In SQL Server, SCOPE_IDENTITY() returns the identity value made by the INSERT
                ' earlier in this same batch, which is the new cabinet's key. The call is still
                ' made with execType.NonQuery.
                sb.Append(";SELECT SCOPE_IDENTITY();")
                Dim sqlParams(2) As SqlParameter
                sqlParams(0) = New SqlParameter("@Name", SqlDbType.VarChar)
                sqlParams(0).Value = Name
                sqlParams(1) = New SqlParameter("@ContainerID", SqlDbType.Int)
                sqlParams(1).Value = ContainerID
                sqlParams(2) = New SqlParameter("@DisplayIdx", SqlDbType.Int)
                sqlParams(2).Value = 0
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select
        ' The method returns whatever intErr holds after the exec call. On the Access path, or for
        ' an unmatched connection type, that is 0.
        Return intErr
    End Function

    ''' <summary>
    ''' Creates Folders plus the CabinetID with six fixed columns, then one column per row of
    ''' dtIndexes. Each row must carry IndexID and Type, and Type goes through CByte, so a null or a
    ''' value outside 0 to 255 throws. With an empty dtIndexes, only the fixed columns and the key
    ''' are created.
    ''' </summary>
    Public Sub CreateFolderTable(ByVal CabinetID As Integer, ByRef dtIndexes As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE

                Dim sql As String
                Dim indexSql As String

                ' The CE text is assembled with a trailing comma after every column. For example,
                ' CabinetID 7 with rows for IndexID 3 of type TEXT and IndexID 5 of type INTEGER
                ' gives columns up to [StatusID] [int] NOT NULL, then [IndexID3] [nvarchar](250)
                ' NOT NULL, and then [IndexID5] [int] NOT NULL with a trailing comma.
                sb.Append("CREATE TABLE [Folders" & CabinetID.ToString & "](")
                sb.Append("[FolderID] [int] IDENTITY(1,1) NOT NULL, ")
                sb.Append("[CreatedBy] [int] NOT NULL,")
                sb.Append("[CreatedOn] [datetime] NOT NULL DEFAULT getdate(),")
                sb.Append("[UpdatedBy] [int] NOT NULL,")
                sb.Append("[UpdatedOn] [datetime] NOT NULL DEFAULT getdate(),")
                sb.Append("[StatusID] [int] NOT NULL,")

                Dim drI As DataRow
                For Each drI In dtIndexes.Rows
                    sb.Append("[IndexID" & drI.Item("IndexID").ToString.Trim & "] ")
                    ' Each Type maps to one column type, and any value not listed falls back to
                    ' the text column type.
                    Select Case CByte(drI.Item("Type"))
                        Case DataTypeFields.TEXT
                            sb.Append("[nvarchar](250) NOT NULL,")
                        Case DataTypeFields.NUMERIC
                            sb.Append("[float] NOT NULL,")
                        Case DataTypeFields.INTEGER
                            sb.Append("[int] NOT NULL,")
                        Case DataTypeFields.DATE
                            ' On CE, the DATE columns, CreatedOn and UpdatedOn all default to
                            ' getdate(), so an insert that leaves them out gets the current date
                            ' and time.
                            sb.Append("[datetime] NOT NULL DEFAULT getdate(),")
                        Case Else
                            sb.Append("[nvarchar](250) NOT NULL,")
                    End Select
                Next

                ' Trimming first makes sure the last character is the final comma, which is then
                ' swapped for the closing parenthesis. In the example above, the text ends with
                ' [IndexID5] [int] NOT NULL). When there are no index rows, the comma removed is
                ' the one after StatusID.
                sql = sb.ToString.Trim
                sql = sql.Remove(sql.Length - 1, 1) & ")"

                datAccess.ExecSQLCE(sql.Trim, intErr, Nothing, Nothing, execType.NonQuery, 90, False)

                ' On CE, the primary key and each index are added by separate commands after the
                ' table exists, in place of the inline constraint the SQL Server branch uses.
                sql = "ALTER TABLE [Folders" & CabinetID.ToString & "] ADD PRIMARY KEY ([FolderID])"
                datAccess.ExecSQLCE(sql.Trim, intErr, Nothing, Nothing, execType.NonQuery, 90, False)
                indexSql = String.Empty

                Dim drI2 As DataRow
                For Each drI2 In dtIndexes.Rows
                    ' One index per index column, named only from the IndexID. For IndexID 3 on
                    ' cabinet 7, it creates IX_FoldersIdx3 on [Folders7]([IndexID3]).
                    indexSql = "CREATE NONCLUSTERED INDEX [IX_FoldersIdx" & drI2.Item("IndexID").ToString.Trim & "] ON [Folders" & CabinetID.ToString & "]([IndexID" & drI2.Item("IndexID").ToString.Trim & "] ASC)"
                    datAccess.ExecSQLCE(indexSql.Trim, intErr, Nothing, Nothing, execType.NonQuery, 90, False)

                Next

            ' The SQL Server branch builds the whole creation as one batch placed between begin
            ' transaction and commit.
            Case DataConnectionType.SQLSERVER

                'SQL FOR CREATING A NEW FOLDERS TABLE FOR THE NEW CABINET
                sb.Append("begin transaction;")
                ' Here the table is qualified with the dbo schema. DeleteIndexFromFolders looks it
                ' up by that same [dbo].[Folders…] name.
                sb.Append("CREATE TABLE [dbo].[Folders" & CabinetID.ToString & "](")
                sb.Append("[FolderID] [int] IDENTITY(1,1) NOT NULL, ")
                sb.Append("[CreatedBy] [int] NOT NULL,")
                ' Unlike the CE branch, CreatedOn and UpdatedOn have no default here, so every
                ' insert must supply them.
                sb.Append("[CreatedOn] [datetime] NOT NULL,")
                sb.Append("[UpdatedBy] [int] NOT NULL,")
                sb.Append("[UpdatedOn] [datetime] NOT NULL,")
                sb.Append("[StatusID] [int] NOT NULL,")

                'FOREACH INDEX IN THE CABINET, ADD A FIELD ON THE NEW CABINET
                Dim dr As DataRow
                For Each dr In dtIndexes.Rows
                    sb.Append("[IndexID" & dr.Item("IndexID").ToString.Trim & "] ")
                    Select Case CByte(dr.Item("Type"))
                        Case DataTypeFields.TEXT
                            sb.Append("[varchar](250) NOT NULL,")
                        Case DataTypeFields.NUMERIC
                            ' numeric(18, 2) keeps two decimal places. For example, 12.345 is
                            ' stored rounded to 12.35.
                            sb.Append("[numeric](18, 2) NOT NULL,")
                        Case DataTypeFields.INTEGER
                            sb.Append("[int] NOT NULL,")
                        Case DataTypeFields.DATE
                            ' DATE columns get a default constraint with an explicit name,
                            ' DF_Folders plus the CabinetID, _IndexID and the IndexID. For
                            ' CabinetID 7 and IndexID 5 that is DF_Folders7_IndexID5.
                            ' DeleteIndexFromFolders searches for exactly this name and drops it
                            ' before dropping the column.
                            sb.Append("[datetime] NOT NULL CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & dr.Item("IndexID").ToString.Trim & "]  DEFAULT (getdate()),")
                        Case Else
                            sb.Append("[varchar](250) NOT NULL,")
                    End Select
                Next

                'SET primary key for FolderID
                sb.Append("CONSTRAINT [PK_Folders" & CabinetID.ToString & "] PRIMARY KEY CLUSTERED ")
                ' Each column piece ends in a comma, so the inline CONSTRAINT clause follows the
                ' last column directly. The closing parenthesis here ends the column list, so no
                ' comma trimming is needed, unlike in the CE branch.
                sb.Append("( [FolderID] ASC ) WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]")
                sb.Append(";")

                'ADD AN INDEX FOREACH FIELD ON THE FOLDER
                Dim dr2 As DataRow
                For Each dr2 In dtIndexes.Rows
                    ' In SQL Server an index name only has to be unique within its table, so
                    ' IX_FoldersIdx plus the IndexID may repeat across different Folders tables.
                    sb.Append("CREATE NONCLUSTERED INDEX [IX_FoldersIdx" & dr2.Item("IndexID").ToString.Trim & "] ON [dbo].[Folders" & CabinetID.ToString & "]([IndexID" & dr2.Item("IndexID").ToString.Trim & "] ASC);")
                Next

                sb.Append("commit;")

                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", CabinetID)
                ' Table, key and indexes are all sent in a single ExecSQLServer call.
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub

    ''' <summary>
    ''' Adds one named tab to a cabinet. DeleteCabinet removes all Tabs rows of a cabinet by its
    ''' CabinetID.
    ''' </summary>
    Public Sub CreateFolderTab(ByVal CabinetID As Integer, ByVal TabName As String)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                ' The tab name is bound as a parameter, so quotes in it need no escaping. Nothing
                ' here prevents two tabs of the same cabinet from having the same name.
                sb.Append("INSERT INTO Tabs ")
                sb.Append("(CabinetID,Name) ")
                sb.Append(" VALUES ")
                sb.Append("(@CabinetID,@TabName)")
                Dim sqlceparams(1) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                sqlceparams(0).Value = CabinetID
                sqlceparams(1) = New SqlCeParameter("@TabName", SqlDbType.NVarChar)
                sqlceparams(1).Value = TabName
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.SQLSERVER
                sb.Append("INSERT INTO [Tabs] ")
                sb.Append("([CabinetID],[Name]) ")
                sb.Append(" VALUES ")
                sb.Append("(@CabinetID,@TabName)")
                Dim sqlparams(1) As SqlParameter
                sqlparams(0) = New SqlParameter("@CabinetID", SqlDbType.Int)
                sqlparams(0).Value = CabinetID
                sqlparams(1) = New SqlParameter("@TabName", SqlDbType.VarChar)
                sqlparams(1).Value = TabName
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlparams, Nothing, execType.NonQuery, 90)
            Case DataConnectionType.ACCESS

        End Select

    End Sub

    ''' <summary>
    ''' Removes only the Indices row for this IndexID. The matching column in the cabinet's Folders
    ''' table is removed separately, by DeleteIndexFromFolders.
    ''' </summary>
    Public Sub DeleteIndexFromIndicies(ByVal IndexID As Integer)

        Dim intErr As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("DELETE FROM Indices WHERE IndexID = @IndexID")
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@IndexID", SqlDbType.Int)
                sqlceparams(0).Value = IndexID
                'Execute Query
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER
                sb.Append("DELETE FROM Indices WHERE IndexID = @IndexID")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@IndexID", SqlDbType.Int)
                sqlParams(0).Value = IndexID
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub


    ''' <summary>
    ''' Removes the column for one index from a cabinet's Folders table, together with that column's
    ''' index and any default constraint.
    ''' </summary>
    Public Sub DeleteIndexFromFolders(ByVal CabinetID As Integer, ByVal IndexID As Integer)

        Dim intErr As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                datAccess.ExecSQLCE("DROP INDEX [Folders" & CabinetID.ToString & "].[IX_FoldersIdx" & IndexID.ToString & "]", intErr, Nothing, Nothing, execType.NonQuery, 90)
                datAccess.ExecSQLCE("ALTER TABLE Folders" & CabinetID.ToString & " DROP COLUMN IndexID" & IndexID.ToString, intErr, Nothing, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER
                ' SQL Server refuses to drop a column that an index or a default constraint still
                ' depends on, so the index and the DF_ constraint are dropped first and the column
                ' last. Each drop is guarded by IF EXISTS, because only DATE columns made by
                ' CreateFolderTable and the columns AddFolderColumn adds with a default carry a
                ' DF_ constraint.
                sb.Append("IF EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[Folders" & CabinetID.ToString & "]') AND name = N'IX_FoldersIdx" & IndexID.ToString & "')")
                sb.Append("DROP INDEX [IX_FoldersIdx" & IndexID.ToString & "] ON [dbo].[Folders" & CabinetID.ToString & "];")
                ' sys.objects is searched by the constraint name alone, which includes both the
                ' CabinetID and the IndexID. For example, it looks for DF_Folders7_IndexID5 before
                ' altering Folders7.
                sb.Append("IF EXISTS (SELECT * FROM sys.objects WHERE name = N'DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "') ALTER TABLE [dbo].[Folders" & CabinetID.ToString & "] DROP CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "];")
                ' The DROP COLUMN runs unconditionally, so a column that does not exist makes this
                ' statement fail.
                sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " DROP COLUMN INDEXID" & IndexID.ToString & ";")
                'Execute Query
                datAccess.ExecSQLServer(sb.ToString, intErr, Nothing, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub

    ''' <summary>
    ''' Sets the OrderID of an index. GetCabinetIndexNames and GetCabinetIndexNamesNoAutoIndexes
    ''' sort by this value, so it decides the order of their rows.
    ''' </summary>
    Public Sub SetIndexOrderID(ByVal IndexID As Integer, ByVal OrderID As Integer)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("UPDATE Indices SET OrderID = @OrderID ")
                sb.Append("WHERE IndexID = @IndexID")

                Dim sqlceparams(1) As SqlCeParameter
                ' These parameters are built from the values alone, so their types are inferred
                ' from the Integer arguments.
                sqlceparams(0) = New SqlCeParameter("@OrderID", OrderID)
                sqlceparams(1) = New SqlCeParameter("@IndexID", IndexID)

                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER
                sb.Append("UPDATE Indices SET OrderID = @OrderID ")
                sb.Append("WHERE IndexID = @IndexID")
                Dim sqlParams(1) As SqlParameter
                sqlParams(0) = New SqlParameter("@OrderID", OrderID)
                sqlParams(1) = New SqlParameter("@IndexID", IndexID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub

    ''' <summary>
    ''' Changes only the display name of the index. Folders columns and indexes are named from the
    ''' IndexID, so no table structure changes.
    ''' </summary>
    Public Sub RenameIndex(ByVal NewIndexName As String, ByVal IndexID As Integer)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType

            Case DataConnectionType.SQLCE

                sb.Append("UPDATE Indices SET Name = @Name ")
                sb.Append("WHERE IndexID = @IndexID")
                Dim sqlceparams(1) As SqlCeParameter
                ' A parameter built from a String value is inferred as NVarChar, unlike the
                ' explicit VarChar used by the other SQL Server writes here.
                sqlceparams(0) = New SqlCeParameter("@Name", NewIndexName)
                sqlceparams(1) = New SqlCeParameter("@IndexID", IndexID)
                datAccess.ExecSQLCE(sb.ToString(), intErr, sqlceparams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER

                sb.Append("UPDATE Indices SET Name = @Name ")
                sb.Append("WHERE IndexID = @IndexID")
                Dim sqlParams(1) As SqlParameter
                sqlParams(0) = New SqlParameter("@Name", NewIndexName)
                sqlParams(1) = New SqlParameter("@IndexID", IndexID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS
        End Select
    End Sub

    ''' <summary>
    ''' Returns all Indices rows of a cabinet in OrderID order. These rows carry the IndexID and
    ''' Type columns that CreateFolderTable reads from dtIndexes.
    ''' </summary>
    Public Sub GetCabinetIndexNames(ByVal CabinetID As Integer, ByRef dtIndexNames As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType

            Case DataConnectionType.SQLCE
                ' A cabinet with no indices leaves the result without rows.
                sb.Append("Select * FROM Indices ")
                sb.Append("WHERE CabinetID = @CabinetID ORDER BY OrderID")
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, dtIndexNames, execType.Data, 90)

            Case DataConnectionType.SQLSERVER
                sb.Append("Select * FROM Indices ")
                sb.Append("WHERE CabinetID = @CabinetID ORDER BY OrderID")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, dtIndexNames, execType.Data, 90)

            Case DataConnectionType.ACCESS
                sb.Append("Select * FROM Indices ")
                sb.Append("WHERE CabinetID = " & CabinetID.ToString & " ORDER BY OrderID")

        End Select

    End Sub

    ''' <summary>
    ''' Same as GetCabinetIndexNames, but leaves out every Indices row whose Type equals 2.
    ''' </summary>
    Public Sub GetCabinetIndexNamesNoAutoIndexes(ByVal CabinetID As Integer, ByRef dtIndexNames As DataTable)

        Dim intErr As Integer
        Dim sb As New StringBuilder

        Select Case DataConnType

            Case DataConnectionType.SQLCE
                sb.Append("Select * FROM Indices ")
                ' The Type filter is a literal in the text, and only CabinetID is bound as a
                ' parameter.
                sb.Append("WHERE (CabinetID = @CabinetID) AND (Type <> 2) ORDER BY OrderID")
                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, dtIndexNames, execType.Data, 90)

            Case DataConnectionType.SQLSERVER
                sb.Append("Select * FROM Indices ")
                sb.Append("WHERE (CabinetID = @CabinetID) AND (Type <> 2) ORDER BY OrderID")
                Dim sqlParams(0) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, dtIndexNames, execType.Data, 90)

            Case DataConnectionType.ACCESS
                sb.Append("Select * FROM Indices ")
                sb.Append("WHERE (CabinetID = " & CabinetID.ToString & ") AND (Type <> 2) ORDER BY OrderID")

        End Select

    End Sub

    ''' <summary>
    ''' Adds one index column to an existing Folders table and creates that column's IX_FoldersIdx
    ''' index. It uses the same column and index names as CreateFolderTable, so
    ''' DeleteIndexFromFolders can later find them.
    ''' </summary>
    Public Function AddFolderColumn(ByVal CabinetID As Integer, ByVal IndexID As Integer, ByVal Type As Byte) As Integer

        Dim intErr As Integer
        Dim sb As New StringBuilder
        intErr = 0

        Select Case DataConnType
            Case DataConnectionType.SQLCE
                Select Case Type
                    Case DataTypeFields.TEXT
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [nvarchar](250) NOT NULL DEFAULT '';")
                    Case DataTypeFields.NUMERIC
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [numeric](18, 2) NOT NULL DEFAULT 0;")
                    Case DataTypeFields.INTEGER
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [int] NOT NULL DEFAULT 0;")
                    Case DataTypeFields.DATE
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [datetime];")
                    Case Else
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [nvarchar](250) NOT NULL DEFAULT '';")
                End Select

                Dim sqlceparams(0) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", CabinetID)

                datAccess.ExecSQLCE(sb.ToString, intErr, Nothing, Nothing, execType.NonQuery, 90)

                Dim indexSql As String = "CREATE NONCLUSTERED INDEX [IX_FoldersIdx" & IndexID.ToString & "] ON [Folders" & CabinetID.ToString & "]([IndexID" & IndexID.ToString & "] ASC);"

                datAccess.ExecSQLCE(indexSql.Trim, intErr, Nothing, Nothing, execType.NonQuery, 90, False)

            Case DataConnectionType.SQLSERVER

                Select Case Type
                    Case DataTypeFields.TEXT
                        ' SQL Server adds a NOT NULL column to a table that already has rows only
                        ' if there is a default, so TEXT columns get '' and NUMERIC and INTEGER
                        ' columns get 0 for the existing rows, each in a default constraint named
                        ' DF_Folders plus the CabinetID, _IndexID and the IndexID, the name
                        ' DeleteIndexFromFolders drops. DATE columns are added here as nullable,
                        ' with no default constraint.
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [varchar](250) NOT NULL CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "] DEFAULT '';")
                    Case DataTypeFields.NUMERIC
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [numeric](18, 2) NOT NULL CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "] DEFAULT 0;")
                    Case DataTypeFields.INTEGER
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [int] NOT NULL CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "] DEFAULT 0;")
                    Case DataTypeFields.DATE
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [datetime];")
                    Case Else
                        sb.Append("ALTER TABLE Folders" & CabinetID.ToString & " ADD IndexID" & IndexID.ToString & " [varchar](250) NOT NULL CONSTRAINT [DF_Folders" & CabinetID.ToString & "_IndexID" & IndexID.ToString & "] DEFAULT '';")
                End Select
                ' Appended to the same batch as the ALTER. For IndexID 5 on cabinet 7, it creates
                ' IX_FoldersIdx5 on [dbo].[Folders7]([IndexID5]).
                sb.Append("CREATE NONCLUSTERED INDEX [IX_FoldersIdx" & IndexID.ToString & "] ON [dbo].[Folders" & CabinetID.ToString & "]([IndexID" & IndexID.ToString & "] ASC);")

                datAccess.ExecSQLServer(sb.ToString, intErr, Nothing, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

        ' Returns whatever intErr holds after the exec call, or 0 when no branch ran one.
        Return intErr

    End Function

    ''' <summary>
    ''' Inserts the metadata row for a new index of a cabinet. The new IndexID is what the Folders
    ''' column and index names are later built from.
    ''' </summary>
    Public Function AddCabinetIndex(ByVal CabinetID As Integer, ByVal IndexName As String, ByVal IndexOrder As Integer, ByVal Type As Byte) As Integer

        Dim sb As New StringBuilder
        Dim intErr As Integer = 0

        Select Case DataConnType

            Case DataConnectionType.SQLCE
                sb.Append("INSERT INTO Indices (Name,CabinetID,OrderID,Type) ")
                sb.Append(" VALUES ")
                ' Type is a Byte, so ToString yields one to three digits (0 to 255), and it is
                ' placed in the text unquoted. For example, Type 3 gives
                ' (@Name,@CabinetID,@OrderID,3).
                sb.Append("(@Name,@CabinetID,@OrderID," & Type.ToString & ")")
                Dim sqlceparams(2) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                sqlceparams(0).Value = IndexName
                sqlceparams(1) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                sqlceparams(1).Value = CabinetID
                sqlceparams(2) = New SqlCeParameter("@OrderID", SqlDbType.Int)
                sqlceparams(2).Value = IndexOrder
                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, Nothing, execType.NonQuery, 90, True)

            Case DataConnectionType.SQLSERVER
                sb.Append("INSERT INTO Indices (Name,CabinetID,OrderID,Type) ")
                sb.Append(" VALUES ")
                ' VB's & turns the Byte into the same decimal text as ToString does. The
                ' SCOPE_IDENTITY() that follows returns the IndexID created by this INSERT.
                sb.Append("(@Name,@CabinetID,@OrderID," & Type & ")")
                sb.Append(";SELECT SCOPE_IDENTITY();")
                Dim sqlParams(2) As SqlParameter
                sqlParams(0) = New SqlParameter("@Name", SqlDbType.VarChar)
                sqlParams(0).Value = IndexName
                sqlParams(1) = New SqlParameter("@CabinetID", SqlDbType.Int)
                sqlParams(1).Value = CabinetID
                sqlParams(2) = New SqlParameter("@OrderID", SqlDbType.Int)
                sqlParams(2).Value = IndexOrder
                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

        Return intErr

    End Function
    ''' <summary>
    ''' Stores IdxID in the cabinet's DisplayIdx, replacing the 0 that AddCabinet writes.
    ''' </summary>
    Public Sub SetPrimaryIdx(ByVal CabinetID As Integer, ByVal IdxID As Integer)

        Dim sb As New StringBuilder
        Dim intErr As Integer = 0

        Select Case DataConnType

            Case DataConnectionType.SQLCE
                ' The value is stored exactly as given. Nothing in this statement checks it
                ' against the Indices table.
                sb.Append("UPDATE Cabinets SET DisplayIdx = @DisplayIdx WHERE CabinetID = @CabinetID")

                Dim sqlceparams(1) As SqlCeParameter
                sqlceparams(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                sqlceparams(0).Value = CabinetID
                sqlceparams(1) = New SqlCeParameter("@DisplayIdx", SqlDbType.Int)
                sqlceparams(1).Value = IdxID

                datAccess.ExecSQLCE(sb.ToString, intErr, sqlceparams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.SQLSERVER
                sb.Append("UPDATE [Cabinets] SET [DisplayIdx] = @DisplayIdx WHERE CabinetID = @CabinetID")

                Dim sqlParams(1) As SqlParameter
                sqlParams(0) = New SqlParameter("@CabinetID", SqlDbType.Int)
                sqlParams(0).Value = CabinetID
                sqlParams(1) = New SqlParameter("@DisplayIdx", SqlDbType.Int)
                sqlParams(1).Value = IdxID

                datAccess.ExecSQLServer(sb.ToString, intErr, sqlParams, Nothing, execType.NonQuery, 90)

            Case DataConnectionType.ACCESS

        End Select

    End Sub
End Class
