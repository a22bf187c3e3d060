' Stand-in for System.Data.OleDb (Jet/ACE) on SQLite, see OleDbConnection.vb: the parameters of a
' command, bound by their position.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Partial Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        ''' <summary>
        ''' Setting Value does not infer DbType from it as OleDb does; DbType stays as set, String
        ''' by default, though ToSqlite only passes the value on.
        ''' </summary>
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub

    End Class

    Partial Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly moItems As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            ' OleDb refuses Nothing and a parameter already held by a collection; this list takes
            ' any item, duplicates included.
            moItems.Add(value)
            Return value
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            moItems.Add(CType(value, OleDbParameter))
            Return moItems.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each loValue As Object In values
                Add(loValue)
            Next
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return moItems.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return moItems
            End Get
        End Property

        Public Overrides Sub Clear()
            moItems.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return moItems.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(moItems, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return moItems.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return moItems(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            ' An unknown name makes IndexOf return -1, so the list throws
            ' ArgumentOutOfRangeException where OleDb throws IndexOutOfRangeException; RemoveAt
            ' and SetParameter by name do the same.
            Return moItems(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return moItems.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return moItems.FindIndex(Function(loItem) String.Equals(loItem.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            moItems.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            moItems.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            moItems.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            moItems.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            moItems(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            moItems(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub

    End Class

End Namespace
