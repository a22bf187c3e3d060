Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BRABEVIO.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ksAlgemeen() As String
            Get
                Return ResourceManager.GetString("ksAlgemeen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksApplicatieToWS() As String
            Get
                Return ResourceManager.GetString("ksApplicatieToWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksCertificateFindTypeSubjectName() As String
            Get
                Return ResourceManager.GetString("ksCertificateFindTypeSubjectName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksCertificateFindValue() As String
            Get
                Return ResourceManager.GetString("ksCertificateFindValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksCertificateStoreName() As String
            Get
                Return ResourceManager.GetString("ksCertificateStoreName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksCertificateStorelocation() As String
            Get
                Return ResourceManager.GetString("ksCertificateStorelocation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksExporteerAnalyseResultatenVoorVM() As String
            Get
                Return ResourceManager.GetString("ksExporteerAnalyseResultatenVoorVM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksGebruikVoorMaatregelen() As String
            Get
                Return ResourceManager.GetString("ksGebruikVoorMaatregelen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksGebruikerToWS() As String
            Get
                Return ResourceManager.GetString("ksGebruikerToWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSEntitityConcernedSubID_Raw() As String
            Get
                Return ResourceManager.GetString("ksLAVSEntitityConcernedSubID_Raw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSEntitityConcernedSubID_Type() As String
            Get
                Return ResourceManager.GetString("ksLAVSEntitityConcernedSubID_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSEntityConcernedID_Raw() As String
            Get
                Return ResourceManager.GetString("ksLAVSEntityConcernedID_Raw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSEntityConcernedID_Type() As String
            Get
                Return ResourceManager.GetString("ksLAVSEntityConcernedID_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSExportGebruiker() As String
            Get
                Return ResourceManager.GetString("ksLAVSExportGebruiker", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSExportOrganisatie() As String
            Get
                Return ResourceManager.GetString("ksLAVSExportOrganisatie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSGegevensIniFile() As String
            Get
                Return ResourceManager.GetString("ksLAVSGegevensIniFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSMeldingContactpersoon() As String
            Get
                Return ResourceManager.GetString("ksLAVSMeldingContactpersoon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSWS() As String
            Get
                Return ResourceManager.GetString("ksLAVSWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksLAVSWSAddress() As String
            Get
                Return ResourceManager.GetString("ksLAVSWSAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksOntwikkeling() As String
            Get
                Return ResourceManager.GetString("ksOntwikkeling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksOrgToWS() As String
            Get
                Return ResourceManager.GetString("ksOrgToWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksOrganisatieToWS() As String
            Get
                Return ResourceManager.GetString("ksOrganisatieToWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksProductie() As String
            Get
                Return ResourceManager.GetString("ksProductie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksTest() As String
            Get
                Return ResourceManager.GetString("ksTest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksTypeVerbindingMaken() As String
            Get
                Return ResourceManager.GetString("ksTypeVerbindingMaken", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksUserToWS() As String
            Get
                Return ResourceManager.GetString("ksUserToWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ksWSVerzendt() As String
            Get
                Return ResourceManager.GetString("ksWSVerzendt", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
