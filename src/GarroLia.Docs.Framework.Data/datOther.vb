Imports GarroLia.Docs.Framework.Core

Public Class datOther

    ''' <summary>
    ''' Any other connection type leaves dtResults untouched.
    ''' </summary>
    Public Sub DoGenericSQLFillDatatable(ByVal SqlQuery As String, ByRef dtResults As System.Data.DataTable)
        Select Case SharedItems.DataConnType
            Case SharedItems.DataConnectionType.SQLCE
                datAccess.ExecSQLCE(SqlQuery, Nothing, Nothing, dtResults, SharedItems.execType.Data)
            Case SharedItems.DataConnectionType.SQLSERVER
                datAccess.ExecSQLServer(SqlQuery, Nothing, Nothing, dtResults, SharedItems.execType.Data)
        End Select
    End Sub

End Class
