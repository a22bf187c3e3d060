''' The part's string resources (My/Resources.resx). Their texts are not in the project: each holds its own name.
Namespace My.Resources
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("My.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report13() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report13")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report14() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report14")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report15() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report15")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report16() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report16")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report17() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report17")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report18() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report18")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report21() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report21")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report57() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report57")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA100() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA100")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA101() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA101")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA102() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA102")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA103() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA103")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA104() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA104")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA105() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA105")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA106() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA106")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA107() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA107")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA108() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA108")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA109() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA109")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA110() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA110")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA111() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA111")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA112() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA112")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA113() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA113")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA114() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA114")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA115() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA115")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA116() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA116")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA117() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA117")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA118() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA118")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA119() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA119")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA120() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA120")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA121() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA121")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA122() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA122")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA123() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA123")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA124() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA124")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA125() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA125")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA126() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA126")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA127() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA127")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA128() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA128")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA129() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA129")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA130() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA130")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA131() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA131")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA132() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA132")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA133() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA133")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA134() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA134")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA135() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA135")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA136() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA136")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA137() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA137")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA138() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA138")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA139() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA139")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA140() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA140")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA141() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA141")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA142() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA142")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA143() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA143")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA144() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA144")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA145() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA145")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA146() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA146")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA147() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA147")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA148() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA148")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA149() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA149")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA150() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA150")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA151() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA151")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA152() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA152")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA153() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA153")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA154() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA154")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA155() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA155")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA156() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA156")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA157() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA157")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA158() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA158")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA159() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA159")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA160() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA160")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA161() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA161")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA162() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA162")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA163() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA163")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA164() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA164")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA165() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA165")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA166() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA166")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA167() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA167")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA168() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA168")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA169() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA169")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA170() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA170")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA171() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA171")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA172() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA172")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA173() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA173")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA174() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA174")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA175() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA175")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA176() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA176")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA177() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA177")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA178() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA178")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA179() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA179")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA180() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA180")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA181() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA181")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA182() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA182")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA183() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA183")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA184() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA184")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA185() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA185")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA186() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA186")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA187() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA187")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA188() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA188")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA189() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA189")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA190() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA190")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA191() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA191")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA192() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA192")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA193() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA193")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA194() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA194")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA195() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA195")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA196() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA196")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA197() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA197")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA198() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA198")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA199() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA199")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA200() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA200")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA201() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA201")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA202() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA202")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA203() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA203")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA204() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA204")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA205() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA205")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA206() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA206")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA207() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA207")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA208() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA208")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA209() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA209")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA210() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA210")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA211() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA211")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA212() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA212")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA213() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA213")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA214() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA214")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA215() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA215")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA38() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA38")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA40() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA40")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA41() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA41")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA42() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA42")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA43() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA43")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA44() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA44")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA45() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA45")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA46() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA46")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA47() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA47")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA48() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA48")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA49() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA49")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA50() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA50")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA51() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA51")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA52() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA52")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA53() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA53")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA54() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA54")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA55() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA55")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA56() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA56")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA57() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA57")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA58() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA58")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA59() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA59")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA60() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA60")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA61() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA61")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA62() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA62")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA63() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA63")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA64() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA64")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA65() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA65")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA66() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA66")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA67() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA67")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA68() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA68")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA69() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA69")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA70() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA70")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA71() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA71")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA72() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA72")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA73() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA73")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA74() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA74")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA75() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA75")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA76() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA76")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA77() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA77")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA78() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA78")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA79() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA79")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA80() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA80")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA81() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA81")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA82() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA82")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA83() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA83")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA84() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA84")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA85() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA85")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA86() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA86")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA87() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA87")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA88() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA88")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA89() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA89")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA90() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA90")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA91() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA91")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA92() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA92")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA93() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA93")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA94() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA94")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA95() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA95")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA96() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA96")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA97() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA97")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA98() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA98")
            End Get
        End Property

        Friend ReadOnly Property Asbestos_Report_RALVORIA99() As String
            Get
                Return ResourceManager.GetString("Asbestos_Report_RALVORIA99")
            End Get
        End Property

        Friend ReadOnly Property DOC_Info_Template142() As String
            Get
                Return ResourceManager.GetString("DOC_Info_Template142")
            End Get
        End Property

        Friend ReadOnly Property DOC_Info_Template143() As String
            Get
                Return ResourceManager.GetString("DOC_Info_Template143")
            End Get
        End Property

        Friend ReadOnly Property DOC_Info_Template147() As String
            Get
                Return ResourceManager.GetString("DOC_Info_Template147")
            End Get
        End Property

        Friend ReadOnly Property DOC_Info_Template148() As String
            Get
                Return ResourceManager.GetString("DOC_Info_Template148")
            End Get
        End Property

    End Module
End Namespace
