Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' The client half of dtAccessRemote: every dat* call lands here with its SQL and parameters, and
''' is sent through remoting to the server, which alone opens the database. Parameters travel as a
''' Hashtable of name to value. Mode execType.Data fills the table; a Data call with no table,
''' NonQuery and the default return an integer (rows affected, or the scalar for the default).
''' </summary>
Public Class datAccess

    Private Shared Function Remote() As dtAccessRemote
        Return CType(Activator.GetObject(GetType(dtAccessRemote), SharedItems.GetRemotingPath_AccessRemote), dtAccessRemote)
    End Function

    ''' <summary>Values go over with their own type, booleans as 1/0 and a missing value as a database null.</summary>
    Private Shared Function ToHashtable(ByVal Parameters As IEnumerable) As Hashtable
        If Parameters Is Nothing Then Return Nothing
        Dim ht As New Hashtable
        For Each p As Object In Parameters
            Dim v As Object = p.Value
            If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
            If v Is Nothing Then v = DBNull.Value
            ht(p.ParameterName) = v
        Next
        Return ht
    End Function

    Private Shared Sub FillTable(ByRef dt As DataTable, ByVal result As DataTable)
        If dt Is Nothing Then
            dt = result
        Else
            dt.Reset()
            dt.Merge(result)
        End If
    End Sub

    Public Shared Function ExecSQLCE(ByVal SQL As String, Optional ByRef Value As Integer = 0, Optional ByVal Parameters() As SqlCeParameter = Nothing, Optional ByRef dt As DataTable = Nothing, Optional ByVal Mode As Integer = -1, Optional ByVal TimeoutSeconds As Integer = 90, Optional ByVal ReturnIdentity As Boolean = False) As Integer
        Dim ht As Hashtable = ToHashtable(Parameters)
        Dim r As dtAccessRemote = Remote()
        If ReturnIdentity Then
            Value = CInt(r.ExecSQLCeReturnIdentity(SQL, Value, ht))
        ElseIf Mode = SharedItems.execType.Data AndAlso dt IsNot Nothing Then
            FillTable(dt, r.ExecSQLCEReturnDatatable(SQL, ht, TimeoutSeconds))
            Value = dt.Rows.Count
        ElseIf Mode = SharedItems.execType.Data OrElse Mode = SharedItems.execType.NonQuery Then
            Value = r.ExecSQLCeExecuteNonQuery(SQL, ht, TimeoutSeconds)
        Else
            Value = r.ExecSQLCeReturnInteger(SQL, ht, TimeoutSeconds)
        End If
        Return Value
    End Function

    Public Shared Function ExecSQLServer(ByVal SQL As String, Optional ByRef Value As Integer = 0, Optional ByVal Parameters() As SqlParameter = Nothing, Optional ByRef dt As DataTable = Nothing, Optional ByVal Mode As Integer = -1, Optional ByVal TimeoutSeconds As Integer = 90) As Integer
        Dim ht As Hashtable = ToHashtable(Parameters)
        Dim r As dtAccessRemote = Remote()
        If Mode = SharedItems.execType.Data AndAlso dt IsNot Nothing Then
            FillTable(dt, r.ExecSQLReturnDatatable(SQL, ht, TimeoutSeconds))
            Value = dt.Rows.Count
        ElseIf (Mode = SharedItems.execType.Data OrElse Mode = SharedItems.execType.NonQuery) AndAlso Not SQL.TrimEnd.EndsWith("SELECT SCOPE_IDENTITY();", StringComparison.OrdinalIgnoreCase) Then
            Value = r.ExecSQLExecuteNonQuery(SQL, ht, TimeoutSeconds)
        Else
            Value = r.ExecSQLReturnInteger(SQL, ht, TimeoutSeconds)
        End If
        Return Value
    End Function

End Class
