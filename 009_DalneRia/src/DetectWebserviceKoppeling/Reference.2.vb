' Defines three data contract classes that carry a laboratory analysis result over a WCF service
' under one XML namespace, nested as a response, its samples and each sample's measured results.
' The DataContractSerializer fills them when reading and reads them back when writing. Each class
' keeps members the contract does not declare in its ExtensionData, so those members survive a
' read and rewrite of the same object. Each class also raises PropertyChanged from its setters,
' but only when the stored value actually changes.
Option Strict On
Option Explicit On


Namespace DetectWebserviceKoppeling
    
    ''' <summary>
    ''' Top of the object graph: Monsters holds the MonsterResultaat items, and each of those holds
    ''' its own MonsterAnalyseResultaat array. Its members are matched to the incoming message by
    ''' the DataMember names below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AnalyseResultaatDataResponse", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class AnalyseResultaatDataResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Marked NonSerialized so that formatter serialization through SerializableAttribute skips
        ''' the extension data, while the DataContractSerializer still fills and writes it through
        ''' ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AnalysedatumField As Date
        
        Private CertificaatAfgifteDatumField As Date
        
        Private CertificaatNummerField As String
        
        ''' <summary>
        ''' OptionalField lets formatter deserialization accept a stream that lacks this field. The
        ''' field is then left as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MonsternemingDatumField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Arrays are held by reference. Changing an element in place raises no PropertyChanged,
        ''' because only a new array assignment runs the setter.
        ''' </summary>
        Private MonstersField() As MonsterResultaat
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OntvangstDatumField As System.Nullable(Of Date)
        
        Private ProjectCodeField As String
        
        Private ProjectCodeLabField As String
        
        Private ProjectReferentieField As ProjectReferentie
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization fail when the element is absent. Because
        ''' EmitDefaultValue stays true, an unset Date is still written, as Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property Analysedatum() As Date
            Get
                Return Me.AnalysedatumField
            End Get
            Set
                ' Date is a value type, so Equals compares the moments. Setting the same date
                ' twice raises the event only the first time.
                If (Me.AnalysedatumField.Equals(value) <> true) Then
                    Me.AnalysedatumField = value
                    Me.RaisePropertyChanged("Analysedatum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property CertificaatAfgifteDatum() As Date
            Get
                Return Me.CertificaatAfgifteDatumField
            End Get
            Set
                If (Me.CertificaatAfgifteDatumField.Equals(value) <> true) Then
                    Me.CertificaatAfgifteDatumField = value
                    Me.RaisePropertyChanged("CertificaatAfgifteDatum")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired together with EmitDefaultValue:=False means that serializing while this is
        ''' Nothing throws a SerializationException instead of leaving the element out. Set it
        ''' before sending.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property CertificaatNummer() As String
            Get
                Return Me.CertificaatNummerField
            End Get
            Set
                ' Strings are compared by reference, not by text. Assigning "A" and then a
                ' separately built "A" raises PropertyChanged a second time even though the text
                ' is equal.
                If (Object.ReferenceEquals(Me.CertificaatNummerField, value) <> true) Then
                    Me.CertificaatNummerField = value
                    Me.RaisePropertyChanged("CertificaatNummer")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Not required, so a missing element deserializes as Nothing. Because EmitDefaultValue is
        ''' true, Nothing is written as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MonsternemingDatum() As System.Nullable(Of Date)
            Get
                Return Me.MonsternemingDatumField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal and compares the dates
                ' otherwise. Clearing an already empty value raises no event.
                If (Me.MonsternemingDatumField.Equals(value) <> true) Then
                    Me.MonsternemingDatumField = value
                    Me.RaisePropertyChanged("MonsternemingDatum")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required with EmitDefaultValue:=False, so a Nothing array fails serialization. An empty
        ''' array is not the default value, so it is written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Monsters() As MonsterResultaat()
            Get
                Return Me.MonstersField
            End Get
            Set
                ' Only assigning a different array instance notifies. Passing the same array back
                ' after editing its elements raises nothing.
                If (Object.ReferenceEquals(Me.MonstersField, value) <> true) Then
                    Me.MonstersField = value
                    Me.RaisePropertyChanged("Monsters")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OntvangstDatum() As System.Nullable(Of Date)
            Get
                Return Me.OntvangstDatumField
            End Get
            Set
                If (Me.OntvangstDatumField.Equals(value) <> true) Then
                    Me.OntvangstDatumField = value
                    Me.RaisePropertyChanged("OntvangstDatum")
                End If
            End Set
        End Property
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property ProjectCodeLab() As String
            Get
                Return Me.ProjectCodeLabField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProjectCodeLabField, value) <> true) Then
                    Me.ProjectCodeLabField = value
                    Me.RaisePropertyChanged("ProjectCodeLab")
                End If
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' VB stores the handlers of this event in the hidden PropertyChangedEvent field, which
        ''' RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every notifying setter in this class. It is called only after the new value is
        ''' stored, so handlers read the updated property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local means a handler removed on another thread between
            ' the check and the call cannot leave a Nothing delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One sample in the response, carrying its identifying number, the observed material and its
    ''' list of analysis results.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MonsterResultaat", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class MonsterResultaat
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from formatter serialization. Unknown contract members still round-trip through
        ''' ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private MonsternummerField As String
        
        Private ResultatenField() As MonsterAnalyseResultaat
        
        Private WaargenomenMateriaalField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Required and never emitted as default, so a sample without a number cannot be
        ''' serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Monsternummer() As String
            Get
                Return Me.MonsternummerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MonsternummerField, value) <> true) Then
                    Me.MonsternummerField = value
                    Me.RaisePropertyChanged("Monsternummer")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each element is one measured component for this sample. A Nothing array fails
        ''' serialization, just as Monsters does in the response.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Resultaten() As MonsterAnalyseResultaat()
            Get
                Return Me.ResultatenField
            End Get
            Set
                ' Reference comparison again: a new array always notifies, and in-place edits
                ' never do.
                If (Object.ReferenceEquals(Me.ResultatenField, value) <> true) Then
                    Me.ResultatenField = value
                    Me.RaisePropertyChanged("Resultaten")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property WaargenomenMateriaal() As String
            Get
                Return Me.WaargenomenMateriaalField
            End Get
            Set
                ' As with the other strings, equal text held in a different instance still counts
                ' as a change.
                If (Object.ReferenceEquals(Me.WaargenomenMateriaalField, value) <> true) Then
                    Me.WaargenomenMateriaalField = value
                    Me.RaisePropertyChanged("WaargenomenMateriaal")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as in the response class. Each of the three classes has its own copy
        ''' because each declares its own event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' The innermost level: one component code with its measured value and an optional description.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MonsterAnalyseResultaat", [Namespace]:="http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"),  _
     System.SerializableAttribute()>  _
    Public Class MonsterAnalyseResultaat
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Integer default is 0. With IsRequired and the default EmitDefaultValue, an unset code is
        ''' sent as 0 rather than being rejected.
        ''' </summary>
        Private ComponentCodeField As Integer
        
        Private MeetwaardeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OmschrijvingField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ComponentCode() As Integer
            Get
                Return Me.ComponentCodeField
            End Get
            Set
                ' Value comparison on Integer: setting 5 while the field already holds 5 raises no
                ' event.
                If (Me.ComponentCodeField.Equals(value) <> true) Then
                    Me.ComponentCodeField = value
                    Me.RaisePropertyChanged("ComponentCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The measurement is kept as text, so any parsing into numbers happens outside this class.
        ''' Nothing here blocks serialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property Meetwaarde() As String
            Get
                Return Me.MeetwaardeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MeetwaardeField, value) <> true) Then
                    Me.MeetwaardeField = value
                    Me.RaisePropertyChanged("Meetwaarde")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The only optional string in these classes. It may be absent when reading, and
        ''' OptionalField also lets formatter streams without it deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Omschrijving() As String
            Get
                Return Me.OmschrijvingField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OmschrijvingField, value) <> true) Then
                    Me.OmschrijvingField = value
                    Me.RaisePropertyChanged("Omschrijving")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the hidden event field into a local once, so the check and the invocation use
            ' the same delegate.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
