Imports System.Runtime.InteropServices.StructLayoutAttribute
Imports System.Security.Permissions
Imports System.Security.Cryptography

Partial Public Class RALVORIA_General_Functions


End Class
