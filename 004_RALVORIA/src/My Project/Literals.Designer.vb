Namespace My.Resources
    ''' <summary>
    ''' The strongly typed access to Literals.resx.
    ''' </summary>
    Friend Module Literals
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Literals", GetType(Literals).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property TrueText() As String
            Get
                Return ResourceManager.GetString("TrueText")
            End Get
        End Property
    End Module
End Namespace
