' Stand-in for System.Data.OleDb with the Jet/ACE (Access) provider, which Mono does not have.
' The Data Source file is a SQLite database, opened through Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' A connection to an Access database (Provider Microsoft.Jet.OLEDB.4.0 or
    ''' Microsoft.ACE.OLEDB.12.0) whose file is a SQLite database.
    ''' </summary>
    Partial Class OleDbConnection
        Inherits DbConnection

        Private msConnectionString As String = ""
        Private msDataSource As String = ""
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return msConnectionString
            End Get
            Set(value As String)
                If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is open.")
                msConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return msDataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return If(Sqlite Is Nothing, "", Sqlite.ServerVersion)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property

        ''' <summary>
        ''' Opens the Data Source file. Like Jet, a missing file is an error, not a new database;
        ''' other providers (MSDAORA) are not on this machine.
        ''' </summary>
        Public Overrides Sub Open()
            If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim loBuilder As New DbConnectionStringBuilder()
            loBuilder.ConnectionString = msConnectionString
            Dim lsProvider As String = If(loBuilder.ContainsKey("Provider"), CStr(loBuilder("Provider")), "")
            If Not (lsProvider.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) OrElse lsProvider.StartsWith("Microsoft.ACE.OLEDB", StringComparison.OrdinalIgnoreCase)) Then
                Throw New InvalidOperationException("The '" & lsProvider & "' provider is not registered on the local machine.")
            End If
            msDataSource = If(loBuilder.ContainsKey("Data Source"), CStr(loBuilder("Data Source")), "")
            Dim lsPath As String = LocalPath(msDataSource)
            If Not File.Exists(lsPath) Then Throw New FileNotFoundException("Could not find file '" & msDataSource & "'.", msDataSource)
            ' A Jet database password (Jet OLEDB:Database Password) has no counterpart: the file is not encrypted.
            Dim loConnection As New SqliteConnection(New SqliteConnectionStringBuilder() With {.DataSource = lsPath, .FailIfMissing = True}.ConnectionString)
            loConnection.Open()
            Sqlite = loConnection
        End Sub

        ''' <summary>
        ''' The file path of a Data Source: |DataDirectory| is the application's data folder, and
        ''' off Windows the backslashes become slashes, for SQLite opens the file outside Mono's
        ''' path mapping (MONO_IOMAP).
        ''' </summary>
        Friend Shared Function LocalPath(ByVal lsDataSource As String) As String
            Dim lsDataDirectory As String = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
            If String.IsNullOrEmpty(lsDataDirectory) Then lsDataDirectory = AppDomain.CurrentDomain.BaseDirectory
            Dim lsPath As String = lsDataSource.Replace("|DataDirectory|", lsDataDirectory.TrimEnd("\"c, "/"c) & "\")
            If Path.DirectorySeparatorChar <> "\"c Then lsPath = lsPath.Replace("\"c, Path.DirectorySeparatorChar)
            Return lsPath
        End Function

        Public Overrides Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
