' Manages rows of the Tabs table, which ties named tabs to cabinets through CabinetID. Each method
' picks SQL Server Compact or SQL Server text based on SharedItems.DataConnType, then passes it
' with its parameters to the matching datAccess method. Listings come back through the caller's
' DataTable, sorted by Name. Tab names and IDs are sent as parameters rather than concatenated
' into the text.
Imports System.Text
Imports System.Data.SqlServerCe
Imports GarroLia.Docs.Framework.Core

Public Class datTabs

#Region "Tabs"

    ''' <summary>
    ''' Lists tabs across all cabinets, ordered by Name; the overload that takes a CabinetID
    ''' restricts the list to one cabinet.
    ''' </summary>
    Public Sub GetTabs(ByRef dtTabs As System.Data.DataTable)
        Dim sql As New StringBuilder
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("Select * FROM Tabs Order By Name")
                datAccess.ExecSQLCE(sql.ToString, Nothing, Nothing, dtTabs, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select * FROM [Tabs] Order By Name")
                datAccess.ExecSQLServer(sql.ToString, Nothing, Nothing, dtTabs, SharedItems.execType.Data)
        End Select
    End Sub

    ''' <summary>
    ''' Adds one tab under CabinetID with the given name. The new row's TabID is not returned to the
    ''' caller.
    ''' </summary>
    Public Sub CreateTab(ByVal CabinetID As Integer, ByVal TabName As String)
        Dim sql As New StringBuilder
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("INSERT INTO Tabs (CabinetID, Name) VALUES (@CabinetID, @Name)")
                ' Parameters are matched by name, so putting @Name first in the array does not
                ' have to follow the column order in the INSERT.
                ReDim parameters(1)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@Name", SqlDbType.VarChar)
                parameters(0).Value = TabName
                parameters(1) = New System.Data.SqlServerCe.SqlCeParameter("@CabinetID", SqlDbType.Int)
                parameters(1).Value = CabinetID
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("INSERT INTO [Tabs] (CabinetID, Name) VALUES (@CabinetID, @Name)")
                ReDim parametersSqlServer(1)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@Name", SqlDbType.VarChar)
                parametersSqlServer(0).Value = TabName

                parametersSqlServer(1) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                parametersSqlServer(1).Value = CabinetID
                datAccess.ExecSQLServer(sql.ToString, Nothing, parametersSqlServer)
        End Select
    End Sub

    ''' <summary>
    ''' Renames the tab whose TabID matches. A TabID that matches no row updates nothing.
    ''' </summary>
    Public Sub RenameTab(ByVal NewTabName As String, ByVal TabID As Integer)
        Dim sql As New StringBuilder
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                ' Only Name changes; CabinetID stays as it is, so the tab remains under the same
                ' cabinet.
                sql.Append("UPDATE Tabs SET Name = @Name Where TabID = @TabID")
                ReDim parameters(1)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@Name", SqlDbType.NVarChar)
                parameters(0).Value = NewTabName
                parameters(1) = New System.Data.SqlServerCe.SqlCeParameter("@TabID", SqlDbType.Int)
                parameters(1).Value = TabID
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("UPDATE [Tabs] SET Name = @Name Where TabID = @TabID")
                ReDim parametersSqlServer(1)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@Name", SqlDbType.VarChar)
                parametersSqlServer(0).Value = NewTabName
                parametersSqlServer(1) = New SqlClient.SqlParameter("@TabID", SqlDbType.Int)
                parametersSqlServer(1).Value = TabID
                datAccess.ExecSQLServer(sql.ToString, Nothing, parametersSqlServer)
        End Select
    End Sub

    ''' <summary>
    ''' Deletes only the Tabs row whose TabID matches; no other table is touched here.
    ''' </summary>
    Public Sub DeleteTab(ByVal TabID As Integer)
        Dim sql As New StringBuilder
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("DELETE FROM Tabs Where TabID = @TabID")
                ReDim parameters(0)
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@TabID", SqlDbType.Int)
                parameters(0).Value = TabID
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("DELETE FROM [Tabs] Where TabID = @TabID")
                ReDim parametersSqlServer(0)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@TabID", SqlDbType.Int)
                parametersSqlServer(0).Value = TabID
                datAccess.ExecSQLServer(sql.ToString, Nothing, parametersSqlServer)
        End Select
    End Sub

    ''' <summary>
    ''' Lists only the tabs belonging to one cabinet, ordered by Name.
    ''' </summary>
    Public Sub GetTabs(ByVal CabinetID As Integer, ByRef dtTabs As System.Data.DataTable)
        Dim sql As New StringBuilder
        Dim parameters() As System.Data.SqlServerCe.SqlCeParameter
        Dim parametersSqlServer() As SqlClient.SqlParameter
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                sql.Append("Select * FROM Tabs Where CabinetID = @CabinetID Order By Name")
                ReDim parameters(0)
                ' The compact parameter takes its type from the Integer value passed in, whereas
                ' the server branch sets SqlDbType.Int explicitly.
                parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@CabinetID", CabinetID)
                datAccess.ExecSQLCE(sql.ToString, Nothing, parameters, dtTabs, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                sql.Append("Select * FROM [Tabs] Where CabinetID = @CabinetID Order By Name")
                ReDim parametersSqlServer(0)
                parametersSqlServer(0) = New SqlClient.SqlParameter("@CabinetID", SqlDbType.Int)
                parametersSqlServer(0).Value = CabinetID
                datAccess.ExecSQLServer(sql.ToString, Nothing, parametersSqlServer, dtTabs, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.FirstFiler
                sql.Append("Select * FROM Tabs Where CabinetID = " & CabinetID.ToString & " Order By Name")
        End Select
    End Sub
#End Region


End Class
