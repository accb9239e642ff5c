Imports System.Data.SqlServerCe
Imports GarroLia.Docs.Framework.Core
Imports System.Data.SqlClient
Imports System.Text

''' <summary>
''' Runs the Documents table's SQL against either a SQL Server Compact file or a SQL Server
''' connection. Every method reads SharedItems.DataConnType, builds the statement text, wraps
''' its arguments in parameters of the matching provider class, and passes both to
''' datAccess.ExecSQLCE or datAccess.ExecSQLServer. Attachments are modelled by the AttachedToID
''' column, which holds a parent document's DocumentID. Linking, unlinking and counting
''' attachments are therefore updates or counts filtered on that column. Reads join Accounts on
''' CreatedBy to add the creator's UserName as CreatedUserName, and they fill a DataTable that
''' the caller supplies. The class keeps no state between calls, so its methods can be called in
''' any order.
''' </summary>
Public Class datDocuments
    ''' <summary>
    ''' Resets AttachedToID to 0 for every document in the given cabinet that points at
    ''' DocumentID. For example, a call with (3, 17) clears all cabinet-3 rows attached to
    ''' document 17. Rows attached to document 17 in any other cabinet keep their AttachedToID.
    ''' </summary>
    Public Sub SetDocumentAttachmentsToZero(ByVal CabinetID As Integer, ByVal DocumentID As Integer)
        Dim Sql As New StringBuilder

        ' Each branch builds the same SQL text and differs only in parameter class and
        ' executor, so a change to the statement must be repeated in every branch.
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Sql.Append("UPDATE Documents SET AttachedToID = 0 ")
                Sql.Append("WHERE (CabinetID = @CabinetID AND AttachedToID = @AttachedToID)")
                ' In VB, Parameters(1) declares two elements, indices 0 and 1; each name must
                ' match a placeholder in the text.
                Dim Parameters(1) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                ' @AttachedToID carries DocumentID, so the rows selected are the children of
                ' that document rather than the document itself.
                Parameters(1) = New SqlCeParameter("@AttachedToID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                ' Value exists only to fill the executor's second argument; this sub never
                ' reads it.
                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                Sql.Append("UPDATE Documents SET AttachedToID = 0 ")
                Sql.Append("WHERE (CabinetID = @CabinetID AND AttachedToID = @AttachedToID)")
                Dim Parameters(1) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlClient.SqlParameter("@AttachedToID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
        End Select
    End Sub

    ''' <summary>
    ''' Moves one document under a new parent by writing NewParentID into its AttachedToID.
    ''' NewParentID is written as given, without any check that such a document exists. Passing
    ''' 0 writes the same value that SetDocumentAttachmentsToZero uses for detached rows.
    ''' </summary>
    Public Sub SetDocumentParentID(ByVal DocumentID As Integer, ByVal NewParentID As Integer)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Sql.Append("UPDATE Documents SET AttachedToID = @AttachedToID ")
                Sql.Append("WHERE DocumentID = @DocumentID")
                Dim Parameters(1) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@AttachedToID", SqlDbType.Int)
                Parameters(0).Value = NewParentID

                Parameters(1) = New SqlCeParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                Sql.Append("UPDATE Documents SET AttachedToID = @AttachedToID ")
                Sql.Append("WHERE DocumentID = @DocumentID")
                Dim Parameters(1) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@AttachedToID", SqlDbType.Int)
                Parameters(0).Value = NewParentID

                Parameters(1) = New SqlClient.SqlParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the CheckedOut flag and writes exactly one extra column, chosen by direction.
    ''' Check-in (IsCheckedOut False) stores FileSize and leaves CheckedOutBy as stored.
    ''' Check-out stores UserID in CheckedOutBy and leaves FileSize unchanged. For example, (42,
    ''' 7, True, 0) sets CheckedOut to 1 and CheckedOutBy to 7, and the 0 size is not written.
    ''' </summary>
    Public Sub DocumentCheckOutIn(ByVal DocumentID As Integer, ByVal UserID As Integer, ByVal IsCheckedOut As Boolean, ByVal FileSize As Double)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Sql.Append("UPDATE Documents SET CheckedOut = @CheckedOut ")

                ' Only one of the two SET clauses is appended, and its leading comma joins it
                ' to the CheckedOut assignment; all four parameters are still created below in
                ' either case.
                If IsCheckedOut = False Then
                    Sql.Append(", FileSize = @FileSize ")
                Else
                    Sql.Append(", CheckedOutBy = @CheckedOutBy ")
                End If

                ' WHERE relies on the trailing space each SET clause ends with; without it the
                ' clause and keyword would run together.
                Sql.Append("WHERE DocumentID = @DocumentID")
                Dim Parameters(3) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@CheckedOut", SqlDbType.Bit)
                Parameters(0).Value = IsCheckedOut

                Parameters(1) = New SqlCeParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                ' FileSize arrives as a Double but is placed in a parameter declared Decimal.
                Parameters(2) = New SqlCeParameter("@FileSize", SqlDbType.Decimal)
                Parameters(2).Value = FileSize

                ' UserID is bound even on check-in, when the text has no @CheckedOutBy
                ' placeholder, so in that case it cannot change the row.
                Parameters(3) = New SqlCeParameter("@CheckedOutBy", SqlDbType.Int)
                Parameters(3).Value = UserID

                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                Sql.Append("UPDATE Documents SET CheckedOut = @CheckedOut ")

                ' Same direction rule as the Compact branch: check-in writes FileSize,
                ' check-out writes CheckedOutBy.
                If IsCheckedOut = False Then
                    Sql.Append(", FileSize = @FileSize ")
                Else
                    Sql.Append(", CheckedOutBy = @CheckedOutBy ")
                End If

                Sql.Append("WHERE DocumentID = @DocumentID")
                Dim Parameters(3) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@CheckedOut", SqlDbType.Bit)
                Parameters(0).Value = IsCheckedOut

                Parameters(1) = New SqlClient.SqlParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Parameters(2) = New SqlClient.SqlParameter("@FileSize", SqlDbType.Decimal)
                Parameters(2).Value = FileSize

                Parameters(3) = New SqlClient.SqlParameter("@CheckedOutBy", SqlDbType.Int)
                Parameters(3).Value = UserID

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
        End Select
    End Sub

    ''' <summary>
    ''' Inserts a document row, created now, not checked out, and returns its new DocumentID.
    ''' </summary>
    Public Function AddDocRecord(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Name As String, ByVal CreatedBy As Integer, ByVal Extension As String, ByVal FileSize As Double, ByVal Type As Byte, ByVal AttachedToID As Integer) As Integer
        Dim Sql As String = "INSERT INTO Documents (CabinetID,FolderID,Name,CreatedBy,Extension,FileSize,Type,AttachedToID,CreatedOn,CheckedOut,CheckedOutBy) " & _
            "VALUES (@CabinetID,@FolderID,@Name,@CreatedBy,@Extension,@FileSize,@Type,@AttachedToID,@CreatedOn,0,0)"
        Dim Names() As String = {"@CabinetID", "@FolderID", "@Name", "@CreatedBy", "@Extension", "@FileSize", "@Type", "@AttachedToID", "@CreatedOn"}
        Dim Values() As Object = {CabinetID, FolderID, Name, CreatedBy, Extension, FileSize, Type, AttachedToID, Now}
        Dim Value As Integer
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Dim Parameters(8) As SqlCeParameter
                For i As Integer = 0 To 8
                    Parameters(i) = New SqlCeParameter(Names(i), Values(i))
                Next
                datAccess.ExecSQLCE(Sql, Value, Parameters, Nothing, SharedItems.execType.NonQuery, 90, True)
            Case SharedItems.DataConnectionType.SQLSERVER
                Dim Parameters(8) As SqlClient.SqlParameter
                For i As Integer = 0 To 8
                    Parameters(i) = New SqlClient.SqlParameter(Names(i), Values(i))
                Next
                datAccess.ExecSQLServer(Sql & ";SELECT SCOPE_IDENTITY();", Value, Parameters, Nothing, SharedItems.execType.NonQuery)
        End Select
        Return Value
    End Function

    ''' <summary>
    ''' Renames one document by DocumentID, and the parameterised branches store the name
    ''' exactly as passed.
    ''' </summary>
    Public Sub EditDocument(ByVal DocumentName As String, ByVal DocumentID As Integer)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Sql.Append("UPDATE Documents SET Name = @Name WHERE DocumentID = @DocumentID")
                Dim Parameters(1) As SqlCeParameter
                ' The Compact branch types the name as NVarChar, while the SQL Server branch
                ' below uses VarChar; keep both in mind if the column type changes.
                Parameters(0) = New SqlCeParameter("@Name", SqlDbType.NVarChar)
                Parameters(0).Value = DocumentName

                Parameters(1) = New SqlCeParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                Sql.Append("UPDATE Documents SET Name = @Name WHERE DocumentID = @DocumentID")
                Dim Parameters(1) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@Name", SqlDbType.VarChar)
                Parameters(0).Value = DocumentName

                Parameters(1) = New SqlClient.SqlParameter("@DocumentID", SqlDbType.Int)
                Parameters(1).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
            Case SharedItems.DataConnectionType.MYSQL
                Sql.Append("UPDATE Documents SET Name = '" & DocumentName.Replace("'", "''").Trim & "'")
                Sql.Append(" WHERE DocumentID = " & DocumentID.ToString & " ")
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the row with the given DocumentID and returns Value as the executor leaves it.
    ''' Documents whose AttachedToID points at the deleted row keep that value.
    ''' SetDocumentAttachmentsToZero is the method in this class that clears those children.
    ''' </summary>
    Public Function DeleteDocument(ByVal DocumentID As Integer) As Integer
        Dim Sql As New StringBuilder

        ' The text is built once before the Select because both providers accept the same
        ' @DocumentID placeholder.
        With Sql
            .Append("Delete From Documents WHERE DocumentID = @DocumentID")
        End With

        ' Declared outside the Select so the function can return it whichever connection type
        ' is set; it stays 0 when no executor is called.
        Dim Value As Integer

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Dim Parameters(0) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@DocumentID", SqlDbType.Int)
                Parameters(0).Value = DocumentID

                ' Passes Nothing for the table argument because a delete returns no rows to
                ' load.
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters, Nothing, 0)
            Case SharedItems.DataConnectionType.SQLSERVER
                Dim Parameters(0) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@DocumentID", SqlDbType.Int)
                Parameters(0).Value = DocumentID

                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters, Nothing, 0)
            Case SharedItems.DataConnectionType.MYSQL
        End Select

        Return Value
    End Function

    ''' <summary>
    ''' Counts the documents in one cabinet and folder whose AttachedToID equals DocumentID,
    ''' which are that document's attachments filed in that folder. An attachment stored in a
    ''' different folder is not counted. If neither provider branch runs, the Function ends
    ''' without a Return and VB yields 0.
    ''' </summary>
    Public Function GetDocumentRecordAttachementCount(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer) As Integer
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                ' count(*) yields a single number, and the method returns whatever ExecSQLCE
                ' leaves in Value.
                Sql.Append("Select count(*) From Documents WHERE (CabinetID = @CabinetID AND FolderID = @FolderID AND AttachedToID = @AttachedToID)")
                Dim Parameters(2) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlCeParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                Parameters(2) = New SqlCeParameter("@AttachedToID", SqlDbType.Int)
                Parameters(2).Value = DocumentID


                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
                Return Value
            Case SharedItems.DataConnectionType.SQLSERVER
                ' [Documents] is bracket-quoted only in the server text; both spellings name
                ' the same table.
                Sql.Append("Select count(*) From [Documents] WHERE (CabinetID = @CabinetID AND FolderID = @FolderID AND AttachedToID = @AttachedToID)")
                Dim Parameters(2) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                Parameters(2) = New SqlClient.SqlParameter("@AttachedToID", SqlDbType.Int)
                Parameters(2).Value = DocumentID

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
                Return Value
            Case SharedItems.DataConnectionType.MYSQL
        End Select
    End Function

    ''' <summary>
    ''' Counts the documents in a cabinet and folder that carry a given Type. Attachments are
    ''' included here, because AttachedToID is not filtered.
    ''' </summary>
    Public Function GetDocumentRecordCount(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Type As Byte) As Integer
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Sql.Append("Select count(*) From Documents WHERE (CabinetID = @CabinetID AND FolderID = @FolderID AND Type = @Type)")
                Dim Parameters(2) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlCeParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                ' Type is a Byte, so every value it can hold, from 0 to 255, fits TinyInt
                ' exactly.
                Parameters(2) = New SqlCeParameter("@Type", SqlDbType.TinyInt)
                Parameters(2).Value = Type


                Dim Value As Integer
                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters)
                Return Value
            Case SharedItems.DataConnectionType.SQLSERVER
                Sql.Append("Select count(*) From [Documents] WHERE (CabinetID = @CabinetID AND FolderID = @FolderID AND Type = @Type)")
                Dim Parameters(2) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                Parameters(2) = New SqlClient.SqlParameter("@Type", SqlDbType.TinyInt)
                Parameters(2).Value = Type

                Dim Value As Integer
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters)
                Return Value
            Case SharedItems.DataConnectionType.MYSQL
        End Select
    End Function

    ''' <summary>
    ''' Loads the single document with DocumentID into dtDocument, adding its creator's UserName
    ''' as CreatedUserName. Because of the INNER JOIN, a document whose CreatedBy has no
    ''' matching Accounts.UserID returns no row at all, not a row with an empty name.
    ''' </summary>
    Public Sub GetDocumentRecord(ByVal DocumentID As Integer, ByRef dtDocument As DataTable)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With Sql
                    .Append("Select Documents.*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN Accounts On Documents.CreatedBy = Accounts.UserID ")
                    .Append("WHERE Documents.DocumentID = @DocumentID ")
                    .Append("ORDER BY Documents.Name")
                End With

                Dim Parameters(0) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@DocumentID", SqlDbType.Int)
                Parameters(0).Value = DocumentID

                ' Value is passed only because the executor takes that argument and is then
                ' discarded; dtDocument is handed on for the rows.
                Dim Value As Integer

                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters, dtDocument, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                With Sql
                    .Append("Select [Documents].*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM [Documents] ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE [Documents].[DocumentID] = @DocumentID ")
                    .Append("ORDER BY [Documents].[Name]")
                End With

                Dim Parameters(0) As SqlClient.SqlParameter
                Parameters(0) = New SqlClient.SqlParameter("@DocumentID", SqlDbType.Int)
                Parameters(0).Value = DocumentID

                Dim Value As Integer

                ' The table argument is passed through so the server rows land in the same
                ' dtDocument the caller gave.
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters, dtDocument, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.MYSQL
                With Sql
                    .Append("Select Documents.*, Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE Documents.DocumentID = " & DocumentID.ToString & " ")
                    .Append("ORDER BY Documents.Name")
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Lists every document in a cabinet and folder, sorted by Name, including attached
    ''' children, because AttachedToID is not filtered. The four-argument overload below narrows
    ''' the same query to one parent. Documents whose creator is missing from Accounts are
    ''' dropped by the INNER JOIN.
    ''' </summary>
    Public Sub GetDocumentRecords(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByRef dtDocuments As DataTable)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With Sql
                    .Append("Select Documents.*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN Accounts On Documents.CreatedBy = Accounts.UserID ")
                    ' No space follows the closing parentheses, so the text reads "...))ORDER
                    ' BY"; only the parenthesis separates the tokens, and a WHERE rewritten
                    ' without one needs a trailing space.
                    .Append("WHERE ((Documents.CabinetID = @CabinetID) AND (Documents.FolderID = @FolderID))")
                    .Append("ORDER BY Documents.Name")
                End With

                Dim Parameters(1) As SqlCeParameter
                ' This branch uses the name-and-value constructor, so the parameter type is
                ' inferred from the Integer argument instead of being set through SqlDbType.
                Parameters(0) = New SqlCeParameter("@CabinetID", CabinetID)
                Parameters(1) = New SqlCeParameter("@FolderID", FolderID)

                Dim Value As Integer

                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters, dtDocuments, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                With Sql
                    .Append("Select [Documents].*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM [Documents] ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE (([Documents].[CabinetID] = @CabinetID) AND ([Documents].[FolderID] = @FolderID))")
                    .Append("ORDER BY [Documents].[Name]")
                End With

                Dim Parameters(1) As SqlClient.SqlParameter
                ' Here the Int type is set explicitly, unlike the inferred constructor in the
                ' Compact branch; both give Int parameters.
                Parameters(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                Dim Value As Integer

                ' The server applies ORDER BY [Documents].[Name], so dtDocuments is sorted by
                ' the server's collation.
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters, dtDocuments, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.MYSQL
                With Sql
                    .Append("Select Documents.*, Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE ((Documents.CabinetID = " & CabinetID.ToString & ") AND (Documents.FolderID = " & FolderID.ToString & "))")
                    .Append("ORDER BY Documents.Name")
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Performs the same listing as the three-argument overload but keeps only the rows whose
    ''' AttachedToID equals AttachedToID. Passing 0 returns rows reset by
    ''' SetDocumentAttachmentsToZero or given parent 0 by SetDocumentParentID. Passing a
    ''' DocumentID returns that document's attachments in the folder.
    ''' </summary>
    Public Sub GetDocumentRecords(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer, ByRef dtDocuments As DataTable)
        Dim Sql As New StringBuilder

        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                With Sql
                    .Append("Select Documents.*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN Accounts On Documents.CreatedBy = Accounts.UserID ")
                    ' Mixes bracketed and plain identifiers in one clause; both forms name the
                    ' same columns.
                    .Append("WHERE ((Documents.CabinetID = @CabinetID) AND (Documents.FolderID = @FolderID) AND ([Documents].[AttachedToID] = @AttachedToID))")
                    .Append("ORDER BY Documents.Name")
                End With

                Dim Parameters(2) As SqlCeParameter
                Parameters(0) = New SqlCeParameter("@CabinetID", CabinetID)
                Parameters(1) = New SqlCeParameter("@FolderID", FolderID)
                ' As in the other Compact listing, the three values are wrapped with inferred
                ' types rather than an explicit SqlDbType.
                Parameters(2) = New SqlCeParameter("@AttachedToID", AttachedToID)

                Dim Value As Integer

                datAccess.ExecSQLCE(Sql.ToString, Value, Parameters, dtDocuments, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                With Sql
                    .Append("Select [Documents].*,Accounts.UserName AS CreatedUserName ")
                    .Append("FROM [Documents] ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE (([Documents].[CabinetID] = @CabinetID) AND ([Documents].[FolderID] = @FolderID) AND ([Documents].[AttachedToID] = @AttachedToID))")
                    .Append("ORDER BY [Documents].[Name]")
                End With

                Dim Parameters(2) As SqlClient.SqlParameter
                ' Each value is bound with an explicit Int type, matching the three integer
                ' placeholders in the WHERE clause.
                Parameters(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                Parameters(0).Value = CabinetID

                Parameters(1) = New SqlClient.SqlParameter("@FolderID", SqlDbType.Int)
                Parameters(1).Value = FolderID

                Parameters(2) = New SqlClient.SqlParameter("@AttachedToID", SqlDbType.Int)
                Parameters(2).Value = AttachedToID

                Dim Value As Integer

                ' dtDocuments is passed on to the executor, so the caller receives the
                ' filtered rows in the table it supplied.
                datAccess.ExecSQLServer(Sql.ToString, Value, Parameters, dtDocuments, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.MYSQL
                With Sql
                    .Append("Select Documents.*, Accounts.UserName AS CreatedUserName ")
                    .Append("FROM Documents ")
                    .Append("INNER JOIN [Accounts] On [Documents].[CreatedBy] = [Accounts].[UserID] ")
                    .Append("WHERE ((Documents.CabinetID = " & CabinetID.ToString & ") AND (Documents.FolderID = " & FolderID.ToString & ") AND ([Documents].[AttachedToID] = " & AttachedToID.ToString & "))")
                    .Append("ORDER BY Documents.Name")
                End With
        End Select
    End Sub
End Class
