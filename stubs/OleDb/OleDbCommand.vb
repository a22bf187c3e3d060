' Stand-in for System.Data.OleDb (Jet/ACE) on SQLite, see OleDbConnection.vb: a command runs on
' SQLite once the Jet SQL that SQLite does not take is rewritten.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Partial Class OleDbCommand
        Inherits DbCommand

        Private moConnection As OleDbConnection
        Private ReadOnly moParameters As New OleDbParameterCollection()
        Private moTransaction As DbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            moConnection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandType is not consulted: ToSqlite always runs CommandText as SQL text, whereas
        ''' OleDb also takes StoredProcedure and TableDirect.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As OleDbConnection
            Get
                Return moConnection
            End Get
            Set(value As OleDbConnection)
                moConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return moConnection
            End Get
            Set(value As DbConnection)
                moConnection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return moParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return moParameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return moTransaction
            End Get
            Set(value As DbTransaction)
                moTransaction = value
            End Set
        End Property

        Public Overrides Function ExecuteNonQuery() As Integer
            Using loCommand As SqliteCommand = ToSqlite()
                Return loCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using loCommand As SqliteCommand = ToSqlite()
                Return loCommand.ExecuteScalar()
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim loCommand As SqliteCommand = ToSqlite()
            Return New OleDbDataReader(loCommand.ExecuteReader(behavior), loCommand)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        ''' <summary>
        ''' Does nothing, where OleDb prepares the statement on its open connection.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>
        ''' The SQLite command for this one. Jet binds the parameters by their position, whatever
        ''' their names, and so does SQLite for "?" when the parameters have no name.
        ''' </summary>
        Private Function ToSqlite() As SqliteCommand
            If moConnection Is Nothing OrElse moConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim loCommand As New SqliteCommand(JetToSqlite(CommandText), moConnection.Sqlite)
            loCommand.CommandTimeout = CommandTimeout
            ' Only each parameter's Value is passed on; its name, DbType, Size and Direction are
            ' dropped, so output parameters never get a value back, unlike OleDb.
            For Each loParameter As OleDbParameter In moParameters
                loCommand.Parameters.Add(New SqliteParameter() With {.Value = If(loParameter.Value, DBNull.Value)})
            Next
            Return loCommand
        End Function

        ''' <summary>
        ''' Rewrites the Jet SQL that the callers send and SQLite does not take: "DELETE * FROM",
        ''' an ALTER TABLE that adds several columns at once, and the column type MEMO.
        ''' </summary>
        Friend Shared Function JetToSqlite(ByVal lsSql As String) As String
            lsSql = Regex.Replace(lsSql, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Dim loAlter As Match = Regex.Match(lsSql, "^\s*ALTER\s+TABLE\s+(\[[^\]]+\]|\S+)\s+ADD\s+(?:COLUMN\s+)?(.*?)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If loAlter.Success Then
                ' Commas inside parentheses do not split: ALTER TABLE T ADD A MEMO, B
                ' DECIMAL(10,2) becomes ALTER TABLE T ADD COLUMN A TEXT; ALTER TABLE T ADD COLUMN
                ' B DECIMAL(10,2).
                Dim lsColumns As String() = Regex.Split(loAlter.Groups(2).Value, ",(?![^(]*\))")
                lsSql = String.Join("; ", lsColumns.Select(Function(lsColumn) "ALTER TABLE " & loAlter.Groups(1).Value & " ADD COLUMN " & Regex.Replace(lsColumn.Trim(), "\bMEMO\b", "TEXT", RegexOptions.IgnoreCase)))
            End If
            Return lsSql
        End Function

    End Class

End Namespace
