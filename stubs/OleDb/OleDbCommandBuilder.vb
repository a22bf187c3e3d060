' Stand-in for System.Data.OleDb (Jet/ACE) on SQLite, see OleDbConnection.vb: the command builder
' that makes the INSERT, UPDATE and DELETE of a data adapter from its SELECT, with "?" parameters.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Partial Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Friend Sub RowUpdating(ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            Dim loAdapter As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                If loAdapter.Builder Is Me Then loAdapter.Builder = Nothing
            Else
                loAdapter.Builder = Me
            End If
        End Sub

        ''' <summary>
        ''' Empty, so unlike OleDb no type, size or precision from the schema is set on the
        ''' generated parameters.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal.ToString()
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

    End Class

End Namespace
