' Stand-in for the Windows Script Host object "WScript.Network", which the program makes with
' CreateObject to switch the default printer while it prints a work folder. There is no Windows
' printer list here: the printer named last is kept as this process's default printer.
Imports System.Runtime.InteropServices

<ProgId("WScript.Network")>
Public Class Network

    Public Shared Property DefaultPrinter As String = ""

    Public Sub SetDefaultPrinter(ByVal PrinterName As String)
        DefaultPrinter = PrinterName
    End Sub

End Class
