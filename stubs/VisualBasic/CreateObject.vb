' Stand-in for one member of Microsoft.VisualBasic as Mono's runtime has it: CreateObject. Mono has
' no COM class registry, so CreateObject by ProgId always fails ("Cannot create ActiveX
' component"). The program's COM objects have plain stand-ins in stubs/ that carry the ProgId
' (ProgIdAttribute) or are named by it: they are found among the loaded assemblies, or in the
' assembly named after the ProgId's library part ("WScript" for "WScript.Network"), and made
' with their public constructor. Anything else goes to Microsoft.VisualBasic's own CreateObject.
Imports System.Reflection
Imports System.Runtime.InteropServices

Friend Module VisualBasicCreateObject

    Friend Function CreateObject(ByVal ProgId As String, Optional ByVal ServerName As String = "") As Object
        Dim loType As Type = StandInType(ProgId)
        If loType IsNot Nothing Then Return Activator.CreateInstance(loType)
        Return Microsoft.VisualBasic.Interaction.CreateObject(ProgId, ServerName)
    End Function

    Private Function StandInType(ByVal lsProgId As String) As Type
        Dim loAssemblies As New List(Of Assembly)(AppDomain.CurrentDomain.GetAssemblies())
        Dim liPunt As Integer = lsProgId.IndexOf("."c)
        If liPunt > 0 Then
            Try
                loAssemblies.Add(Assembly.Load(lsProgId.Substring(0, liPunt)))
            Catch ex As Exception
            End Try
        End If
        For Each loAssembly As Assembly In loAssemblies
            If loAssembly.IsDynamic Then Continue For
            Dim loTypes() As Type
            Try
                loTypes = loAssembly.GetExportedTypes()
            Catch ex As Exception
                Continue For
            End Try
            For Each loType As Type In loTypes
                If Not loType.IsClass OrElse loType.IsAbstract Then Continue For
                Dim loProgId As ProgIdAttribute = CType(Attribute.GetCustomAttribute(loType, GetType(ProgIdAttribute), False), ProgIdAttribute)
                If (loProgId IsNot Nothing AndAlso String.Equals(loProgId.Value, lsProgId, StringComparison.OrdinalIgnoreCase)) _
                    OrElse String.Equals(loType.FullName, lsProgId, StringComparison.OrdinalIgnoreCase) Then Return loType
            Next
        Next
        Return Nothing
    End Function

End Module
