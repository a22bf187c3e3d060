' Wraps the request and response bodies of the LAVS portal service operations in message classes,
' so the service model writes each inner object straight into the SOAP body. Each class holds one
' public field, marked as the only body part (Order 0) in the portal namespace, plus an empty
' constructor and one that sets that field. Requests go out by building the inner request object,
' wrapping it in the matching class ending in Request1, and sending it. Replies arrive as the
' matching response class, and the caller reads the inner object from its field. The classes share
' no state, and the only ordering rule is that the field must be assigned before the message is
' sent.
Namespace LAVSReference
    
    ''' <summary>
    ''' IsWrapped false means no element named after the operation surrounds the body, so the single
    ''' body member below is the whole SOAP body content. DebuggerStepThrough makes the debugger
    ''' step over these members, and EditorBrowsable Advanced can hide the class from code
    ''' completion.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class toevoegenBijlageRequest1
        
        ''' <summary>
        ''' The class name carries a trailing 1 because Visual Basic names ignore case, and
        ''' BRABEVIO.LAVSReference.ToevoegenBijlageRequest already exists in this namespace. The
        ''' field takes the same name as its type, so the type is written fully qualified.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public ToevoegenBijlageRequest As BRABEVIO.LAVSReference.ToevoegenBijlageRequest
        
        ''' <summary>
        ''' Leaves the body field Nothing; it must be assigned before the message is sent, or there
        ''' is no request body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the argument without checking it, so Nothing is accepted here.
        ''' </summary>
        Public Sub New(ByVal ToevoegenBijlageRequest As BRABEVIO.LAVSReference.ToevoegenBijlageRequest)
            MyBase.New
            ' Me is required because the parameter shadows the field; without it, the parameter
            ' would be assigned to itself and the field would stay Nothing.
            Me.ToevoegenBijlageRequest = ToevoegenBijlageRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' No trailing 1 is needed here, because the body type is LAVSResponse and no type named
    ''' ToevoegenBijlageResponse clashes with this name. The two bijwerken response classes further
    ''' down return the same LAVSResponse body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class toevoegenBijlageResponse
        
        ''' <summary>
        ''' The reply body is read from this field; its element must sit in the portal namespace for
        ''' the reply to map onto it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the reply body directly and does no validation, so a Nothing argument leaves the
        ''' field empty.
        ''' </summary>
        Public Sub New(ByVal LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse)
            MyBase.New
            Me.LAVSResponse = LAVSResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the status query request in the same unwrapped layout as the other request classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class statusOpvragingRequest1
        
        ''' <summary>
        ''' The Namespace value must match the service's namespace exactly, since the body element
        ''' is read and written under it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public StatusOpvragingRequest As BRABEVIO.LAVSReference.StatusOpvragingRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal StatusOpvragingRequest As BRABEVIO.LAVSReference.StatusOpvragingRequest)
            MyBase.New
            Me.StatusOpvragingRequest = StatusOpvragingRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' This response class also needs the trailing 1, because its body type StatusOpvragingResponse
    ''' differs from the class name only in letter case.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class statusOpvragingResponse1
        
        ''' <summary>
        ''' Holds the operation-specific status reply rather than the shared LAVSResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public StatusOpvragingResponse As BRABEVIO.LAVSReference.StatusOpvragingResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal StatusOpvragingResponse As BRABEVIO.LAVSReference.StatusOpvragingResponse)
            MyBase.New
            Me.StatusOpvragingResponse = StatusOpvragingResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the action request for an assignment, using the same layout and attributes as the
    ''' classes above.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class opdrachtActieRequest1
        
        ''' <summary>
        ''' Order 0 marks this field as the first and only body part.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public OpdrachtActieRequest As BRABEVIO.LAVSReference.OpdrachtActieRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal OpdrachtActieRequest As BRABEVIO.LAVSReference.OpdrachtActieRequest)
            MyBase.New
            Me.OpdrachtActieRequest = OpdrachtActieRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the reply of the action request; the trailing 1 avoids a clash with
    ''' OpdrachtActieResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class opdrachtActieResponse1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public OpdrachtActieResponse As BRABEVIO.LAVSReference.OpdrachtActieResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the field through Me, because the parameter has the same name as the field.
        ''' </summary>
        Public Sub New(ByVal OpdrachtActieResponse As BRABEVIO.LAVSReference.OpdrachtActieResponse)
            MyBase.New
            Me.OpdrachtActieResponse = OpdrachtActieResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Request wrapper for updating removal data on a case; the inner
    ''' BijwerkenVerwijderingZaakRequest object holds all the content.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenVerwijderingZaakRequest1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public BijwerkenVerwijderingZaakRequest As BRABEVIO.LAVSReference.BijwerkenVerwijderingZaakRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Accepts any BijwerkenVerwijderingZaakRequest, including Nothing, and stores it
        ''' unchanged.
        ''' </summary>
        Public Sub New(ByVal BijwerkenVerwijderingZaakRequest As BRABEVIO.LAVSReference.BijwerkenVerwijderingZaakRequest)
            MyBase.New
            Me.BijwerkenVerwijderingZaakRequest = BijwerkenVerwijderingZaakRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' Shares its body type LAVSResponse with the attachment and final-measurement responses, so
    ''' code that handles an LAVSResponse can read all three.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenVerwijderingZaakResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse)
            MyBase.New
            Me.LAVSResponse = LAVSResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Request wrapper for updating final-measurement data on a case, in the same layout as the
    ''' other request classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenEindmetingZaakRequest1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public BijwerkenEindmetingZaakRequest As BRABEVIO.LAVSReference.BijwerkenEindmetingZaakRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal BijwerkenEindmetingZaakRequest As BRABEVIO.LAVSReference.BijwerkenEindmetingZaakRequest)
            MyBase.New
            Me.BijwerkenEindmetingZaakRequest = BijwerkenEindmetingZaakRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' A third response class with the shared LAVSResponse body, so it needs no suffix.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class bijwerkenEindmetingZaakResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal LAVSResponse As BRABEVIO.LAVSReference.LAVSResponse)
            MyBase.New
            Me.LAVSResponse = LAVSResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the request that creates an asbestos project.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class aanmakenAsbestprojectRequest1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public AanmakenAsbestprojectRequest As BRABEVIO.LAVSReference.AanmakenAsbestprojectRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AanmakenAsbestprojectRequest As BRABEVIO.LAVSReference.AanmakenAsbestprojectRequest)
            MyBase.New
            Me.AanmakenAsbestprojectRequest = AanmakenAsbestprojectRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to the project-creation request has its own body type,
    ''' AanmakenAsbestprojectResponse, so this class needs the trailing 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class aanmakenAsbestprojectResponse1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public AanmakenAsbestprojectResponse As BRABEVIO.LAVSReference.AanmakenAsbestprojectResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the reply field; the empty constructor would leave it Nothing instead.
        ''' </summary>
        Public Sub New(ByVal AanmakenAsbestprojectResponse As BRABEVIO.LAVSReference.AanmakenAsbestprojectResponse)
            MyBase.New
            Me.AanmakenAsbestprojectResponse = AanmakenAsbestprojectResponse
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the download request for an asbestos project, the last request class in this
    ''' namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class downloadAsbestprojectRequest1
        
        ''' <summary>
        ''' A Nothing body here would mean a request with no DownloadAsbestprojectRequest element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public DownloadAsbestprojectRequest As BRABEVIO.LAVSReference.DownloadAsbestprojectRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal DownloadAsbestprojectRequest As BRABEVIO.LAVSReference.DownloadAsbestprojectRequest)
            MyBase.New
            Me.DownloadAsbestprojectRequest = DownloadAsbestprojectRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the download reply and reuses the unwrapped layout, so the
    ''' DownloadAsbestprojectResponse element is the whole body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class downloadAsbestprojectResponse1
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1", Order:=0)>  _
        Public DownloadAsbestprojectResponse As BRABEVIO.LAVSReference.DownloadAsbestprojectResponse
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other constructors: the argument is stored through Me without any
        ''' check.
        ''' </summary>
        Public Sub New(ByVal DownloadAsbestprojectResponse As BRABEVIO.LAVSReference.DownloadAsbestprojectResponse)
            MyBase.New
            Me.DownloadAsbestprojectResponse = DownloadAsbestprojectResponse
        End Sub
    End Class
    
End Namespace
