' Defines the XML request bodies for several portal operations and the SOAP message wrappers that
' carry them. Each request class inherits LAVSRequest and keeps every element in a private backing
' field. Every property setter passes the property's own name to the inherited
' RaisePropertyChanged. The XmlElementAttribute Order values fix the element sequence the
' serializer writes and expects, so reordering or inserting properties changes the wire format.
' The lower-case wrapper classes are unwrapped message contracts, each holding one public field
' that becomes the SOAP body directly, without change notification. Because Option Strict is on,
' callers must cast ComplexAddressOrPartInfo explicitly from Object to Adres, Perceel or
' ComplexDeel.
Option Strict On
Option Explicit On


Namespace LAVSReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class ToevoegenBijlageRequest
        Inherits LAVSRequest
        
        ''' <summary>
        ''' Holds exactly one of three alternatives. The runtime type of the stored object, not a
        ''' separate discriminator field, decides whether the element is written as complexDeel,
        ''' perceel or adres.
        ''' </summary>
        Private complexAddressOrPartInfoField As Object
        
        Private bronNaamField As String
        
        Private containerField As String
        
        Private bestandsnaamField As String
        
        Private titelField As String
        
        Private omschrijvingField As String
        
        Private documentTypeField As String
        
        Private contentTypeField As String
        
        ''' <summary>
        ''' Raw attachment bytes, encoded as base64 text when serialized, so the XML grows by about
        ''' four thirds. For example, 3 bytes become 4 characters and 300 bytes become 400.
        ''' </summary>
        Private bijlageField() As Byte
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("complexDeel", GetType(ComplexDeel), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("perceel", GetType(Perceel), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("adres", GetType(Adres), Order:=0)>  _
        Public Property ComplexAddressOrPartInfo() As Object
            Get
                ' Returns Nothing when no location has been set. In that case none of the three
                ' candidate elements appears in the serialized request.
                Return Me.complexAddressOrPartInfoField
            End Get
            Set
                ' Any object compiles here, but serializing a type other than ComplexDeel, Perceel
                ' or Adres fails because no element name is mapped to it.
                Me.complexAddressOrPartInfoField = value
                ' The notification uses the Pascal-case name, unlike the lower-case properties
                ' below, so listeners that filter by name must match this exact spelling.
                Me.RaisePropertyChanged("ComplexAddressOrPartInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property bronNaam() As String
            Get
                Return Me.bronNaamField
            End Get
            Set
                Me.bronNaamField = value
                ' The literal must match the property name exactly; renaming the property without
                ' updating this string would send notifications under a stale name.
                Me.RaisePropertyChanged("bronNaam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property container() As String
            Get
                Return Me.containerField
            End Get
            Set
                Me.containerField = value
                Me.RaisePropertyChanged("container")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property bestandsnaam() As String
            Get
                Return Me.bestandsnaamField
            End Get
            Set
                Me.bestandsnaamField = value
                ' Order 3 places bestandsnaam after container and before titel; the receiving side
                ' reads the elements in this sequence.
                Me.RaisePropertyChanged("bestandsnaam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property titel() As String
            Get
                Return Me.titelField
            End Get
            Set
                Me.titelField = value
                Me.RaisePropertyChanged("titel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property omschrijving() As String
            Get
                Return Me.omschrijvingField
            End Get
            Set
                Me.omschrijvingField = value
                Me.RaisePropertyChanged("omschrijving")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property documentType() As String
            Get
                Return Me.documentTypeField
            End Get
            Set
                Me.documentTypeField = value
                Me.RaisePropertyChanged("documentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property contentType() As String
            Get
                Return Me.contentTypeField
            End Get
            Set
                Me.contentTypeField = value
                ' contentType is sent as free text with Order 7, so it is written just before the
                ' binary payload.
                Me.RaisePropertyChanged("contentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=8)>  _
        Public Property bijlage() As Byte()
            Get
                ' Returns the field's own array reference, so changing its bytes in place alters
                ' what gets sent without raising any notification.
                Return Me.bijlageField
            End Get
            Set
                Me.bijlageField = value
                ' Notification fires only when a whole new array is assigned, including Nothing,
                ' which omits the bijlage element.
                Me.RaisePropertyChanged("bijlage")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class BijwerkenEindmetingZaakRequest
        Inherits LAVSRequest
        
        ''' <summary>
        ''' Written first (Order 0), before any of the repeated measurement entries.
        ''' </summary>
        Private beperkingLocatieField As String
        
        ''' <summary>
        ''' Each array element is serialized as its own sibling eindmetingGegevens element with no
        ''' enclosing list element, because the property uses XmlElementAttribute rather than
        ''' XmlArrayAttribute.
        ''' </summary>
        Private eindmetingGegevensField() As EindmetingGegevens
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property beperkingLocatie() As String
            Get
                Return Me.beperkingLocatieField
            End Get
            Set
                Me.beperkingLocatieField = value
                Me.RaisePropertyChanged("beperkingLocatie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("eindmetingGegevens", Order:=1)>  _
        Public Property eindmetingGegevens() As EindmetingGegevens()
            Get
                Return Me.eindmetingGegevensField
            End Get
            Set
                ' Arrays have a fixed size, so adding an entry means building a larger array and
                ' assigning it here. Only that assignment is reported to listeners.
                Me.eindmetingGegevensField = value
                Me.RaisePropertyChanged("eindmetingGegevens")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class BijwerkenVerwijderingZaakRequest
        Inherits LAVSRequest
        
        ''' <summary>
        ''' The only content of this request: zero or more repeated verwijderingGegevens elements
        ''' directly under the request element.
        ''' </summary>
        Private verwijderingGegevensField() As VerwijderingGegevens
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("verwijderingGegevens", Order:=0)>  _
        Public Property verwijderingGegevens() As VerwijderingGegevens()
            Get
                Return Me.verwijderingGegevensField
            End Get
            Set
                Me.verwijderingGegevensField = value
                ' As with the other array properties, modifying an element of the existing array
                ' does not trigger this notification.
                Me.RaisePropertyChanged("verwijderingGegevens")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class BijwerkenInventarisatieZaakRequest
        Inherits LAVSRequest
        
        ''' <summary>
        ''' laboratorium, then redenLaboratorium, then the repeated inventarisatieGegevens entries:
        ''' Order values 0, 1 and 2 fix this sequence.
        ''' </summary>
        Private laboratoriumField As String
        
        Private redenLaboratoriumField As String
        
        ''' <summary>
        ''' A Nothing array writes no inventarisatieGegevens elements at all, while the two string
        ''' elements before it can still be sent.
        ''' </summary>
        Private inventarisatieGegevensField() As InventarisatieGegevens
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property laboratorium() As String
            Get
                Return Me.laboratoriumField
            End Get
            Set
                Me.laboratoriumField = value
                Me.RaisePropertyChanged("laboratorium")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property redenLaboratorium() As String
            Get
                Return Me.redenLaboratoriumField
            End Get
            Set
                Me.redenLaboratoriumField = value
                Me.RaisePropertyChanged("redenLaboratorium")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("inventarisatieGegevens", Order:=2)>  _
        Public Property inventarisatieGegevens() As InventarisatieGegevens()
            Get
                Return Me.inventarisatieGegevensField
            End Get
            Set
                Me.inventarisatieGegevensField = value
                ' Reported under the same name as the XML element, so listeners and the serialized
                ' form share one identifier.
                Me.RaisePropertyChanged("inventarisatieGegevens")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class ToevoegenMeldingRequest
        Inherits LAVSRequest
        
        ''' <summary>
        ''' A single nested Melding object, written as one melding element; its own members decide
        ''' the inner XML.
        ''' </summary>
        Private meldingField As Melding
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property melding() As Melding
            Get
                Return Me.meldingField
            End Get
            Set
                Me.meldingField = value
                ' Replacing the Melding raises a notification here. Changes made inside the
                ' existing Melding are not reported by this class.
                Me.RaisePropertyChanged("melding")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class toevoegenMeldingRequest1
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public ToevoegenMeldingRequest As ToevoegenMeldingRequest
        
        '''<remarks/>
        Public Sub New()
            ' Leaves the body field Nothing, so it must be assigned before sending or the message
            ' body carries no request element.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal ToevoegenMeldingRequest As ToevoegenMeldingRequest)
            MyBase.New
            ' Stores the caller's object reference, not a copy, so later edits to that request
            ' object are what gets serialized when the message is sent.
            Me.ToevoegenMeldingRequest = ToevoegenMeldingRequest
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class toevoegenMeldingResponse1
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public ToevoegenMeldingResponse As ToevoegenMeldingResponse
        
        '''<remarks/>
        Public Sub New()
            ' Creates an empty response wrapper; the body field stays Nothing until it is filled
            ' from the reply or set directly.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal ToevoegenMeldingResponse As ToevoegenMeldingResponse)
            MyBase.New
            ' The field name ToevoegenMeldingResponse, in the declared namespace, is the element
            ' the unwrapped SOAP body is matched against.
            Me.ToevoegenMeldingResponse = ToevoegenMeldingResponse
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenInventarisatieZaakRequest1
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public BijwerkenInventarisatieZaakRequest As BijwerkenInventarisatieZaakRequest
        
        '''<remarks/>
        Public Sub New()
            ' Parameterless form, for building the wrapper first and assigning the inventory
            ' request afterwards.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal BijwerkenInventarisatieZaakRequest As BijwerkenInventarisatieZaakRequest)
            MyBase.New
            ' The wrapped request goes into the SOAP body as-is, with no operation wrapper
            ' element, because IsWrapped is false.
            Me.BijwerkenInventarisatieZaakRequest = BijwerkenInventarisatieZaakRequest
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenInventarisatieZaakResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public LAVSResponse As LAVSResponse
        
        '''<remarks/>
        Public Sub New()
            ' Empty wrapper; LAVSResponse remains Nothing until set.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal LAVSResponse As LAVSResponse)
            MyBase.New
            ' This operation's reply body is a plain LAVSResponse, not an operation-specific
            ' response type like the one toevoegenMeldingResponse1 carries.
            Me.LAVSResponse = LAVSResponse
        End Sub
    End Class
End Namespace
