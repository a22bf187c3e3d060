Namespace LAVSReference

    ''' <summary>
    ''' WCF client of the portal. Each operation takes the request body and returns the reply body;
    ''' the message contracts of the interface wrap them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class PortalServicePortClient
        Inherits System.ServiceModel.ClientBase(Of LAVSReference.PortalServicePort)
        Implements LAVSReference.PortalServicePort

        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Takes the binding and endpoint from the caller, so no client configuration is read
            ' for them. Transport, security and timeouts all come from the binding passed in.
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Runs a call without the caller's synchronization context. Under Mono the HTTP work of
        ''' a call at times resumes on it; a window's context, whose thread waits in the call, runs
        ''' that only after the call has timed out (after a minute).
        ''' </summary>
        Private Function ZonderContext(Of T)(ByVal poAanroep As Func(Of T)) As T
            ' The current context may be Nothing on a thread that has none. Storing it lets the
            ' Finally step restore exactly what was there.
            Dim loContext As System.Threading.SynchronizationContext = System.Threading.SynchronizationContext.Current
            ' With no context set, continuations inside the call run on pool threads instead of
            ' being queued to the waiting window thread.
            System.Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            Try
                ' Runs the call on the current thread and waits for it. Its result, or any
                ' exception such as a fault, passes straight to the caller.
                Return poAanroep()
            Finally
                ' Runs in Finally so the window thread gets its context back even when the call
                ' throws or times out. Without this step, later UI work on that thread would run
                ' without its context.
                System.Threading.SynchronizationContext.SetSynchronizationContext(loContext)
            End Try
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_toevoegenMelding(ByVal request As LAVSReference.toevoegenMeldingRequest1) As LAVSReference.toevoegenMeldingResponse1 Implements LAVSReference.PortalServicePort.toevoegenMelding
            ' Sends the wrapped message over the channel that ClientBase builds from the binding
            ' and address. The public wrappers reach this method through a cast to
            ' PortalServicePort, because its own name is not the interface member name.
            Return MyBase.Channel.toevoegenMelding(request)
        End Function

        Public Function toevoegenMelding(ByVal request As LAVSReference.ToevoegenMeldingRequest) As LAVSReference.ToevoegenMeldingResponse
            ' Wraps the body in the message contract the interface expects, so the caller only
            ' ever builds the body type.
            Dim inValue As LAVSReference.toevoegenMeldingRequest1 = New LAVSReference.toevoegenMeldingRequest1()
            inValue.ToevoegenMeldingRequest = request
            ' The cast to the interface selects the explicit implementation above, because the
            ' public toevoegenMelding takes the body type and would not accept the wrapper.
            ' ZonderContext keeps the window's synchronization context out of the call.
            Dim retVal As LAVSReference.toevoegenMeldingResponse1 = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).toevoegenMelding(inValue))
            ' Only the body is handed back; the outer message object is discarded here.
            Return retVal.ToevoegenMeldingResponse
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_bijwerkenInventarisatieZaak(ByVal request As LAVSReference.bijwerkenInventarisatieZaakRequest1) As LAVSReference.bijwerkenInventarisatieZaakResponse Implements LAVSReference.PortalServicePort.bijwerkenInventarisatieZaak
            Return MyBase.Channel.bijwerkenInventarisatieZaak(request)
        End Function

        ''' <summary>
        ''' Returns a plain LAVSResponse, so the outcome has to be read from its Items, using the
        ''' names in ItemsElementName (error, referenceId or success).
        ''' </summary>
        Public Function bijwerkenInventarisatieZaak(ByVal request As LAVSReference.BijwerkenInventarisatieZaakRequest) As LAVSReference.LAVSResponse
            Dim inValue As LAVSReference.bijwerkenInventarisatieZaakRequest1 = New LAVSReference.bijwerkenInventarisatieZaakRequest1()
            inValue.BijwerkenInventarisatieZaakRequest = request
            ' Uses the same wrapping, cast and unwrapping as toevoegenMelding; only the message
            ' types differ.
            Dim retVal As LAVSReference.bijwerkenInventarisatieZaakResponse = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).bijwerkenInventarisatieZaak(inValue))
            Return retVal.LAVSResponse
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_toevoegenBijlage(ByVal request As LAVSReference.toevoegenBijlageRequest1) As LAVSReference.toevoegenBijlageResponse Implements LAVSReference.PortalServicePort.toevoegenBijlage
            Return MyBase.Channel.toevoegenBijlage(request)
        End Function

        ''' <summary>
        ''' Has the same shape as bijwerkenInventarisatieZaak: the reply is a plain LAVSResponse
        ''' whose items tell the outcome.
        ''' </summary>
        Public Function toevoegenBijlage(ByVal request As LAVSReference.ToevoegenBijlageRequest) As LAVSReference.LAVSResponse
            Dim inValue As LAVSReference.toevoegenBijlageRequest1 = New LAVSReference.toevoegenBijlageRequest1()
            inValue.ToevoegenBijlageRequest = request
            Dim retVal As LAVSReference.toevoegenBijlageResponse = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).toevoegenBijlage(inValue))
            Return retVal.LAVSResponse
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_statusOpvraging(ByVal request As LAVSReference.statusOpvragingRequest1) As LAVSReference.statusOpvragingResponse1 Implements LAVSReference.PortalServicePort.statusOpvraging
            Return MyBase.Channel.statusOpvraging(request)
        End Function

        ''' <summary>
        ''' The reply type does not derive from LAVSResponse, so the result has only a status text
        ''' and no error items.
        ''' </summary>
        Public Function statusOpvraging(ByVal request As LAVSReference.StatusOpvragingRequest) As LAVSReference.StatusOpvragingResponse
            Dim inValue As LAVSReference.statusOpvragingRequest1 = New LAVSReference.statusOpvragingRequest1()
            inValue.StatusOpvragingRequest = request
            Dim retVal As LAVSReference.statusOpvragingResponse1 = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).statusOpvraging(inValue))
            Return retVal.StatusOpvragingResponse
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_opdrachtActie(ByVal request As LAVSReference.opdrachtActieRequest1) As LAVSReference.opdrachtActieResponse1 Implements LAVSReference.PortalServicePort.opdrachtActie
            Return MyBase.Channel.opdrachtActie(request)
        End Function

        Public Function opdrachtActie(ByVal request As LAVSReference.OpdrachtActieRequest) As LAVSReference.OpdrachtActieResponse
            Dim inValue As LAVSReference.opdrachtActieRequest1 = New LAVSReference.opdrachtActieRequest1()
            inValue.OpdrachtActieRequest = request
            ' Needs the cast and ZonderContext for the same reasons as toevoegenMelding. The
            ' OpdrachtActieResponse it returns adds nothing to the LAVSResponse items.
            Dim retVal As LAVSReference.opdrachtActieResponse1 = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).opdrachtActie(inValue))
            Return retVal.OpdrachtActieResponse
        End Function

        ''' <summary>
        ''' Can be called through a PortalServicePort reference or by this long name. Either way it
        ''' takes and returns the wrapped message types, so the caller builds the wrapper itself.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_bijwerkenVerwijderingZaak(ByVal request As LAVSReference.bijwerkenVerwijderingZaakRequest1) As LAVSReference.bijwerkenVerwijderingZaakResponse Implements LAVSReference.PortalServicePort.bijwerkenVerwijderingZaak
            Return MyBase.Channel.bijwerkenVerwijderingZaak(request)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_bijwerkenEindmetingZaak(ByVal request As LAVSReference.bijwerkenEindmetingZaakRequest1) As LAVSReference.bijwerkenEindmetingZaakResponse Implements LAVSReference.PortalServicePort.bijwerkenEindmetingZaak
            ' Works like the method above: the request must be built as the wrapped message type,
            ' and the reply comes back wrapped.
            Return MyBase.Channel.bijwerkenEindmetingZaak(request)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_aanmakenAsbestproject(ByVal request As LAVSReference.aanmakenAsbestprojectRequest1) As LAVSReference.aanmakenAsbestprojectResponse1 Implements LAVSReference.PortalServicePort.aanmakenAsbestproject
            Return MyBase.Channel.aanmakenAsbestproject(request)
        End Function

        Public Function aanmakenAsbestproject(ByVal request As LAVSReference.AanmakenAsbestprojectRequest) As LAVSReference.AanmakenAsbestprojectResponse
            Dim inValue As LAVSReference.aanmakenAsbestprojectRequest1 = New LAVSReference.aanmakenAsbestprojectRequest1()
            inValue.AanmakenAsbestprojectRequest = request
            ' The reply's project element carries the new project's id. Check the base items for
            ' an error before reading it.
            Dim retVal As LAVSReference.aanmakenAsbestprojectResponse1 = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).aanmakenAsbestproject(inValue))
            Return retVal.AanmakenAsbestprojectResponse
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function LAVSReference_PortalServicePort_downloadAsbestproject(ByVal request As LAVSReference.downloadAsbestprojectRequest1) As LAVSReference.downloadAsbestprojectResponse1 Implements LAVSReference.PortalServicePort.downloadAsbestproject
            Return MyBase.Channel.downloadAsbestproject(request)
        End Function

        Public Function downloadAsbestproject(ByVal request As LAVSReference.DownloadAsbestprojectRequest) As LAVSReference.DownloadAsbestprojectResponse
            Dim inValue As LAVSReference.downloadAsbestprojectRequest1 = New LAVSReference.downloadAsbestprojectRequest1()
            inValue.DownloadAsbestprojectRequest = request
            ' The whole download arrives in one reply message, so the binding's maximum received
            ' message size also bounds the project data.
            Dim retVal As LAVSReference.downloadAsbestprojectResponse1 = ZonderContext(Function() CType(Me, LAVSReference.PortalServicePort).downloadAsbestproject(inValue))
            Return retVal.DownloadAsbestprojectResponse
        End Function
    End Class
End Namespace
