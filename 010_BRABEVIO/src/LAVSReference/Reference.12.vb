' Declares the SOAP contract and the XML value sets for a portal web service. WCF builds a client
' from PortalServicePort, whose nine operations each take one request wrapper and return one
' response wrapper. Each operation is matched to the service by its Action URI, accepts any reply
' action, and turns a SOAP fault into GenericFault, with XmlSerializer handling both bodies and
' faults. The enums are written to XML by member name, so renaming a member changes the text on
' the wire. ItemChoiceType and ItemsChoiceType are kept out of the schema and only tell
' XmlSerializer which element name a choice item carries.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace LAVSReference
    
    ''' <summary>
    ''' Message codes live in the StUF namespace rather than the portal namespace the other types
    ''' use, so they must be qualified with it in the XML. XmlSerializer reads and writes the member
    ''' name, such as "La05", and an incoming value that matches no member makes deserialization
    ''' fail. An unset field of this type holds 0, which is Bv01, so it still goes out as Bv01. The
    ''' integer values follow declaration order, including the interleaved Sa and Sh members, so
    ''' inserting a member shifts the numbers of every member after it without changing the XML
    ''' text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Enum Berichtcode
        
        '''<remarks/>
        Bv01
        
        '''<remarks/>
        Bv02
        
        '''<remarks/>
        Bv03
        
        '''<remarks/>
        Bv04
        
        '''<remarks/>
        Di01
        
        '''<remarks/>
        Di02
        
        '''<remarks/>
        Du01
        
        '''<remarks/>
        Du02
        
        '''<remarks/>
        Fo01
        
        '''<remarks/>
        Fo02
        
        '''<remarks/>
        Fo03
        
        '''<remarks/>
        La01
        
        '''<remarks/>
        La02
        
        '''<remarks/>
        La03
        
        '''<remarks/>
        La04
        
        '''<remarks/>
        La05
        
        '''<remarks/>
        La06
        
        '''<remarks/>
        La07
        
        '''<remarks/>
        La08
        
        '''<remarks/>
        La09
        
        '''<remarks/>
        La10
        
        '''<remarks/>
        La11
        
        '''<remarks/>
        La12
        
        '''<remarks/>
        La13
        
        '''<remarks/>
        La14
        
        '''<remarks/>
        Lk01
        
        '''<remarks/>
        Lk02
        
        '''<remarks/>
        Lk03
        
        '''<remarks/>
        Lk04
        
        '''<remarks/>
        Lk05
        
        '''<remarks/>
        Lk06
        
        '''<remarks/>
        Lv01
        
        '''<remarks/>
        Lv02
        
        '''<remarks/>
        Lv03
        
        '''<remarks/>
        Lv04
        
        '''<remarks/>
        Lv05
        
        '''<remarks/>
        Lv06
        
        '''<remarks/>
        Lv07
        
        '''<remarks/>
        Lv08
        
        '''<remarks/>
        Lv09
        
        '''<remarks/>
        Lv10
        
        '''<remarks/>
        Lv11
        
        '''<remarks/>
        Lv12
        
        '''<remarks/>
        Lv13
        
        '''<remarks/>
        Lv14
        
        '''<remarks/>
        Sa01
        
        '''<remarks/>
        Sh01
        
        '''<remarks/>
        Sa02
        
        '''<remarks/>
        Sh02
        
        '''<remarks/>
        Sa03
        
        '''<remarks/>
        Sh03
        
        '''<remarks/>
        Sa04
        
        '''<remarks/>
        Sh04
        
        '''<remarks/>
        Tr01
    End Enum
    
    '''<opmerkingen/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", IncludeInSchema:=false)>  _
    Public Enum ItemChoiceType
        
        '''<opmerkingen/>
        bron
        
        '''<opmerkingen/>
        plaats
    End Enum
    
    '''<opmerkingen/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", IncludeInSchema:=false)>  _
    Public Enum ItemsChoiceType
        
        '''<opmerkingen/>
        [error]
        
        '''<opmerkingen/>
        referenceId
        
        '''<opmerkingen/>
        success
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", ConfigurationName:="LAVSReference.PortalServicePort")>  _
    Public Interface PortalServicePort
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/toevoegenMelding", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/toevoegenMelding", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function toevoegenMelding(ByVal request As toevoegenMeldingRequest1) As toevoegenMeldingResponse1
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenInventarisatieZaak", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenInventarisatieZaak", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function bijwerkenInventarisatieZaak(ByVal request As bijwerkenInventarisatieZaakRequest1) As bijwerkenInventarisatieZaakResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/toevoegenBijlage", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/toevoegenBijlage", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function toevoegenBijlage(ByVal request As toevoegenBijlageRequest1) As toevoegenBijlageResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/statusOpvraging", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/statusOpvraging", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function statusOpvraging(ByVal request As statusOpvragingRequest1) As statusOpvragingResponse1
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/opdrachtActie", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/opdrachtActie", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function opdrachtActie(ByVal request As opdrachtActieRequest1) As opdrachtActieResponse1
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenVerwijderingZaak", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenVerwijderingZaak", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function bijwerkenVerwijderingZaak(ByVal request As bijwerkenVerwijderingZaakRequest1) As bijwerkenVerwijderingZaakResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenEindmetingZaak", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/bijwerkenEindmetingZaak", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function bijwerkenEindmetingZaak(ByVal request As bijwerkenEindmetingZaakRequest1) As bijwerkenEindmetingZaakResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/aanmakenAsbestproject", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/aanmakenAsbestproject", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function aanmakenAsbestproject(ByVal request As aanmakenAsbestprojectRequest1) As aanmakenAsbestprojectResponse1
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/downloadAsbestproject", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(GenericFault), Action:="http://www.interaccess.nl/ienm/lavs/portal/1_1/downloadAsbestproject", Name:="GenericFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSRequest)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(LAVSResponse)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(BasisBron)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(GegevensEigenaar))>  _
        Function downloadAsbestproject(ByVal request As downloadAsbestprojectRequest1) As downloadAsbestprojectResponse1
    End Interface
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum activiteitType
        
        '''<remarks/>
        VOORWAARDELIJK_AANNEMEN
        
        '''<remarks/>
        AANNEMEN
        
        '''<remarks/>
        AFWIJZEN
        
        '''<remarks/>
        OPLEVEREN
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum adresOfPerceelType
        
        '''<remarks/>
        ADRES
        
        '''<remarks/>
        PERCEEL
        
        '''<remarks/>
        COMPLEX
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum gegevensEigenaarType
        
        '''<remarks/>
        IK
        
        '''<remarks/>
        BEDRIJF
        
        '''<remarks/>
        PARTICULIER
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum geslachtType
        
        '''<remarks/>
        MAN
        
        '''<remarks/>
        VROUW
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum locatieType
        
        '''<remarks/>
        AGRARISCHE_BEDRIJFSGEBOUWEN
        
        '''<remarks/>
        FABRIEK
        
        '''<remarks/>
        FLATS
        
        '''<remarks/>
        KANTOOR
        
        '''<remarks/>
        OVERIGE
        
        '''<remarks/>
        SCHOOL
        
        '''<remarks/>
        WONING
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum meldingType
        
        '''<remarks/>
        INVENTARISATIE
        
        '''<remarks/>
        VERWIJDERING
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Enum projectType
        
        '''<remarks/>
        VELSAVIA
    End Enum
    
End Namespace
