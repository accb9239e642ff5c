' Reads and writes rows of per-cabinet folder tables, where cabinet N has its own table named
' Folders followed by N and each index field is a column named IndexID followed by its number.
' Every method switches on SharedItems.DataConnType and builds SQL text for either SQL Server
' Compact or SQL Server. It then hands that text to datAccess.ExecSQLCE or
' datAccess.ExecSQLServer, together with either a result variable or the caller's DataTable. Table
' and column names are integers concatenated into the text, while string index values are embedded
' with their single quotes doubled. CreateFolder calls GetMaxIndexID for each integer index, so a
' new folder receives the number after the current maximum.
Imports System.Text
Imports GarroLia.Docs.Framework.Core

Public Class datFolders


    ''' <summary>
    ''' Counts every row in the cabinet's folder table, choosing the cabinet only through the table
    ''' name. For CabinetID 3 the text is Select count(*) From Folders3, and the count lands in
    ''' folderCount through the ExecSQL call.
    ''' </summary>
    Public Function GetCabinetFolderCount(ByVal CabinetID As Integer) As Integer
        Dim sql As New StringBuilder
        Dim folderCount As Integer
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter
        ' When the connection type matches neither branch, the function falls out of the Select
        ' without a Return, and VB then yields the Integer default of 0.
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("Select count(*) From Folders" & CabinetID & "")
                ReDim parameters(0)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLCE(sql.ToString, folderCount, parameters)
                Return folderCount
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select count(*) From Folders" & CabinetID & "")
                ReDim parametersSqlServer(0)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                parametersSqlServer(0).Value = CabinetID
                datAccess.ExecSQLServer(sql.ToString, folderCount, parametersSqlServer)

                Return folderCount
        End Select
    End Function

    ''' <summary>
    ''' Returns the largest value in column IndexID{IndexID} of Folders{CabinetID}, or 0 when there
    ''' is nothing to take a maximum of, so a caller can add 1 to get the next free number. For
    ''' IndexID 2 in cabinet 5 the query is SELECT MAX(IndexID2) from Folders5.
    ''' </summary>
    Public Function GetMaxIndexID(ByVal CabinetID As Integer, ByVal IndexID As Integer) As Integer
        Dim sql As New StringBuilder
        Dim maxFilenum As Integer
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE

                Dim mycountCommand As String

                ' The count comes first because MAX over no values yields NULL rather than 0.
                ' Count of a column skips NULLs, so a column holding only NULLs also counts 0 and
                ' takes the Return 0 path.
                mycountCommand = String.Format("SELECT Count(IndexID{0}) from Folders{1}", IndexID.ToString, CabinetID.ToString)

                datAccess.ExecSQLCE(mycountCommand.Trim, maxFilenum)
                If maxFilenum > 0 Then

                    Dim mycommand As String

                    mycommand = String.Format("SELECT MAX(IndexID{0}) from Folders{1}", IndexID.ToString, CabinetID.ToString)

                    ' maxFilenum is reused here: the count read above is overwritten by the
                    ' maximum.
                    datAccess.ExecSQLCE(mycommand.Trim, maxFilenum)
                    Return maxFilenum
                Else
                    Return 0
                End If
            Case SharedItems.DataConnectionType.SQLSERVER
                ' The server branch does the same check inside one batch. The IF is false when MAX
                ' is NULL and also when it is 0 or negative, and the ELSE then returns 0 instead.
                ' For example, a maximum of -4 comes back as 0.
                sql.Append("IF (SELECT MAX(IndexID" & IndexID & ") FROM Folders" & CabinetID & ") > 0 ")
                sql.Append("BEGIN SELECT MAX(IndexID" & IndexID & ") FROM Folders" & CabinetID & " END ")
                sql.Append("ELSE SELECT 'MaxAutoNum' = 0;")
                datAccess.ExecSQLServer(sql.ToString, maxFilenum)
                Return maxFilenum

        End Select
        ' Reached only for a connection type that neither branch handles, returning 0.
        Return maxFilenum
    End Function

    ''' <summary>
    ''' Deletes the row whose FolderID matches and returns whatever the ExecSQL call leaves in
    ''' result. The server branch brackets the table name and the compact branch does not.
    ''' </summary>
    Public Function DeleteFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer) As Integer
        Dim sql As New StringBuilder
        Dim result As Integer
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim ParametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("Delete From Folders" & CabinetID.ToString & " WHERE FolderID = @FolderID")
                ReDim parameters(0)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@FolderID", SqlDbType.Int)
                parameters(0).Value = FolderID
                datAccess.ExecSQLCE(sql.ToString, result, parameters, Nothing, 0)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Delete From [Folders" & CabinetID.ToString & "] WHERE FolderID = @FolderID")
                ReDim ParametersSqlServer(0)
                ParametersSqlServer(0) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                ParametersSqlServer(0).Value = FolderID
                datAccess.ExecSQLServer(sql.ToString, result, ParametersSqlServer, Nothing, 0)
        End Select
        ' result is still 0 when the connection type matches neither branch.
        Return result
    End Function

    ''' <summary>
    ''' Inserts one folder row. CreatedBy is UserID, UpdatedBy and StatusID start at 0, both
    ''' timestamps come from getdate(), and each IndexInfo entry adds one IndexID column and its
    ''' value.
    ''' </summary>
    Public Function CreateFolder(ByVal CabinetID As Integer, ByVal UserID As Integer, ByVal IndexInfo As List(Of CommonClasses.Folder)) As Integer
        Dim sql As New StringBuilder
        Dim result As Integer
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With sql
                    .Append("INSERT INTO [Folders" & CabinetID.ToString & "] ")
                    .Append("(CreatedBy,CreatedOn,UpdatedBy,UpdatedOn,StatusID")
                    ' The column list and the value list are built by two loops over the same
                    ' IndexInfo order, so the nth index column pairs with the nth value.
                    For i = 0 To IndexInfo.Count - 1
                        .Append(",[IndexID" & IndexInfo(i).IndexID.ToString & "]")
                    Next
                    .Append(") VALUES (")
                    .Append(UserID.ToString & ",getdate(),0,getdate(),0")
                    For i = 0 To IndexInfo.Count - 1
                        ' Integer indexes ignore IndexValue and take the next number. With a
                        ' current maximum of 41 the value written is 42, and with an empty column
                        ' it is 0 + 1 = 1.
                        If IndexInfo(i).IndexType = SharedItems.DataTypeFields.INTEGER Then
                            ' Each GetMaxIndexID call is a separate query that runs while the
                            ' INSERT text is still being built, before the insert itself runs.
                            .Append("," & Convert.ToString(GetMaxIndexID(CabinetID, IndexInfo(i).IndexID) + 1) & "")
                        Else
                            ' Any other index type is trimmed and has each single quote doubled so
                            ' it stays inside the quoted literal; O'Neil becomes 'O''Neil'.
                            .Append(",'" & IndexInfo(i).IndexValue.Trim.Replace("'", "''") & "'")
                        End If

                    Next
                    .Append(")")
                End With
                ' No parameter array is passed, since every value is already written into the
                ' statement text.
                datAccess.ExecSQLCE(sql.ToString, result, Nothing, Nothing, SharedItems.execType.NonQuery, 90, True)

            Case SharedItems.DataConnectionType.SQLSERVER
                With sql
                    .Append("INSERT INTO [Folders" & CabinetID.ToString & "] ")
                    .Append("(CreatedBy,CreatedOn,UpdatedBy,UpdatedOn,StatusID")
                    For i = 0 To IndexInfo.Count - 1
                        .Append(",[IndexID" & IndexInfo(i).IndexID.ToString & "]")
                    Next
                    .Append(") VALUES (")
                    .Append(UserID.ToString & ",getdate(),0,getdate(),0")
                    For i = 0 To IndexInfo.Count - 1
                        If IndexInfo(i).IndexType = SharedItems.DataTypeFields.INTEGER Then
                            .Append("," & Convert.ToString(GetMaxIndexID(CabinetID, IndexInfo(i).IndexID) + 1) & "")
                        Else
                            .Append(",'" & IndexInfo(i).IndexValue.Trim.Replace("'", "''") & "'")
                        End If
                    Next
                    ' SELECT SCOPE_IDENTITY() follows the insert in the same batch, so the batch
                    ' also yields the identity of the row just inserted.
                    .Append(");SELECT SCOPE_IDENTITY();")
                End With
                datAccess.ExecSQLServer(sql.ToString, result, Nothing, Nothing, SharedItems.execType.NonQuery)

        End Select
        Return result
    End Function

    ''' <summary>
    ''' Loads the row with the given FolderID from the cabinet's table into dtFolder.
    ''' </summary>
    Public Sub GetFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByRef dtFolder As System.Data.DataTable)
        Dim sql As New StringBuilder
        Dim ParametersSqlServer() As SqlClient.SqlParameter
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("Select * FROM [Folders" & CabinetID.ToString & "] WHERE FolderID = @FolderID")
                ReDim parameters(0)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@FolderID", FolderID)
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters, dtFolder, SharedItems.execType.Data)

            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select * FROM [Folders" & CabinetID.ToString & "] WHERE FolderID = @FolderID")
                ReDim ParametersSqlServer(0)
                ParametersSqlServer(0) = New SqlClient.SqlParameter("@FolderID", SqlDbType.VarChar)
                ParametersSqlServer(0).Value = FolderID
                datAccess.ExecSQLServer(sql.ToString, Nothing, ParametersSqlServer, dtFolder, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.FirstFiler
                sql.Append("Select * FROM Folders" & CabinetID.ToString & " WHERE FolderID = " & FolderID.ToString & "")
        End Select
    End Sub

    ''' <summary>
    ''' Fills dtFolders with every row of the cabinet's table, with no filter and no ORDER BY.
    ''' </summary>
    Public Sub GetAllFolders(ByVal CabinetID As Integer, ByRef dtFolders As System.Data.DataTable)
        Dim sql As New StringBuilder
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With sql
                    .Append("SELECT * FROM Folders" & CabinetID.ToString)
                End With
                datAccess.ExecSQLCE(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)

            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select * FROM [Folders" & CabinetID.ToString & "] ")
                datAccess.ExecSQLServer(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)
        End Select
    End Sub

    ''' <summary>
    ''' Returns up to MaxResults rows whose FolderID is at least FolderID and whose chosen index
    ''' value is at least IndexValue, ordered by that index column.
    ''' </summary>
    Public Sub GetFolders(ByVal MaxResults As Integer, ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal IndexID As Integer, ByVal IndexValue As String, ByRef dtFolders As System.Data.DataTable)
        Dim sql As New StringBuilder
        Dim ParametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select TOP " & MaxResults & " * FROM [Folders" & CabinetID.ToString & "] ")
                ' IndexValue is trimmed and has its quotes doubled before it is embedded as a
                ' literal, while FolderID goes through the @FolderID parameter.
                sql.Append("WHERE (FolderID >= @FolderID) AND (IndexID" & IndexID.ToString & " >= '" & IndexValue.Trim.Replace("'", "''") & "') ")
                sql.Append("ORDER BY IndexID" & IndexID.ToString)
                ReDim ParametersSqlServer(0)
                ParametersSqlServer(0) = New SqlClient.SqlParameter("@FolderID", SqlDbType.VarChar)
                ParametersSqlServer(0).Value = FolderID
                datAccess.ExecSQLServer(sql.ToString, Nothing, ParametersSqlServer, dtFolders, SharedItems.execType.Data)

        End Select
    End Sub

    ''' <summary>
    ''' Finds rows whose primary index value starts with SearchValue and returns one page of them,
    ''' selected by PageNumber and PageSize.
    ''' </summary>
    Public Sub GetFolders(ByVal CabinetID As Integer, ByVal PrimaryIndexID As Integer, ByVal SearchValue As String, ByVal PageNumber As Integer, ByVal PageSize As Integer, ByRef dtFolders As System.Data.DataTable)
        Dim sql As New StringBuilder


        Select Case SharedItems.DataConnType

            Case SharedItems.DataConnectionType.SQLCE

                With sql
                    .Append("SELECT * FROM Folders" & CabinetID.ToString)
                    ' The compact branch ignores PageNumber and PageSize and returns every match.
                    ' The trailing % turns LIKE into a prefix match, so Smi matches both Smith and
                    ' Smithers.
                    .Append(" Where IndexID" & PrimaryIndexID.ToString & " LIKE '" & SearchValue.Trim.Replace("'", "''") & "%' ")
                End With
                datAccess.ExecSQLCE(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)

            Case SharedItems.DataConnectionType.SQLSERVER
                With sql
                    .Append("DECLARE @PageNum AS INT; ")
                    .Append("DECLARE @PageSize AS INT; ")
                    .Append("SET @PageNum = " & PageNumber.ToString & "; ")
                    .Append("SET @PageSize = " & PageSize.ToString & "; ")
                    ' The CTE reuses the table's own name, so inside the outer query Folders{N}
                    ' refers to the numbered result set. The inner FROM uses dbo. to reach the
                    ' real table.
                    .Append("WITH Folders" & CabinetID.ToString & " AS ")
                    .Append("(")
                    ' Rows are numbered by index value, with FolderID breaking ties, so rows with
                    ' equal index values keep one order from page to page.
                    .Append("SELECT ROW_NUMBER() OVER(ORDER BY IndexID" & PrimaryIndexID.ToString & ",FolderID) AS RowNum ")
                    .Append(",*")
                    .Append(" FROM dbo.Folders" & CabinetID.ToString)
                    .Append(" Where IndexID" & PrimaryIndexID.ToString & " LIKE '" & SearchValue.Trim.Replace("'", "''") & "%' ")
                    .Append(") ")
                    ' TotalRows counts all matching rows, not just the ones on this page, and the
                    ' same total is repeated on every returned row.
                    .Append("SELECT *,(SELECT COUNT(RowNum) FROM Folders" & CabinetID.ToString & ") as TotalRows ")
                    .Append("FROM Folders" & CabinetID.ToString & " ")
                    ' For PageNum 3 and PageSize 20, the bounds are (3-1)*20+1 = 41 through 3*20 =
                    ' 60. PageNum 1 starts at row 1.
                    .Append("WHERE RowNum BETWEEN ((@PageNum - 1) * @PageSize + 1) AND (@PageNum * @PageSize) ")
                    .Append("ORDER BY RowNum;")
                End With
                datAccess.ExecSQLServer(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)

            Case SharedItems.DataConnectionType.FirstFiler
                With sql
                    .Append("SELECT *, (SELECT Count(*) from Folders" & CabinetID.ToString & ") as TotalRows from Folders" & CabinetID.ToString & " ")
                    .Append("Where IndexID" & PrimaryIndexID.ToString & " LIKE '" & SearchValue.Trim.Replace("'", "''") & "%'")
                    .Append("ORDER BY IndexID" & PrimaryIndexID.ToString & " ")
                    .Append("limit " & PageNumber.ToString & "," & PageSize.ToString & " ")
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Returns at most MaxReturnCount rows whose primary index value starts with SearchValue. No
    ''' ORDER BY is given, so which rows are returned is not fixed.
    ''' </summary>
    Public Sub GetFolders(ByVal CabinetID As Integer, ByVal PrimaryIndexID As Integer, ByVal SearchValue As String, ByVal MaxReturnCount As Integer, ByRef dtFolders As System.Data.DataTable)
        Dim sql As New StringBuilder
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE

                With sql
                    ' The compact branch puts TOP's count in parentheses. With MaxReturnCount 50
                    ' and cabinet 7, the text begins SELECT TOP (50) * FROM Folders7.
                    .Append(String.Format("SELECT TOP ({0})" & " * FROM Folders{1} Where IndexID{2} LIKE '{3}%' ", MaxReturnCount.ToString, CabinetID.ToString, PrimaryIndexID.ToString, SearchValue.Trim.Replace("'", "''")))
                End With
                datAccess.ExecSQLCE(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)

            Case SharedItems.DataConnectionType.SQLSERVER
                With sql
                    .Append(String.Format("SELECT TOP {0}" & " * FROM Folders{1} Where IndexID{2} LIKE '{3}%' ", MaxReturnCount.ToString, CabinetID.ToString, PrimaryIndexID.ToString, SearchValue.Trim.Replace("'", "''")))
                End With
                datAccess.ExecSQLServer(sql.ToString, Nothing, Nothing, dtFolders, SharedItems.execType.Data)

        End Select
    End Sub

    ''' <summary>
    ''' Overwrites UpdatedBy, UpdatedOn and one column per IndexInfo entry on the row matching
    ''' FolderID. Every value, including integer indexes, is written as a quoted string literal.
    ''' </summary>
    Public Sub EditFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal UserID As Integer, ByVal IndexInfo As List(Of CommomStructures.FolderIndex))
        Dim sql As New StringBuilder
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With sql
                    .Append("UPDATE Folders" & CabinetID.ToString & " SET ")
                    .Append("UpdatedBy=" & UserID.ToString & ",UpdatedOn=getdate(),")
                    For i = 0 To IndexInfo.Count - 1
                        .Append("IndexID" & IndexInfo(i).IndexID.ToString & "='" & IndexInfo(i).IndexValue.Trim.Replace("'", "''") & "'")
                        ' A comma follows every entry except the last, so the SET list runs
                        ' straight into the WHERE clause.
                        If i <> IndexInfo.Count - 1 Then
                            .Append(",")
                        End If
                    Next
                    .Append(" WHERE FolderID = @FolderID")
                End With
                ReDim parameters(0)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@FolderID", SqlDbType.Int)
                parameters(0).Value = FolderID
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters)

            Case SharedItems.DataConnectionType.SQLSERVER
                With sql
                    .Append("UPDATE [Folders" & CabinetID.ToString & "] SET ")
                    .Append("[UpdatedBy]=" & UserID.ToString & ",[UpdatedOn]=getdate(),")
                    For i = 0 To IndexInfo.Count - 1
                        .Append("[IndexID" & IndexInfo(i).IndexID.ToString & "]='" & IndexInfo(i).IndexValue.Trim.Replace("'", "''") & "'")
                        If i <> IndexInfo.Count - 1 Then
                            .Append(",")
                        End If
                    Next
                    .Append(" WHERE FolderID = @FolderID")
                End With
                ReDim parametersSqlServer(0)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                parametersSqlServer(0).Value = FolderID
                datAccess.ExecSQLServer(sql.ToString, Nothing, parametersSqlServer)

        End Select
    End Sub


End Class
