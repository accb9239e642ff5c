Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Imports GarroLia.Docs.Framework.Core

Public Class dtAccessRemote
    Inherits MarshalByRefObject

    Private Function BuildSqlCEParamArray(ByVal ht As Hashtable) As SqlCeParameter()
        'Given a hashtable 
        'build a sql parameters array with a variable number of parameters
        If ht IsNot Nothing Then
            'get our parameter array
            Dim parmArray(ht.Count - 1) As SqlCeParameter
            Dim d As DictionaryEntry
            Dim index As Integer = 0
            For Each d In ht
                parmArray(index) = New SqlCeParameter(d.Key.ToString, If(d.Value, DBNull.Value))
                index += 1
            Next
            Return parmArray
        End If
        Return Nothing
    End Function

#Region " SQL CE CODE "
    Public Function ExecSQLCeReturnIdentity(ByVal strSQLCmd As String, _
ByRef intReturnVal As Integer, _
ByVal ParmArrayHashTable As Hashtable) As Object
        ' ************************************************************************
        ' Executes a sql command and returns identity
        ' ************************************************************************

        Dim sqlConn As SqlCeConnection = Nothing
        Try
            'build the parameter array from the hashtable
            Dim parmArray() As SqlCeParameter = BuildSqlCEParamArray(ParmArrayHashTable)
            'build the connection
            sqlConn = New SqlCeConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString

            If sqlConn.ConnectionString = Nothing Then
                Return -1
            End If

            sqlConn.Open()

            'create the command string
            Dim cmd As New SqlCeCommand(strSQLCmd, sqlConn)

            If Not parmArray Is Nothing Then
                'fill the command parms
                PopulateCommandParmsSQLCE(parmArray, cmd)
            End If

            'execute it
            intReturnVal = cmd.ExecuteNonQuery
            'Now get the scope id
            cmd.CommandText = "SELECT @@IDENTITY"
            intReturnVal = CInt(cmd.ExecuteScalar)

            sqlConn.Close()

            If Not parmArray Is Nothing Then
                'now walk the command array and rebuild the output parameters
                PopulateOutputParmsSQLCE(cmd, parmArray)
            End If

            Return intReturnVal

        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try
    End Function

    Public Function ExecSQLCeReturnInteger(ByVal strSQLCmd As String, _
    ByVal ParmArrayHashTable As Hashtable, _
    ByVal TimeoutSeconds As Integer) As Integer
        'Executs a sql command and returns an integer

        'build the parameter array from the hashtable
        Dim parmArray() As SqlCeParameter = BuildSqlCEParamArray(ParmArrayHashTable)
        Dim retVal As Integer = 0
        Dim sqlConn As SqlCeConnection = Nothing
        Dim cmd As SqlCeCommand = Nothing
        Try
            sqlConn = New SqlCeConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            If sqlConn.ConnectionString = Nothing Then
                Return retVal
            End If
            sqlConn.Open()

            'create the command string
            cmd = New SqlCeCommand(strSQLCmd, sqlConn)

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateCommandParmsSQLCE(parmArray, cmd)
            End If

            'execute it
            retVal = CInt(cmd.ExecuteScalar)

            sqlConn.Close()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try

        If parmArray IsNot Nothing Then
            'fill the output parms
            PopulateOutputParmsSQLCE(cmd, parmArray)
        End If

        Return retVal

    End Function

    Public Function ExecSQLCeExecuteNonQuery(ByVal strSQLCmd As String, _
ByVal ParmArrayHashTable As Hashtable, _
ByVal TimeoutSeconds As Integer) As Integer

        'build the parameter array from the hashtable
        Dim parmArray() As SqlCeParameter = BuildSqlCEParamArray(ParmArrayHashTable)
        Dim retVal As Integer = 0
        Dim sqlConn As SqlCeConnection = Nothing
        Dim cmd As SqlCeCommand = Nothing
        Try
            sqlConn = New SqlCeConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            If sqlConn.ConnectionString = Nothing Then
                Return retVal
            End If
            sqlConn.Open()

            'create the command string
            cmd = New SqlCeCommand(strSQLCmd, sqlConn)

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateCommandParmsSQLCE(parmArray, cmd)
            End If

            'execute it
            retVal = cmd.ExecuteNonQuery

            sqlConn.Close()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try

        If parmArray IsNot Nothing Then
            'fill the output parms
            PopulateOutputParmsSQLCE(cmd, parmArray)
        End If

        Return retVal
    End Function

    Public Function ExecSQLCEReturnDatatable(ByVal strSQLCmd As String, ByVal ParmArrayHashTable As Hashtable, ByVal TimeoutSeconds As Integer) As DataTable
        'Executs a sql command and returns a datatable
        Dim sqlConn As SqlCeConnection = Nothing
        Try
            'build the parameter array from the hashtable
            Dim parmArray() As SqlCeParameter = BuildSqlCEParamArray(ParmArrayHashTable)
            sqlConn = New SqlCeConnection

            'ensure our conn ptr is set
            If String.IsNullOrEmpty(SharedItems.SQLConnectionString) Then
                SharedItems.SQLConnectionString = "Data Source=|DataDirectory|\GarroLiaDocsDatabase.sdf;Max Database Size = 4091"
            End If
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            sqlConn.Open()

            'create the command string
            Dim cmd As New SqlCeCommand(strSQLCmd, sqlConn)

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateCommandParmsSQLCE(parmArray, cmd)
            End If

            Dim dt As New DataTable
            Dim da As New SqlCeDataAdapter
            da.SelectCommand = cmd
            da.Fill(dt)

            sqlConn.Close()

            If parmArray IsNot Nothing Then
                'fill the output parms
                PopulateOutputParmsSQLCE(cmd, parmArray)
            End If

            Return dt
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try
    End Function

    ' ************************************************************************
    Private Sub PopulateCommandParmsSQLCE(ByVal arParms() As SqlCeParameter, ByRef cmd As SqlCeCommand)

        'Add each parm to the command
        For i As Integer = LBound(arParms) To UBound(arParms)
            cmd.Parameters.Add(arParms(i))
        Next

    End Sub

    ' ************************************************************************
    Private Sub PopulateOutputParmsSQLCE(ByVal cmd As SqlCeCommand, ByRef arParms() As SqlCeParameter)
        'walk the output parameter array and set the new values
        For i As Integer = LBound(arParms) To UBound(arParms)
            If arParms(i).Direction = ParameterDirection.Output Then
                arParms(i).Value = cmd.Parameters.Item(arParms(i).ParameterName).Value
            End If
        Next

    End Sub
#End Region

#Region " SQL SERVER CODE "
    Private Function BuildSqlServerParamArray(ByVal ht As Hashtable) As SqlParameter()
        'Given a hashtable 
        'build a sql parameters array with a variable number of parameters
        If ht IsNot Nothing Then
            'get our parameter array
            Dim parmArray(ht.Count - 1) As SqlParameter
            Dim d As DictionaryEntry
            Dim index As Integer = 0
            For Each d In ht
                parmArray(index) = New SqlParameter(d.Key.ToString, If(d.Value, DBNull.Value))
                index += 1
            Next
            Return parmArray
        End If
        Return Nothing
    End Function

    ' ************************************************************************
    Private Sub PopulateSQLServerCommandParms(ByVal arParms() As SqlParameter, ByRef cmd As SqlCommand)

        'Add each parm to the command
        For i As Integer = LBound(arParms) To UBound(arParms)
            cmd.Parameters.Add(arParms(i))
        Next

    End Sub

    ' ************************************************************************
    Private Sub PopulateSQLServerOutputParms(ByVal cmd As SqlCommand, ByRef arParms() As SqlParameter)
        'walk the output parameter array and set the new values
        For i As Integer = LBound(arParms) To UBound(arParms)
            If arParms(i).Direction = ParameterDirection.Output Then
                arParms(i).Value = cmd.Parameters.Item(arParms(i).ParameterName).Value
            End If
        Next

    End Sub

    Public Function ExecSQLReturnInteger(ByVal strSQLCmd As String, _
    ByVal ParmArrayHashTable As Hashtable, _
    ByVal TimeoutSeconds As Integer) As Integer

        'build the parameter array from the hashtable
        Dim parmArray() As SqlParameter = BuildSqlServerParamArray(ParmArrayHashTable)
        Dim retVal As Integer = 0
        Dim sqlConn As SqlConnection = Nothing
        Dim cmd As SqlCommand = Nothing
        Try
            sqlConn = New SqlConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            If sqlConn.ConnectionString = Nothing Then
                Return retVal
            End If
            sqlConn.ConnectionString &= ";connection timeout=" & TimeoutSeconds.ToString & ";"
            sqlConn.Open()

            'create the command string
            cmd = New SqlCommand(strSQLCmd, sqlConn)
            cmd.CommandTimeout = TimeoutSeconds

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateSQLServerCommandParms(parmArray, cmd)
            End If

            'execute it
            retVal = CInt(cmd.ExecuteScalar)

            sqlConn.Close()

        Catch ex As Exception
            Throw ex
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try

        If parmArray IsNot Nothing Then
            'fill the output parms
            PopulateSQLServerOutputParms(cmd, parmArray)
        End If

        Return retVal

    End Function

    Public Function ExecSQLExecuteNonQuery(ByVal strSQLCmd As String, _
ByVal ParmArrayHashTable As Hashtable, _
ByVal TimeoutSeconds As Integer) As Integer

        'build the parameter array from the hashtable
        Dim parmArray() As SqlParameter = BuildSqlServerParamArray(ParmArrayHashTable)
        Dim retVal As Integer = 0
        Dim sqlConn As SqlConnection = Nothing
        Dim cmd As SqlCommand = Nothing
        Try
            sqlConn = New SqlConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            If sqlConn.ConnectionString = Nothing Then
                Return retVal
            End If
            sqlConn.ConnectionString &= ";connection timeout=" & TimeoutSeconds.ToString & ";"
            sqlConn.Open()

            'create the command string
            cmd = New SqlCommand(strSQLCmd, sqlConn)
            cmd.CommandTimeout = TimeoutSeconds

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateSQLServerCommandParms(parmArray, cmd)
            End If

            'execute it
            retVal = cmd.ExecuteNonQuery

            sqlConn.Close()

        Catch ex As Exception
            Throw ex
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try

        If parmArray IsNot Nothing Then
            'fill the output parms
            PopulateSQLServerOutputParms(cmd, parmArray)
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Executes a SQL command and returns a datatable
    ''' </summary>
    Public Function ExecSQLReturnDatatable(ByVal strSQLCmd As String, _
ByVal ParmArrayHashTable As Hashtable, _
ByVal TimeoutSeconds As Integer) As DataTable

        'build the parameter array from the hashtable
        Dim parmArray() As SqlParameter = BuildSqlServerParamArray(ParmArrayHashTable)

        Dim sqlConn As SqlConnection = Nothing
        Dim cmd As SqlCommand = Nothing
        Dim dt As DataTable = Nothing
        Try
            'ensure our conn ptr is set
            If String.IsNullOrEmpty(SharedItems.SQLConnectionString) Then
                SharedItems.SQLConnectionString = "Data Source=Localhost\SQLExpress;Initial Catalog=GarroLia-Docs;Integrated Security=True"
            End If

            sqlConn = New SqlConnection
            sqlConn.ConnectionString = SharedItems.SQLConnectionString
            If sqlConn.ConnectionString = Nothing Then
                Return Nothing
            End If
            sqlConn.ConnectionString &= ";connection timeout=" & TimeoutSeconds.ToString & ";"
            sqlConn.Open()

            'create the command string
            cmd = New SqlCommand(strSQLCmd, sqlConn)
            cmd.CommandTimeout = TimeoutSeconds

            If parmArray IsNot Nothing Then
                'fill the command parms
                PopulateSQLServerCommandParms(parmArray, cmd)
            End If

            Dim da As New SqlDataAdapter
            da.SelectCommand = cmd
            dt = New DataTable
            da.Fill(dt)

            sqlConn.Close()

        Catch ex As Exception
            Throw ex
        Finally
            If sqlConn IsNot Nothing Then
                If sqlConn.State <> ConnectionState.Closed Then
                    sqlConn.Close()
                End If
            End If
        End Try

        If parmArray IsNot Nothing Then
            'fill the output parms
            PopulateSQLServerOutputParms(cmd, parmArray)
        End If

        Return dt

    End Function

#End Region

    ''' <summary>The database kind this server runs, so each client sends the same dialect.</summary>
    Public Function GetDBConnectionTypeOnTheServer() As Integer
        Return SharedItems.DataConnType
    End Function

    'Test web method
    Public Function TestList(ByVal lst As List(Of Integer)) As String
        Return lst.Item(2).ToString
    End Function
    'Test web method
    Public Function TestListSQLP(ByVal ht As Hashtable) As String
        Dim parmArray() As SqlParameter = BuildSqlServerParamArray(ht)
        Return parmArray(2).ParameterName
    End Function
End Class
