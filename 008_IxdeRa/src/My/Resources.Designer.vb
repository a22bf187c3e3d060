''' The part's string resources (My/Resources.resx). Their texts are not in the project: each holds its own name.
Namespace My.Resources
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("IxdeRa.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ClientUitkiezenBoodschap() As String
            Get
                Return ResourceManager.GetString("ClientUitkiezenBoodschap")
            End Get
        End Property

    End Module
End Namespace
