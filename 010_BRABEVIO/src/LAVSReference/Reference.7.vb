' Plain data types that XmlSerializer maps to and from elements in one XML namespace, with change
' notification for UI binding. Inventarisatie holds an Advies instance, and
' InventarisatiePlaatselement stands alone. Every property setter stores the value and then raises
' PropertyChanged with the property's own name. Each optional Boolean has a paired Specified flag,
' which the serializer reads to decide whether that element is written. A caller that sets only
' the value, and not its flag, will see the element left out of the XML.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace LAVSReference

    ''' <summary>
    ''' The Order values on the properties fix the sequence of child elements. With XmlSerializer,
    ''' once one member of a type uses Order, every serialized member of that type needs it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Serializable()>  _
    Public Class InventarisatiePlaatselement
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing fields hold the raw values. Strings default to Nothing, and XmlSerializer writes
        ''' no element for a Nothing string.
        ''' </summary>
        Private idField As String

        Private naamField As String

        Private isUitsluitingField As Boolean

        ''' <summary>
        ''' Stays False until set. So even a True isUitsluiting is not written unless this flag is
        ''' also set to True.
        ''' </summary>
        Private isUitsluitingFieldSpecified As Boolean

        Private toelichtingUitsluitingField As String

        ''' <summary>
        ''' DataType ID maps the value to the xs:ID schema type rather than a plain string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="ID", Order:=0)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' Notification follows the assignment, so handlers that read the property see the
                ' new value. It fires on every set, even when the value is unchanged.
                Me.RaisePropertyChanged("id")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                Me.naamField = value
                Me.RaisePropertyChanged("naam")
            End Set
        End Property

        ''' <summary>
        ''' Boolean value types cannot be Nothing, so presence is tracked by isUitsluitingSpecified
        ''' instead. When that flag is False, the element is omitted whatever this holds.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property isUitsluiting() As Boolean
            Get
                Return Me.isUitsluitingField
            End Get
            Set
                Me.isUitsluitingField = value
                Me.RaisePropertyChanged("isUitsluiting")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer pairs it with isUitsluiting by
        ''' the Specified suffix, and sets it True on reading when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isUitsluitingSpecified() As Boolean
            Get
                Return Me.isUitsluitingFieldSpecified
            End Get
            Set
                Me.isUitsluitingFieldSpecified = value
                Me.RaisePropertyChanged("isUitsluitingSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property toelichtingUitsluiting() As String
            Get
                Return Me.toelichtingUitsluitingField
            End Get
            Set
                Me.toelichtingUitsluitingField = value
                Me.RaisePropertyChanged("toelichtingUitsluiting")
            End Set
        End Property

        ''' <summary>
        ''' Handlers attached here receive the property name of each change. Binding frameworks rely
        ''' on that name matching the public property exactly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' In VB, RaiseEvent does nothing when no handler is attached, so setters work without a
        ''' subscriber.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Holds three optional Booleans, each with its own Specified flag, plus a free-text field. The
    ''' element order is fixed at 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Serializable()>  _
    Public Class Advies
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private nEN2991Field As Boolean

        ''' <summary>
        ''' Stays False until set. It is the only thing that decides whether NEN2991 appears in the
        ''' output, so assigning NEN2991 alone is not enough.
        ''' </summary>
        Private nEN2991FieldSpecified As Boolean

        Private inventarisatieTypeBField As Boolean

        Private inventarisatieTypeBFieldSpecified As Boolean

        Private inventarisatieVolledigField As Boolean

        Private inventarisatieVolledigFieldSpecified As Boolean

        Private toelichtingField As String

        ''' <summary>
        ''' Written first among the child elements. When the element is missing on input, the value
        ''' reads as False and NEN2991Specified stays False, which tells absent apart from an
        ''' explicit False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property NEN2991() As Boolean
            Get
                Return Me.nEN2991Field
            End Get
            Set
                Me.nEN2991Field = value
                Me.RaisePropertyChanged("NEN2991")
            End Set
        End Property

        ''' <summary>
        ''' Like every Specified property here, it is ignored as an element of its own. It gates its
        ''' sibling through the serializer's name convention.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NEN2991Specified() As Boolean
            Get
                Return Me.nEN2991FieldSpecified
            End Get
            Set
                Me.nEN2991FieldSpecified = value
                Me.RaisePropertyChanged("NEN2991Specified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property inventarisatieTypeB() As Boolean
            Get
                Return Me.inventarisatieTypeBField
            End Get
            Set
                Me.inventarisatieTypeBField = value
                Me.RaisePropertyChanged("inventarisatieTypeB")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inventarisatieTypeBSpecified() As Boolean
            Get
                Return Me.inventarisatieTypeBFieldSpecified
            End Get
            Set
                Me.inventarisatieTypeBFieldSpecified = value
                Me.RaisePropertyChanged("inventarisatieTypeBSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property inventarisatieVolledig() As Boolean
            Get
                Return Me.inventarisatieVolledigField
            End Get
            Set
                Me.inventarisatieVolledigField = value
                Me.RaisePropertyChanged("inventarisatieVolledig")
            End Set
        End Property

        ''' <summary>
        ''' For example, setting inventarisatieVolledig to True while this stays False writes no
        ''' inventarisatieVolledig element, so a round trip reads the value back as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inventarisatieVolledigSpecified() As Boolean
            Get
                Return Me.inventarisatieVolledigFieldSpecified
            End Get
            Set
                Me.inventarisatieVolledigFieldSpecified = value
                Me.RaisePropertyChanged("inventarisatieVolledigSpecified")
            End Set
        End Property

        ''' <summary>
        ''' A Nothing value is left out of the output, and an empty string is written as an empty
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property toelichting() As String
            Get
                Return Me.toelichtingField
            End Get
            Set
                Me.toelichtingField = value
                Me.RaisePropertyChanged("toelichting")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Combines one optional Boolean, a nested Advies, and two strings. Advies is a reference type,
    ''' so it needs no Specified flag, and a Nothing value simply drops the element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Serializable()>  _
    Public Class Inventarisatie
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private geenBronnenField As Boolean

        ''' <summary>
        ''' Gates geenBronnen in the same way as the other flags. Its default of False means the
        ''' element is omitted until this is set.
        ''' </summary>
        Private geenBronnenFieldSpecified As Boolean

        Private adviesField As Advies

        Private laboratoriumField As String

        Private redenLaboratoriumField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property geenBronnen() As Boolean
            Get
                Return Me.geenBronnenField
            End Get
            Set
                Me.geenBronnenField = value
                Me.RaisePropertyChanged("geenBronnen")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property geenBronnenSpecified() As Boolean
            Get
                Return Me.geenBronnenFieldSpecified
            End Get
            Set
                Me.geenBronnenFieldSpecified = value
                Me.RaisePropertyChanged("geenBronnenSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Holds a reference to the Advies object. Changes made inside that Advies raise its own
        ''' PropertyChanged, not this class's, so a listener here sees only a whole-object
        ''' replacement.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property advies() As Advies
            Get
                Return Me.adviesField
            End Get
            Set
                Me.adviesField = value
                Me.RaisePropertyChanged("advies")
            End Set
        End Property

        ''' <summary>
        ''' Written after advies, in line with Order 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property laboratorium() As String
            Get
                Return Me.laboratoriumField
            End Get
            Set
                Me.laboratoriumField = value
                Me.RaisePropertyChanged("laboratorium")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property redenLaboratorium() As String
            Get
                Return Me.redenLaboratoriumField
            End Get
            Set
                Me.redenLaboratoriumField = value
                Me.RaisePropertyChanged("redenLaboratorium")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each class declares its own copy of this helper rather than sharing a base type.
        ''' Subclasses can call it because it is Protected.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
