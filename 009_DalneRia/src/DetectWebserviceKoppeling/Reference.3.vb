' Declares the client-side WCF contract for exchanging lab analysis requests and results with a
' remote SOAP service. The enum defines the analysis method values carried inside data contracts.
' The interface declares three operations, each bound to its own SOAP action. The two retrieval
' operations take the same AnalyseResultaatRequest and can reply with the declared
' AnalyseResultaatNogNietBeschikbaar fault.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace DetectWebserviceKoppeling
    
    ''' <summary>
    ''' The serializer matches on the contract Name and Namespace given here, not on the VB names,
    ''' so changing these strings breaks exchange with the service.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="AnalyseMethode", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.C"& _ 
        "ontract"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum AnalyseMethode As Integer
        
        ''' <summary>
        ''' Only members marked EnumMemberAttribute are serialized, by name; a value matching no
        ''' marked member raises a serialization error.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NEN5896Materiaal = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ISO14966Materiaal = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ISO14966Lucht = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ISO14966Kleef = 3
    End Enum
    
    ''' <summary>
    ''' ConfigurationName ties this contract to its client endpoint entry in the application
    ''' configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://labuitwisseling.detectbv.nl/v1.0", ConfigurationName:="DetectWebserviceKoppeling.Labuitwisseling")>  _
    Public Interface Labuitwisseling
        
        ''' <summary>
        ''' This is request/reply, not one-way, so the client still waits for an empty reply, and
        ''' service errors come back as faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/RegistreerAanvraag", ReplyAction:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/RegistreerAanvraagResponse")>  _
        Sub RegistreerAanvraag(ByVal request As DetectWebserviceKoppeling.AnalyseAanvraagRequest)
        
        ''' <summary>
        ''' A WCF client surfaces the declared fault as FaultException(Of
        ''' AnalyseResultaatNogNietBeschikbaar), which callers can catch apart from other faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetAnalyseResultaat", ReplyAction:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetAnalyseResultaatResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DetectWebserviceKoppeling.AnalyseResultaatNogNietBeschikbaar), Action:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetAnalyseResultaatAnalys"& _ 
            "eResultaatNogNietBeschikbaarFault", Name:="AnalyseResultaatNogNietBeschikbaar", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract")>  _
        Function GetAnalyseResultaat(ByVal request As DetectWebserviceKoppeling.AnalyseResultaatRequest) As DetectWebserviceKoppeling.AnalyseResultaatDataResponse
        
        ''' <summary>
        ''' Takes the same request type and fault as GetAnalyseResultaat but returns the certificate
        ''' as raw bytes; only the fault Action strings differ between the two.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetCertificaat", ReplyAction:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetCertificaatResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DetectWebserviceKoppeling.AnalyseResultaatNogNietBeschikbaar), Action:="http://labuitwisseling.detectbv.nl/v1.0/Labuitwisseling/GetCertificaatAnalyse"& _ 
            "ResultaatNogNietBeschikbaarFault", Name:="AnalyseResultaatNogNietBeschikbaar", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract")>  _
        Function GetCertificaat(ByVal request As DetectWebserviceKoppeling.AnalyseResultaatRequest) As Byte()
    End Interface
End Namespace
