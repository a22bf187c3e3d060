' Stand-in for System.Data.OleDb (Jet/ACE) on SQLite, see OleDbConnection.vb: the reader of a
' command, handing each call to SQLite's reader.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Partial Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly moReader As SqliteDataReader
        Private ReadOnly moCommand As SqliteCommand

        ''' <summary>
        ''' The reader takes over the SQLite command that OleDbCommand.ExecuteReader made for it;
        ''' nothing else disposes that command.
        ''' </summary>
        Friend Sub New(ByVal loReader As SqliteDataReader, ByVal loCommand As SqliteCommand)
            moReader = loReader
            moCommand = loCommand
        End Sub

        ''' <summary>
        ''' The columns with their sizes and key information, as the command builder needs them;
        ''' Nothing when the statement returns no columns.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            If moReader.FieldCount = 0 Then Return Nothing
            Return moReader.GetSchemaTable()
        End Function

        ''' <summary>
        ''' Closing the reader also disposes its SQLite command, which OleDb's reader does not do,
        ''' so a reader left open keeps that command alive.
        ''' </summary>
        Public Overrides Sub Close()
            moReader.Close()
            moCommand.Dispose()
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return moReader.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return moReader.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return moReader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return moReader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return moReader.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return moReader(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return moReader(name)
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Return moReader.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return moReader.NextResult()
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return moReader.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return moReader.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return moReader.GetDataTypeName(ordinal)
        End Function

        ''' <summary>
        ''' Types and values come as Mono.Data.Sqlite reports them for the declared SQLite column
        ''' type, not as the Jet provider would map an Access column.
        ''' </summary>
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return moReader.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return moReader.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Return moReader.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return moReader.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return moReader.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return moReader.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return moReader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return moReader.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return moReader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return moReader.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return moReader.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return moReader.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return moReader.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return moReader.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return moReader.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return moReader.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return moReader.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return moReader.GetString(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

End Namespace
