' Reads and changes rows of the Accounts table, choosing on each call between the SQL CE and SQL
' Server paths of datAccess by the shared DataConnType setting. Each method builds its SQL in a
' StringBuilder, binds values as typed parameters for the chosen provider, and hands the text, a
' 90-second timeout and either a DataTable or Nothing to datAccess.
' SetDBConnectionTypeFromTheServer writes DataConnType from a remote dtAccessRemote object, so
' calling it first makes every later branch choice match the server. Until then the methods use
' whatever value DataConnType already holds. Login checking returns the matched UserID, returns -1
' when no row matches, or throws for a disabled account.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Core.SharedItems

Public Class datUsers

    ''' <summary>
    ''' Fills the caller's DataTable with every Accounts column for all users, sorted by UserName.
    ''' The query has no placeholders, so Nothing is passed for the parameter array. If DataConnType
    ''' is neither SQLCE nor SQLServer, nothing runs and the table is left as it was passed.
    ''' </summary>
    Public Sub GetUsers(ByRef dtUsers As DataTable)
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        sb.Append("Select * FROM Accounts ORDER BY UserName")
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, Nothing, dtUsers, execType.Data, 90, False)
            Case DataConnectionType.SQLServer
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, Nothing, dtUsers, execType.Data, 90)
        End Select
    End Sub

    '--------------- DISABLE USER-----------------
    Public Sub DisableUser(ByVal UserID As Integer)
        ' Sets IsDisabled to 1 for the account matching UserID. Both providers use the same UPDATE
        ' text and differ only in the parameter class. An unknown UserID matches no rows, and
        ' intRowsReturned is not read back here.
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        With sb
            .Append("UPDATE Accounts SET ")
            .Append("IsDisabled = 1 ")
            .Append("WHERE UserID = @UserID")
        End With
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                ' parmArray(0) gives a single slot, which holds the only placeholder, @UserID,
                ' typed as Int.
                Dim parmArray(0) As SqlCeParameter
                parmArray(0) = New SqlCeParameter("@UserID", SqlDbType.Int)
                parmArray(0).Value = UserID
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90, False)
            Case DataConnectionType.SQLServer
                Dim parmArray(0) As SqlParameter
                parmArray(0) = New SqlParameter("@UserID", SqlDbType.Int)
                parmArray(0).Value = UserID
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90)
        End Select
    End Sub

    '--------------- ENABLE USER-----------------
    Public Sub EnableUser(ByVal UserID As Integer)
        ' Works like DisableUser but writes IsDisabled = 0, after which ValidateLogin returns that
        ' account's UserID again instead of throwing.
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                With sb
                    .Append("UPDATE Accounts SET ")
                    .Append("IsDisabled = 0 ")
                    .Append("WHERE UserID = @UserID")
                End With
                Dim parmArray(0) As SqlCeParameter
                parmArray(0) = New SqlCeParameter("@UserID", SqlDbType.Int)
                parmArray(0).Value = UserID
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90, False)
            Case DataConnectionType.SQLServer
                With sb
                    .Append("UPDATE Accounts SET ")
                    .Append("IsDisabled = 0 ")
                    .Append("WHERE UserID = @UserID")
                End With
                Dim parmArray(0) As SqlParameter
                parmArray(0) = New SqlParameter("@UserID", SqlDbType.Int)
                parmArray(0).Value = UserID
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90)
        End Select
    End Sub

    '--------------- EDIT USER-----------------
    Public Sub EditUser(ByVal UserName As String, ByVal EncryptedPassword As String, ByVal IsDisabled As Boolean, ByVal UserID As Integer)
        ' Overwrites UserName, Password and IsDisabled of the row matching UserID in one UPDATE.
        ' The password is stored exactly as given, so it must be encrypted the same way as the
        ' value later passed to ValidateLogin, or logins for this account find no row.
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                With sb
                    .Append("UPDATE Accounts SET ")
                    .Append("UserName = @UserName, Password = @Password, IsDisabled = @IsDisabled ")
                    .Append("WHERE UserID = @UserID")
                End With
                ' parmArray(3) gives four slots, one per placeholder. The SQL CE branch types the
                ' strings as NVarChar, while the SQL Server branch below uses VarChar.
                Dim parmArray(3) As SqlCeParameter
                parmArray(0) = New SqlCeParameter("@Username", SqlDbType.NVarChar)
                parmArray(0).Value = UserName
                parmArray(1) = New SqlCeParameter("@Password", SqlDbType.NVarChar)
                parmArray(1).Value = EncryptedPassword
                parmArray(2) = New SqlCeParameter("@UserID", SqlDbType.Int)
                parmArray(2).Value = UserID
                ' The Boolean is bound as Bit, so True is stored as 1 and False as 0, the same
                ' values DisableUser and EnableUser write.
                parmArray(3) = New SqlCeParameter("@IsDisabled", SqlDbType.Bit)
                parmArray(3).Value = IsDisabled
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90, False)
            Case DataConnectionType.SQLServer
                With sb
                    .Append("UPDATE Accounts SET ")
                    .Append("UserName = @UserName, Password = @Password, IsDisabled = @IsDisabled ")
                    .Append("WHERE UserID = @UserID")
                End With
                Dim parmArray(3) As SqlParameter
                parmArray(0) = New SqlParameter("@Username", SqlDbType.VarChar)
                parmArray(0).Value = UserName
                parmArray(1) = New SqlParameter("@Password", SqlDbType.VarChar)
                parmArray(1).Value = EncryptedPassword
                parmArray(2) = New SqlParameter("@UserID", SqlDbType.Int)
                parmArray(2).Value = UserID
                parmArray(3) = New SqlParameter("@IsDisabled", SqlDbType.Bit)
                parmArray(3).Value = IsDisabled
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90)
        End Select
    End Sub

    '--------------- ADD USER -----------------
    Public Function CreateUser(ByVal UserName As String, ByVal EncryptedPassword As String, ByVal IsDisabled As Boolean) As Integer
        ' Inserts one account and returns whatever datAccess leaves in intRowsReturned, which is 0
        ' if nothing writes to it, since the Integer starts at 0.
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                With sb
                    .Append("INSERT INTO Accounts ")
                    .Append("(UserName,Password,IsDisabled)")
                    .Append(" VALUES ")
                    .Append("(@UserName,@Password,@IsDisabled)")
                End With
                Dim parmArray(2) As SqlCeParameter
                parmArray(0) = New SqlCeParameter("@Username", SqlDbType.NVarChar)
                parmArray(0).Value = UserName
                parmArray(1) = New SqlCeParameter("@Password", SqlDbType.NVarChar)
                parmArray(1).Value = EncryptedPassword
                parmArray(2) = New SqlCeParameter("@IsDisabled", SqlDbType.Bit)
                parmArray(2).Value = IsDisabled
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90, False)
            Case DataConnectionType.SQLServer
                With sb
                    .Append("INSERT INTO Accounts ")
                    .Append("(UserName,Password,IsDisabled)")
                    .Append(" VALUES ")
                    ' The semicolon makes this a two-statement batch. SCOPE_IDENTITY() yields the
                    ' identity value created by this INSERT in the same scope, unaffected by
                    ' inserts that triggers make.
                    .Append("(@UserName,@Password,@IsDisabled);SELECT SCOPE_IDENTITY();")
                End With
                Dim parmArray(2) As SqlParameter
                parmArray(0) = New SqlParameter("@Username", SqlDbType.VarChar)
                parmArray(0).Value = UserName
                parmArray(1) = New SqlParameter("@Password", SqlDbType.VarChar)
                parmArray(1).Value = EncryptedPassword
                parmArray(2) = New SqlParameter("@IsDisabled", SqlDbType.Bit)
                parmArray(2).Value = IsDisabled
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, parmArray, Nothing, execType.NonQuery, 90)
        End Select
        Return intRowsReturned
    End Function

    ''' <summary>
    ''' Activator.GetObject only builds a remoting proxy for the path from
    ''' GetRemotingPath_AccessRemote. The actual call happens at GetDBConnectionTypeOnTheServer,
    ''' which returns the server's own DataConnType as an Integer that is cast back here. Any
    ''' exception in either step is caught and DataConnType falls back to SQLServer, so an
    ''' unreachable server leaves the client on the SQL Server branch.
    ''' </summary>
    Public Sub SetDBConnectionTypeFromTheServer()
        Try
            'Ask the remote server what DB type it is running
            'and set accordingly so the client will connect to the same DB type
            'as the server.
            Dim accessRemote As dtAccessRemote = _
            CType(Activator.GetObject(GetType(dtAccessRemote), GetRemotingPath_AccessRemote), dtAccessRemote)
            SharedItems.DataConnType = CType(accessRemote.GetDBConnectionTypeOnTheServer, DataConnectionType)
        Catch ex As Exception
            'Default to SQL SERVER
            SharedItems.DataConnType = DataConnectionType.SQLServer
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the account whose Username and Password both equal the given values and returns
    ''' its UserID, or -1 when no row matches. A matching but disabled account throws instead, with
    ''' the trimmed user name in the message, so callers must catch that exception to tell a
    ''' disabled account from a wrong password. Only the first returned row is examined.
    ''' </summary>
    Public Function ValidateLogin(ByVal UserName As String, ByVal EncryptedPassword As String) As Integer
        Dim intRowsReturned As Integer
        Dim sb As New StringBuilder
        Dim dtUsers As New DataTable
        ' Each branch either returns or throws. A DataConnType outside these two cases leaves the
        ' Select, and the function yields the Integer default, 0.
        Select Case DataConnType
            Case DataConnectionType.SQLCE
                sb.Append("Select * FROM Accounts WHERE (Username = @Username) AND (Password = @Password)")
                Dim parmArray(1) As SqlCeParameter
                ' This uses the SqlCeParameter(name, value) constructor, so the parameter type is
                ' inferred from the .NET value rather than set explicitly as on the SQL Server
                ' branch.
                parmArray(0) = New SqlCeParameter("@Username", UserName)
                parmArray(1) = New SqlCeParameter("@Password", EncryptedPassword)
                datAccess.ExecSQLCE(sb.ToString, intRowsReturned, parmArray, dtUsers, 0, 90, False)
                If dtUsers.Rows.Count > 0 Then
                    ' IsDisabled is checked before the ID is returned, so a disabled account never
                    ' hands its UserID back to the caller.
                    If CBool(dtUsers.Rows(0)("IsDisabled")) = True Then
                        'let the caller know the account is disabled
                        Throw New Exception("Account is disabled for user """ & dtUsers.Rows(0)("UserName").ToString.Trim & """")
                    End If
                    ' For example, if the row has UserID 7 and IsDisabled 0, CBool gives False,
                    ' the Throw is skipped, and 7 is returned.
                    Return CInt(dtUsers.Rows(0)("UserID"))
                Else
                    Return -1
                End If
            ' Repeats the same query and checks, but binds both values explicitly as VarChar.
            Case DataConnectionType.SQLServer
                sb.Append("Select * FROM Accounts WHERE (Username = @Username) AND (Password = @Password)")
                Dim parmArray(1) As SqlParameter
                parmArray(0) = New SqlParameter("@Username", SqlDbType.VarChar)
                parmArray(0).Value = UserName
                parmArray(1) = New SqlParameter("@Password", SqlDbType.VarChar)
                parmArray(1).Value = EncryptedPassword
                datAccess.ExecSQLServer(sb.ToString, intRowsReturned, parmArray, dtUsers, 0, 90)
                If dtUsers.Rows.Count > 0 Then
                    If CBool(dtUsers.Rows(0)("IsDisabled")) = True Then
                        'let the caller know the account is disabled
                        Throw New Exception("Account is disabled for user """ & dtUsers.Rows(0)("UserName").ToString.Trim & """")
                    End If
                    Return CInt(dtUsers.Rows(0)("UserID"))
                Else
                    Return -1
                End If
        End Select
    End Function

End Class
