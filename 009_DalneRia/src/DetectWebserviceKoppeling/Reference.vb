' Defines three serializable message classes for an analysis request. AnalyseAanvraagRequest is
' the root; it holds two Contactpersoon objects, one ProjectReferentie, an array of Monster items
' and scalar fields. Every class uses the same pattern: a private backing field per member, a
' property whose DataMember rules DataContractSerializer enforces, and a setter that raises
' PropertyChanged only when its change check finds a difference. Each class also keeps an
' ExtensionDataObject, so XML members the receiver does not recognise survive a read-then-write
' round trip instead of being dropped.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace DetectWebserviceKoppeling
    
    ''' <summary>
    ''' Root request contract. No member sets an Order or a Name, so DataContractSerializer writes
    ''' members alphabetically under their property names, from AanvraagId to
    ''' TechnischContactpersoon. Renaming a property therefore changes both its element name and its
    ''' position in the message.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AnalyseAanvraagRequest", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class AnalyseAanvraagRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this out of the [Serializable] runtime path; DataContractSerializer
        ''' reaches it only through the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AanvraagIdField As System.Guid
        
        Private ActiefGemetenField As Boolean
        
        Private AdministratiefContactpersoonField As Contactpersoon
        
        Private AnalyseMethodeField As AnalyseMethode
        
        ''' <summary>
        ''' OptionalField only affects the [Serializable] path, where a stream without this field
        ''' still loads and leaves it Nothing; the DataMember on the property governs the XML
        ''' contract.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DatumMonsternameField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MonsternemerField As String
        
        ''' <summary>
        ''' The getter returns this same array instance, so replacing an element in place changes
        ''' the request without raising PropertyChanged.
        ''' </summary>
        Private MonstersField() As Monster
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OpmerkingenField As String
        
        Private ProjectCodeField As String
        
        Private ProjectReferentieField As ProjectReferentie
        
        Private TechnischContactpersoonField As Contactpersoon
        
        ''' <summary>
        ''' Holds unrecognised members read during deserialization so they are written back out;
        ''' unlike the data members, setting it raises no PropertyChanged.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization throw when AanvraagId is absent; EmitDefaultValue stays
        ''' true, so Guid.Empty is still written on output rather than rejected.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AanvraagId() As System.Guid
            Get
                Return Me.AanvraagIdField
            End Get
            Set
                ' Guid is a value type compared by value, so assigning the same Guid again raises
                ' no event.
                If Not (Me.AanvraagIdField.Equals(value)) Then
                    Me.AanvraagIdField = value
                    Me.RaisePropertyChanged("AanvraagId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ActiefGemeten() As Boolean
            Get
                Return Me.ActiefGemetenField
            End Get
            Set
                ' For a Boolean the event fires only on an actual flip, for example False to True.
                If Not (Me.ActiefGemetenField.Equals(value)) Then
                    Me.ActiefGemetenField = value
                    Me.RaisePropertyChanged("ActiefGemeten")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With IsRequired true and EmitDefaultValue false, serializing throws while this is
        ''' Nothing, and reading rejects a message without it; both contact persons must be set
        ''' before sending.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property AdministratiefContactpersoon() As Contactpersoon
            Get
                Return Me.AdministratiefContactpersoonField
            End Get
            Set
                ' The check is by reference: assigning a different Contactpersoon with equal
                ' contents still raises the event, while editing the current instance raises
                ' nothing here, so listeners must subscribe to the child's own PropertyChanged for
                ' that.
                If (Object.ReferenceEquals(Me.AdministratiefContactpersoonField, value) <> true) Then
                    Me.AdministratiefContactpersoonField = value
                    Me.RaisePropertyChanged("AdministratiefContactpersoon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AnalyseMethode() As AnalyseMethode
            Get
                Return Me.AnalyseMethodeField
            End Get
            Set
                If Not (Me.AnalyseMethodeField.Equals(value)) Then
                    Me.AnalyseMethodeField = value
                    Me.RaisePropertyChanged("AnalyseMethode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Not required: a missing element leaves this Nothing, and because EmitDefaultValue is
        ''' left true, a Nothing value is written as an explicit nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DatumMonstername() As System.Nullable(Of Date)
            Get
                Return Me.DatumMonsternameField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal and otherwise compares the
                ' dates, so Nothing over Nothing raises no event, but Nothing to a date does.
                If Not (Me.DatumMonsternameField.Equals(value)) Then
                    Me.DatumMonsternameField = value
                    Me.RaisePropertyChanged("DatumMonstername")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Monsternemer() As String
            Get
                Return Me.MonsternemerField
            End Get
            Set
                ' Strings are compared by reference, not content, so storing New String("x"c, 2)
                ' over a held "xx" still raises PropertyChanged even though the text is identical.
                If (Object.ReferenceEquals(Me.MonsternemerField, value) <> true) Then
                    Me.MonsternemerField = value
                    Me.RaisePropertyChanged("Monsternemer")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing array makes serialization throw under this IsRequired/EmitDefaultValue pair,
        ''' while an empty array is not a default value and is written as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Monsters() As Monster()
            Get
                Return Me.MonstersField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MonstersField, value) <> true) Then
                    Me.MonstersField = value
                    Me.RaisePropertyChanged("Monsters")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Opmerkingen() As String
            Get
                Return Me.OpmerkingenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OpmerkingenField, value) <> true) Then
                    Me.OpmerkingenField = value
                    Me.RaisePropertyChanged("Opmerkingen")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule as the contacts: ProjectCode must be non-Nothing when serializing and present
        ''' when deserializing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property ProjectCode() As String
            Get
                Return Me.ProjectCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProjectCodeField, value) <> true) Then
                    Me.ProjectCodeField = value
                    Me.RaisePropertyChanged("ProjectCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The reference itself is required, although every member of ProjectReferentie is
        ''' optional, so an instance with nothing set satisfies the contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property ProjectReferentie() As ProjectReferentie
            Get
                Return Me.ProjectReferentieField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProjectReferentieField, value) <> true) Then
                    Me.ProjectReferentieField = value
                    Me.RaisePropertyChanged("ProjectReferentie")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property TechnischContactpersoon() As Contactpersoon
            Get
                Return Me.TechnischContactpersoonField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TechnischContactpersoonField, value) <> true) Then
                    Me.TechnischContactpersoonField = value
                    Me.RaisePropertyChanged("TechnischContactpersoon")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event is raised synchronously on the thread that ran the setter; with no
        ''' subscribers, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name passed must match the property name exactly, since binding clients use it to
        ''' decide which member to refresh; Protected lets derived classes notify for their own
        ''' members.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Contact contract used for both contact roles of the request. Achternaam, EmailAdres and
    ''' Telefoonnummer are required and must be non-Nothing when serializing; Tussenvoegsels and
    ''' Voorletters are optional on both serializer paths.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Contactpersoon", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class Contactpersoon
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from [Serializable] output for the same reason as in the request class.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AchternaamField As String
        
        Private EmailAdresField As String
        
        Private TelefoonnummerField As String
        
        ''' <summary>
        ''' Optional in both paths: OptionalField for [Serializable] streams, and a DataMember
        ''' without IsRequired for the XML contract.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TussenvoegselsField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VoorlettersField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Achternaam() As String
            Get
                Return Me.AchternaamField
            End Get
            Set
                ' Reference comparison, as in the request class: an equal string from another
                ' instance still raises the event.
                If (Object.ReferenceEquals(Me.AchternaamField, value) <> true) Then
                    Me.AchternaamField = value
                    Me.RaisePropertyChanged("Achternaam")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property EmailAdres() As String
            Get
                Return Me.EmailAdresField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailAdresField, value) <> true) Then
                    Me.EmailAdresField = value
                    Me.RaisePropertyChanged("EmailAdres")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Telefoonnummer() As String
            Get
                Return Me.TelefoonnummerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelefoonnummerField, value) <> true) Then
                    Me.TelefoonnummerField = value
                    Me.RaisePropertyChanged("Telefoonnummer")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A message without Tussenvoegsels deserializes with this left Nothing, and Nothing is
        ''' written back as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tussenvoegsels() As String
            Get
                Return Me.TussenvoegselsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TussenvoegselsField, value) <> true) Then
                    Me.TussenvoegselsField = value
                    Me.RaisePropertyChanged("Tussenvoegsels")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Voorletters() As String
            Get
                Return Me.VoorlettersField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VoorlettersField, value) <> true) Then
                    Me.VoorlettersField = value
                    Me.RaisePropertyChanged("Voorletters")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Project location contract whose two members are both optional; only its presence as a whole
    ''' is required by AanvraagAnalyseRequest's ProjectReferentie property.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ProjectReferentie", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class ProjectReferentie
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Both fields carry OptionalField, so [Serializable] streams lacking either one still
        ''' load.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PlaatsField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Adres() As String
            Get
                Return Me.AdresField
            End Get
            Set
                ' Reference-based change check, so re-assigning the identical string instance is
                ' silent while an equal copy is not.
                If (Object.ReferenceEquals(Me.AdresField, value) <> true) Then
                    Me.AdresField = value
                    Me.RaisePropertyChanged("Adres")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Plaats() As String
            Get
                Return Me.PlaatsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PlaatsField, value) <> true) Then
                    Me.PlaatsField = value
                    Me.RaisePropertyChanged("Plaats")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event; changes inside a nested ProjectReferentie or
        ''' Contactpersoon are not forwarded to the request's subscribers.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Central raiser called by every data-member setter after the field is updated, so
        ''' handlers reading the property see the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
