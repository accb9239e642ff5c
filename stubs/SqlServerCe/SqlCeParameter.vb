' Stands in for SQL Server Compact's SqlCeParameter and SqlCeParameterCollection; values are bound
' to SQLite by SqlCeCommand.
Imports System.Data.Common

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeParameter
        Inherits DbParameter

        Private _type As SqlDbType = SqlDbType.NVarChar
        Friend TypeSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType)
            Me.ParameterName = parameterName
            SqlDbType = dbType
        End Sub

        Public Sub New(parameterName As String, value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Public Property SqlDbType As SqlDbType
            Get
                Return _type
            End Get
            Set(value As SqlDbType)
                _type = value
                TypeSet = True
            End Set
        End Property

        ''' <summary>
        ''' DbType is kept apart from SqlDbType in this stub, so setting either one leaves the other
        ''' as it was, whereas the real SqlCeParameter changes the other to a matching type whenever
        ''' one is set.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            _type = SqlDbType.NVarChar
            TypeSet = False
            DbType = DbType.String
        End Sub
    End Class

    Public NotInheritable Class SqlCeParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of SqlCeParameter)

        ' Names match without regard to case or a leading @, as the compact engine does.
        Private Shared Function Bare(name As String) As String
            Return If(name, "").TrimStart("@"c).ToLowerInvariant()
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) Bare(p.ParameterName) = Bare(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, SqlCeParameter))
        End Function

        Public Overrides Function Add(value As Object) As Integer
            _items.Add(DirectCast(value, SqlCeParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, DirectCast(value, SqlCeParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(TryCast(value, SqlCeParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            RemoveAt(IndexOf(parameterName))
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return DirectCast(_items, ICollection).SyncRoot
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Dim i As Integer = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("No parameter named " & parameterName & ".")
            Return _items(i)
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = DirectCast(value, SqlCeParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            SetParameter(IndexOf(parameterName), value)
        End Sub

        Friend Function Find(name As String) As SqlCeParameter
            Dim i As Integer = IndexOf(name)
            Return If(i < 0, Nothing, _items(i))
        End Function
    End Class

End Namespace
