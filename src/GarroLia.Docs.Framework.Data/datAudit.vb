' Inserts one Audit row holding the cabinet, folder, document, item type, action and user. It
' builds the parameters for whichever database kind SharedItems.DataConnType names and sends them
' through datAccess.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports GarroLia.Docs.Framework.Core

''' <summary>Writes one row of the Audit table for each folder or document created or deleted.</summary>
Public Class datAudit

    Public Sub AddAuditItem(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer, ByVal Item As Byte, ByVal Action As Byte, ByVal UserID As Integer)
        Dim sql As String = "INSERT INTO Audit (CabinetID,FolderID,DocumentID,ItemType,ActionType,UserID) VALUES (@CabinetID,@FolderID,@DocumentID,@ItemType,@ActionType,@UserID)"
        ' Values and names line up by position. A new column needs an entry at the same index in
        ' both arrays, plus larger parameter arrays.
        Dim values() As Object = {CabinetID, FolderID, DocumentID, Item, Action, UserID}
        Dim names() As String = {"@CabinetID", "@FolderID", "@DocumentID", "@ItemType", "@ActionType", "@UserID"}
        ' Only SQL CE and SQL Server write a row; any other connection type returns without
        ' auditing.
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                Dim parameters(5) As SqlCeParameter
                For i As Integer = 0 To 5
                    parameters(i) = New SqlCeParameter(names(i), values(i))
                Next
                ' NonQuery mode runs the insert as a command. The rows-affected count written back
                ' to Value is discarded.
                datAccess.ExecSQLCE(sql, Nothing, parameters, Nothing, SharedItems.execType.NonQuery)
            Case SharedItems.DataConnectionType.SQLSERVER
                Dim parameters(5) As SqlParameter
                For i As Integer = 0 To 5
                    parameters(i) = New SqlParameter(names(i), values(i))
                Next
                datAccess.ExecSQLServer(sql, Nothing, parameters, Nothing, SharedItems.execType.NonQuery)
        End Select
    End Sub

End Class
