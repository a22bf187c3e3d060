Imports BRABEVIO
Imports Startup
Imports System.Security.AccessControl
Imports System.IO
Imports System.IO.Compression
Imports System.IO.IsolatedStorage
Imports EmbeddedAssemblies


Namespace Global.Startup
    Friend Class ModuleInitializer
        Private Shared initialized As Boolean

        Friend Shared Sub Initialize()
        End Sub

        Public Sub New()
        End Sub

        Shared Sub New()
        End Sub
    End Class
End Namespace

Namespace Global.EmbeddedAssemblies
    ''' <summary>
    ''' Loads assemblies that are embedded in this assembly's own manifest resources when the
    ''' runtime cannot find them on disk.
    ''' </summary>
    Friend Class AssemblyResolver

        Shared Sub New()
        End Sub

        ''' <summary>
        ''' Registers the resolving handler
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' AssemblyResolve fires only after normal probing fails. The AppDomain holds this
            ' delegate, which keeps the instance and its cache alive for the process lifetime.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly

        End Sub

        ''' <summary>
        ''' Creates one instance of this class, which registers the resolving handler
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub Register()

            ' A second instance would add a second handler with its own separate cache.
            If Not (isRegistered) Then
                isRegistered = True
                Dim init As New AssemblyResolver()
            End If

        End Sub

        ''' <summary>
        ''' Reads the assemblies which are embedded resources and loads them
        ''' </summary>
        ''' <param name="sender">Not used</param>
        ''' <param name="args">The name of the assembly to be loaded</param>
        ''' <returns>The loaded assembly or nothing when it could not be loaded</returns>
        ''' <remarks></remarks>
        Private Function ResolveAssembly(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly

            'Make sure that the internal hashtable is allocated
            If assemblyCache Is Nothing Then
                ' The cache is created on the first resolve request and belongs to this instance
                ' only.
                assemblyCache = New Hashtable
            End If

            'We check if the assembly is cached. Not in the cache, read it from the resources
            If assemblyCache(StripAssemblyName(args.Name.Trim)) Is Nothing Then
                ' Any failure while reading or loading leaves the cache without an entry, so the
                ' handler returns Nothing and the runtime reports its usual load failure.
                Try

                    ' This is a process-wide static setting, so it affects every later
                    ' RSACryptoServiceProvider in the process, not just this lookup.
                    System.Security.Cryptography.RSACryptoServiceProvider.UseMachineKeyStore = True

                    'The parameters to read the assembly from the resources
                    Dim md5 As System.Security.Cryptography.MD5 = New System.Security.Cryptography.MD5CryptoServiceProvider
                    ' The simple name is hashed as UTF-16 bytes, so case and spelling must match
                    ' how the resources were named. For example, "Foo" hashes 6 bytes.
                    Dim assNameByte() As Byte = System.Text.Encoding.Unicode.GetBytes(StripAssemblyName(args.Name.Trim))
                    ' MD5 yields 16 bytes, which Base64 turns into 24 characters ending in "==".
                    ' The resulting resource name must match the embedded name exactly.
                    Dim ressourceName As String = ResourceStrings.StringTable.GetString(40338) & System.Convert.ToBase64String(md5.ComputeHash(assNameByte))

                    'Read the Assembly from the resources
                    Dim mystream As System.IO.Stream = GetType(AssemblyResolver).Assembly.GetManifestResourceStream(ressourceName)

                    'Create an instance
                    If Not mystream Is Nothing Then
                        ' Add throws on a duplicate key, and the empty catch makes that harmless.
                        ' The key comes from the loaded assembly's own name, not the requested
                        ' one.
                        Try
                            'Convert the resource into a byte array
                            Dim br As System.IO.BinaryReader = New System.IO.BinaryReader(mystream)
                            br.BaseStream.Position = 0
                            ' The upper bound is Length - 1, giving exactly Length bytes. An empty
                            ' resource gives a zero-length array that Assembly.Load rejects, and
                            ' that error is swallowed.
                            Dim assemblyarray(CInt(mystream.Length) - 1) As Byte
                            br.Read(assemblyarray, 0, assemblyarray.Length)
                            br.Close()

                            'Load the assembly provided in the resource
                            Dim mainAssembly As System.Reflection.Assembly = System.Reflection.Assembly.Load(assemblyarray)

                            'Cache the loaded assembly
                            assemblyCache.Add(StripAssemblyName(mainAssembly.FullName.Trim), mainAssembly)
                        Catch
                        End Try
                    End If
                Catch e As Exception
                End Try
            End If

            ' The cache is looked up again with the requested name. If the embedded assembly's
            ' simple name differs, the lookup misses and Nothing is returned.
            Dim _assFullName As String = ""
            Dim _assname As String = ""
            Dim _assembly As System.Reflection.Assembly = Nothing

            Try

                _assFullName = args.Name.Trim
                _assname = StripAssemblyName(_assFullName)

                If assemblyCache(_assname) IsNot Nothing Then
                    _assembly = DirectCast(assemblyCache(_assname), System.Reflection.Assembly)
                End If

            Catch
                Return Nothing
            End Try

            Return _assembly
        End Function

        ''' <summary>
        ''' Strips the specific version, culture, publickeytoken from the assemblyname
        ''' </summary>
        ''' <param name="assName">The assemblyname ToString() is the fullname.</param>
        ''' <returns>Copy which is stripped from the version, publickeytoken, culture</returns>
        ''' <remarks></remarks>
        Private Function StripAssemblyName(assName As String) As String

            Dim _assname As String = assName.Trim

            Dim _value As Integer

            _value = _assname.IndexOf(","c)

            If _value >= 0 Then
                _assname = _assname.Substring(0, _value)
            End If

            Return _assname
        End Function

        'Holds the cache
        Private assemblyCache As Hashtable

        'Keeps track of the instantiation
        Private Shared isRegistered As Boolean
    End Class
End Namespace
