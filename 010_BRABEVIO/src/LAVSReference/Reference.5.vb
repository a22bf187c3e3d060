' Defines the data classes that XmlSerializer writes to and reads from XML in one fixed namespace.
' Together they describe a removal record: its location, the removal details, containers and
' sources. Every property stores into a private field and then raises PropertyChanged, so a bound
' view is told about each assignment. BasisBron holds the fields shared by both kinds of source,
' and VerwijderingBron and InventarisatieBron add their own. The Order values fix the element
' sequence the serializer writes and expects, and the Specified flags decide whether optional
' value-type elements appear at all.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml
Imports System.Xml.Serialization

Namespace LAVSReference
    
    ''' <summary>
    ''' Root of a removal record, serialized as one location element, then verwijdering, then the
    ''' containers list and the bronnen list, in the Order given on each property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class VerwijderingGegevens
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Typed as Object because the location is one of three alternative elements; the Item
        ''' property decides which one is written.
        ''' </summary>
        Private itemField As Object
        
        Private verwijderingField As Verwijdering
        
        Private containersField() As Container
        
        Private bronnenField() As VerwijderingBron
        
        ''' <summary>
        ''' The serializer picks the element name from the runtime type of the stored object. For
        ''' example, assigning an Adres writes an adres element, and reading a perceel element
        ''' stores a Perceel. Storing an object of any other type makes serialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("perceel", GetType(Perceel), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("adres", GetType(Adres), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("complexDeel", GetType(ComplexDeel), Order:=0)>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                ' The event fires on every set, even when the new value equals the old one. The
                ' string passed must stay equal to the property name, or listeners bound by name
                ' will miss the change.
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property verwijdering() As Verwijdering
            Get
                Return Me.verwijderingField
            End Get
            Set
                Me.verwijderingField = value
                Me.RaisePropertyChanged("verwijdering")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a containers wrapper element holding one container element per array entry.
        ''' When the array is Nothing, no wrapper element is written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute("container", IsNullable:=false)>  _
        Public Property containers() As Container()
            Get
                Return Me.containersField
            End Get
            Set
                Me.containersField = value
                Me.RaisePropertyChanged("containers")
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same layout as containers: a bronnen wrapper with one bron element for each
        ''' VerwijderingBron in the array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=3),  _
         System.Xml.Serialization.XmlArrayItemAttribute("bron", IsNullable:=false)>  _
        Public Property bronnen() As VerwijderingBron()
            Get
                Return Me.bronnenField
            End Get
            Set
                Me.bronnenField = value
                Me.RaisePropertyChanged("bronnen")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class here that implements the interface declares its own event; VerwijderingBron
        ''' and InventarisatieBron inherit the one from BasisBron.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Used by every setter above. With no handler attached, RaiseEvent does nothing, so
        ''' setting properties before any binding exists is harmless.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class VerwijderingBron
        Inherits BasisBron
        
        ''' <summary>
        ''' Plain text with no check on its content. It is written after the fields inherited from
        ''' BasisBron.
        ''' </summary>
        Private verwijderKeuzeField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property verwijderKeuze() As String
            Get
                Return Me.verwijderKeuzeField
            End Get
            Set
                Me.verwijderKeuzeField = value
                Me.RaisePropertyChanged("verwijderKeuze")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The XmlInclude entries let a member typed as BasisBron hold either subclass. When that
    ''' happens, the serializer marks the element with an xsi:type naming the concrete class, and
    ''' reading it back creates that subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VerwijderingBron)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InventarisatieBron))>  _
    Public Class BasisBron
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private naamField As String
        
        Private hoeveelheidTypeField As String
        
        Private hoeveelheidEenheidField As String
        
        Private afmetingPerStukField As Decimal
        
        ''' <summary>
        ''' XmlSerializer writes afmetingPerStuk only while this flag is True, and sets it to True
        ''' when it reads the element. It starts out False.
        ''' </summary>
        Private afmetingPerStukFieldSpecified As Boolean
        
        Private aantalStuksField As String
        
        Private toelichtingField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                Me.naamField = value
                Me.RaisePropertyChanged("naam")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hoeveelheidType() As String
            Get
                Return Me.hoeveelheidTypeField
            End Get
            Set
                Me.hoeveelheidTypeField = value
                Me.RaisePropertyChanged("hoeveelheidType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property hoeveelheidEenheid() As String
            Get
                Return Me.hoeveelheidEenheidField
            End Get
            Set
                Me.hoeveelheidEenheidField = value
                Me.RaisePropertyChanged("hoeveelheidEenheid")
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this value does not set the flag. For example, assigning 2.5 alone leaves
        ''' afmetingPerStukSpecified False, so no element is written and the 2.5 never reaches the
        ''' XML; set both.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property afmetingPerStuk() As Decimal
            Get
                Return Me.afmetingPerStukField
            End Get
            Set
                Me.afmetingPerStukField = value
                Me.RaisePropertyChanged("afmetingPerStuk")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; it only controls whether afmetingPerStuk
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property afmetingPerStukSpecified() As Boolean
            Get
                Return Me.afmetingPerStukFieldSpecified
            End Get
            Set
                Me.afmetingPerStukFieldSpecified = value
                Me.RaisePropertyChanged("afmetingPerStukSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String rather than a number, so the property accepts any text. The
        ''' nonNegativeInteger data type tells readers of the XML to expect digits such as "12".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=4)>  _
        Public Property aantalStuks() As String
            Get
                Return Me.aantalStuksField
            End Get
            Set
                Me.aantalStuksField = value
                Me.RaisePropertyChanged("aantalStuks")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property toelichting() As String
            Get
                Return Me.toelichtingField
            End Get
            Set
                Me.toelichtingField = value
                Me.RaisePropertyChanged("toelichting")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The subclasses' setters call this, so their notifications arrive through the event
        ''' declared here, with the subclass instance as sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Source recorded during an inventory. On top of the base fields, it adds an identifier,
    ''' references to a place and a source type, a condition and a not-sampled flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class InventarisatieBron
        Inherits BasisBron
        
        Private idField As String
        
        Private plaatsField As String
        
        Private brontypeField As String
        
        Private conditieField As String
        
        Private nietBemonsterdField As Boolean
        
        Private nietBemonsterdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Typed as xs:ID, so the value must be unique within one XML document for the IDREF
        ''' elements to be able to point at it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="ID", Order:=0)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("id")
            End Set
        End Property
        
        ''' <summary>
        ''' An IDREF: holds the id of another element in the same document, not the place data
        ''' itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="IDREF", Order:=1)>  _
        Public Property plaats() As String
            Get
                Return Me.plaatsField
            End Get
            Set
                Me.plaatsField = value
                Me.RaisePropertyChanged("plaats")
            End Set
        End Property
        
        ''' <summary>
        ''' Also an IDREF, naming the id of the element that describes the source type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="IDREF", Order:=2)>  _
        Public Property brontype() As String
            Get
                Return Me.brontypeField
            End Get
            Set
                Me.brontypeField = value
                Me.RaisePropertyChanged("brontype")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property conditie() As String
            Get
                Return Me.conditieField
            End Get
            Set
                Me.conditieField = value
                Me.RaisePropertyChanged("conditie")
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while nietBemonsterdSpecified is True. For example, setting this to True
        ''' without the flag writes nothing, and a reader then sees the default False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property nietBemonsterd() As Boolean
            Get
                Return Me.nietBemonsterdField
            End Get
            Set
                Me.nietBemonsterdField = value
                Me.RaisePropertyChanged("nietBemonsterd")
            End Set
        End Property
        
        ''' <summary>
        ''' Works like afmetingPerStukSpecified. Deserializing sets it to True only when the
        ''' nietBemonsterd element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nietBemonsterdSpecified() As Boolean
            Get
                Return Me.nietBemonsterdFieldSpecified
            End Get
            Set
                Me.nietBemonsterdFieldSpecified = value
                Me.RaisePropertyChanged("nietBemonsterdSpecified")
            End Set
        End Property
    End Class
    
End Namespace
