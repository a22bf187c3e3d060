' Core of the class: the per-instance activation flag that methods such as GetField and ProperPath
' test first, and properties that pass the log file, the software name and the decimal separator
' to and from AppConfig.
Imports System.Runtime.InteropServices.StructLayoutAttribute
Imports System.Windows.Forms

Public Class RALVORIA_General_Functions
    ' Set by the code this instance was given (New, SetActivationCode); other instances keep theirs.
    Private IsActivated As Boolean = False

    ''' <summary>
    ''' Setting the path writes a start line to it straight away. Only when that write succeeds does
    ''' AppConfig.LogFileName take the path; otherwise it is emptied, and ToLog and the other
    ''' LogFileName checks then skip logging.
    ''' </summary>
    Public Overridable WriteOnly Property LogFile() As String
        Set(ByVal Value As String)
            Dim lsLogFile As String = Value
            Try
                Dim liFile As Integer = FreeFile()
                FileOpen(liFile, lsLogFile, OpenMode.Append)
                PrintLine(liFile, Now.ToString & "  " & "Log started")
                FileClose(liFile)
                AppConfig.LogFileName = Value
            Catch ex As Exception
                AppConfig.LogFileName = ""
            End Try
        End Set
    End Property
    Public WriteOnly Property SoftwareName() As String
        Set(ByVal value As String)
            AppConfig.SoftwareName = value
        End Set
    End Property

    ''' <summary>
    ''' The decimal separator AppConfig holds, read from region settings in the constructor.
    ''' </summary>
    Public Overridable ReadOnly Property GetDecimalDigit() As String
        Get
            Return AppConfig.DecimalDigit
        End Get
    End Property


End Class
