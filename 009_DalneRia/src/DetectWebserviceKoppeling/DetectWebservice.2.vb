' Declares a WCF data-contract type and a generated client proxy for a lab-exchange service.
' AnalyseResultaatNogNietBeschikbaar has no data members of its own. It keeps unknown incoming
' members in ExtensionData and can raise PropertyChanged. LabuitwisselingClient inherits
' ClientBase, which builds its channel from a configured or explicitly given endpoint. Each of its
' three operations passes the request unchanged to that channel and returns whatever the service
' sends back.
Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization


Namespace DetectWebserviceKoppeling
''' <summary>
''' Implementing IExtensibleDataObject lets the data contract serializer keep any members the
''' service sends that this type does not declare, and write them out again on reserialization, so
''' round-trips do not lose data.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="AnalyseResultaatNogNietBeschikbaar", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), _
 System.SerializableAttribute()> _
Public Class AnalyseResultaatNogNietBeschikbaar
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' NonSerialized keeps the extension data out of the binary serialization enabled by
    ''' SerializableAttribute. The data contract serializer reaches it through the interface
    ''' property instead.
    ''' </summary>
    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Handlers receive this instance as sender and the given name unchanged, so callers must
        ' pass the exact property name.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' ClientBase creates the channel on first use of Channel and opens it automatically, so no call to
''' Open is needed before the first operation.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
Public Class LabuitwisselingClient
    Inherits System.ServiceModel.ClientBase(Of DalneRia.DetectWebserviceKoppeling.Labuitwisseling)
    Implements Labuitwisseling

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The name must match an endpoint element for this contract in the application configuration,
    ''' or construction throws.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Takes binding and address directly, without reading any endpoint configuration.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    Public Sub RegistreerAanvraag(ByVal request As DalneRia.DetectWebserviceKoppeling.AnalyseAanvraagRequest) Implements DalneRia.DetectWebserviceKoppeling.Labuitwisseling.RegistreerAanvraag
        ' Returns nothing to the caller, so a failure shows only as an exception thrown by the
        ' channel.
        MyBase.Channel.RegistreerAanvraag(request)
    End Sub

    Public Function GetAnalyseResultaat(ByVal request As DalneRia.DetectWebserviceKoppeling.AnalyseResultaatRequest) As DalneRia.DetectWebserviceKoppeling.AnalyseResultaatDataResponse Implements DalneRia.DetectWebserviceKoppeling.Labuitwisseling.GetAnalyseResultaat
        Return MyBase.Channel.GetAnalyseResultaat(request)
    End Function

    Public Function GetCertificaat(ByVal request As DalneRia.DetectWebserviceKoppeling.AnalyseResultaatRequest) As Byte() Implements DalneRia.DetectWebserviceKoppeling.Labuitwisseling.GetCertificaat
        ' The certificate arrives as a raw byte array exactly as the service returns it, with no
        ' decoding here.
        Return MyBase.Channel.GetCertificaat(request)
    End Function
End Class
End Namespace
