' Defines the data contracts that DataContractSerializer uses to exchange sample and
' analysis-request messages, each bound to a fixed contract name and XML namespace. Monster is the
' base sample type, and Luchtmonster and Materiaalmonster extend it with one extra member each.
' AnalyseResultaatRequest stands alone and carries only a Guid. Every class keeps unknown incoming
' elements through IExtensibleDataObject and raises PropertyChanged from its setters only when the
' stored value changes.
Namespace DetectWebserviceKoppeling

    ''' <summary>
    ''' The KnownType attributes let the serializer accept or write a Luchtmonster or
    ''' Materiaalmonster wherever a Monster is declared, recording the derived contract name on the
    ''' wire. Without them, a derived instance in a Monster slot would fail to serialize.
    ''' </summary>
    <System.Serializable(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Monster", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.KnownType(GetType(Luchtmonster)), _
     System.Runtime.Serialization.KnownType(GetType(Materiaalmonster))> _
    Public Class Monster
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds elements read from XML that no member here matches, so they are written back out
        ''' unchanged. NonSerialized keeps this data out of binary serialization.
        ''' </summary>
        <System.NonSerialized()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Private LocatieField As String

        Private MonsternummerField As String

        ''' <summary>
        ''' Set and read by DataContractSerializer during deserialization and serialization;
        ''' ordinary code normally leaves it alone.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' IsRequired with EmitDefaultValue False means a Nothing value cannot be written, so the
        ''' serializer throws. Locatie must therefore be set before the object is sent, and it must
        ''' also be present in incoming XML.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True, EmitDefaultValue:=False)> _
        Public Property Locatie() As String
            Get
                Return Me.LocatieField
            End Get
            Set(ByVal value As String)
                ' Compares references, not contents: assigning an equal string from a different
                ' instance still raises the event, while assigning the same instance, or Nothing
                ' over Nothing, does not.
                If (Object.ReferenceEquals(Me.LocatieField, value) <> True) Then
                    Me.LocatieField = value
                    ' The property name sent with the event is looked up by numeric id through
                    ' Localization.ModuleLoader rather than written as a literal.
                    Me.RaisePropertyChanged(Localization.ModuleLoader.GetStringById(32958))
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True, EmitDefaultValue:=False)> _
        Public Property Monsternummer() As String
            Get
                Return Me.MonsternummerField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.MonsternummerField, value) <> True) Then
                    Me.MonsternummerField = value
                    Me.RaisePropertyChanged(Localization.ModuleLoader.GetStringById(32976))
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so the derived sample classes can raise the base class's event from their own
        ''' setters. When no handler is attached, RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Adds Toepassing to the base sample. Its setter follows the same reference-comparison and
    ''' required-member rules as Locatie.
    ''' </summary>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Materiaalmonster", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    Public Class Materiaalmonster
        Inherits Monster

        Private ToepassingField As String

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True, EmitDefaultValue:=False)> _
        Public Property Toepassing() As String
            Get
                Return Me.ToepassingField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.ToepassingField, value) <> True) Then
                    Me.ToepassingField = value
                    Me.RaisePropertyChanged(Localization.ModuleLoader.GetStringById(33006))
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds an integer volume to the base sample and reuses the base class's PropertyChanged event.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Luchtmonster", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), _
     System.Diagnostics.DebuggerStepThrough()> _
    Public Class Luchtmonster
        Inherits Monster

        Private BemonsterdVolumeField As Integer

        ''' <summary>
        ''' EmitDefaultValue is left at its default here, so a volume of 0 is still written and
        ''' serialization does not fail.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property BemonsterdVolume() As Integer
            Get
                Return Me.BemonsterdVolumeField
            End Get
            Set(ByVal value As Integer)
                ' Integer Equals compares values, so setting 5 when the field already holds 5
                ' raises no event.
                If (Me.BemonsterdVolumeField.Equals(value) <> True) Then
                    Me.BemonsterdVolumeField = value
                    Me.RaisePropertyChanged(Localization.ModuleLoader.GetStringById(33030))
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Not derived from Monster, so it keeps its own extension data and its own PropertyChanged
    ''' event.
    ''' </summary>
    <System.Serializable(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="AnalyseResultaatRequest", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    Public Class AnalyseResultaatRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerialized()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Private AanvraagIdField As System.Guid

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Required without EmitDefaultValue False, so Guid.Empty is serialized normally instead of
        ''' being rejected.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property AanvraagId() As System.Guid
            Get
                Return Me.AanvraagIdField
            End Get
            Set(ByVal value As System.Guid)
                ' Guid.Equals compares all 128 bits. Only a different identifier updates the field
                ' and raises the change event.
                If (Me.AanvraagIdField.Equals(value) <> True) Then
                    Me.AanvraagIdField = value
                    Me.RaisePropertyChanged(Localization.ModuleLoader.GetStringById(33066))
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
