' Resolves assemblies the runtime cannot find by loading them from resources embedded in this
' assembly. Register attaches one instance to the current AppDomain's AssemblyResolve event. For
' each request, the handler derives a resource name from the requested simple name, loads that
' resource's bytes with Assembly.Load and caches the result in a Hashtable keyed by simple name.
' Later requests for the same name return the cached assembly, and any failure returns Nothing so
' the runtime reports its usual load error.
Imports System.IO
Imports System.Reflection

Namespace AssemblyResolution
Friend Class AssemblyResolver

    Private Shared registered As Boolean

    Friend Shared Sub Register()
        ' The flag keeps repeated Register calls from attaching the handler again, which would
        ' load and cache assemblies through a second instance.
        If Not registered Then
            registered = True

            ' The instance is not stored, because the event delegate created in New keeps it
            ' alive.
            Dim resolver As New AssemblyResolver
        End If
    End Sub

    Public Sub New()
        Dim curDomain As AppDomain = AppDomain.CurrentDomain

        AddHandler curDomain.AssemblyResolve, AddressOf OnAssemblyResolve
    End Sub

    Private loadedAssemblies As Hashtable
    Private Function OnAssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As [Assembly]
        ' Checar se a DLL já está na hash
        If loadedAssemblies Is Nothing Then
            loadedAssemblies = New Hashtable
        End If

        If loadedAssemblies.Item(GetShortName(args.Name.Trim)) Is Nothing Then
            Try
                ' Permitir o acesso de todos os usuários
                System.Security.Cryptography.RSACryptoServiceProvider.UseMachineKeyStore = True

                ' Carregar a DLL
                Dim md5 As System.Security.Cryptography.MD5 = New System.Security.Cryptography.MD5CryptoServiceProvider
                Dim nameBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(GetShortName(args.Name.Trim))
                ' Embedded resources must be named "g" plus the Base64 MD5 hash of the simple
                ' name's UTF-16 bytes, or the lookup below returns Nothing.
                Dim resourceName As String = "g"c & Convert.ToBase64String(md5.ComputeHash(nameBytes))
                Dim resourceStream As IO.Stream = GetType(AssemblyResolver).Assembly.GetManifestResourceStream(resourceName)

                ' Checar se conseguiu achar o arquivo. Se nao conseguiu provavelmente trata-se de um
                ' arquivo nativo do .Net
                If Not resourceStream Is Nothing Then
                    Try
                        Dim reader As BinaryReader = New BinaryReader(resourceStream)
                        reader.BaseStream.Position = 0
                        ' The whole stream is read into one array sized from its Length, so the
                        ' resource length must fit in an Integer.
                        Dim rawAssembly(CInt(resourceStream.Length) - 1) As Byte
                        reader.Read(rawAssembly, 0, rawAssembly.Length)
                        reader.Close()

                        ' Carregar a DLL na HashTable para reuso.
                        Dim loadedAssembly As [Assembly] = System.Reflection.[Assembly].Load(rawAssembly)
                        ' The key comes from the loaded assembly's own name, so a resource whose
                        ' simple name differs from the request is cached but not returned for it.
                        ' A duplicate key makes Add throw, which the empty Catch swallows.
                        loadedAssemblies.Add(GetShortName(loadedAssembly.FullName.Trim), loadedAssembly)
                    Catch
                    End Try
                End If
            Catch ex As Exception
            End Try
        End If

        Dim requestedName, shortName As String
        requestedName = ""
        shortName = ""

        Dim result As [Assembly] = Nothing
        Try
            requestedName = args.Name.Trim
            shortName = GetShortName(requestedName)

            If (loadedAssemblies.Item(shortName) IsNot Nothing) Then
                result = DirectCast(loadedAssemblies.Item(shortName), [Assembly])
            End If
        Catch
        End Try

        Return result
    End Function

    Private Function GetShortName(ByVal fullName As String) As String
        Dim name As String = fullName.Trim
        Dim commaIndex As Integer = name.IndexOf(","c)

        If commaIndex >= 0 Then
            name = name.Substring(0, commaIndex)
        End If
        Return name
    End Function

End Class
End Namespace
