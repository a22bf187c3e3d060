' Stand-in for System.Data.OleDb (Jet/ACE) on SQLite, see ../OleDbConnection.vb: makes its classes
' Public, in the parts whose Public members pass them on (004, 007) and in the stand-in's own
' assembly (OleDb.vbproj, for C#).
Namespace Global.System.Data.OleDb
    Partial Public Class OleDbConnection
    End Class
    Partial Public Class OleDbCommand
    End Class
    Partial Public Class OleDbDataReader
    End Class
    Partial Public Class OleDbParameter
    End Class
    Partial Public Class OleDbParameterCollection
    End Class
    Partial Public Class OleDbDataAdapter
    End Class
    Partial Public Class OleDbCommandBuilder
    End Class
End Namespace
