' Defines three XML-serializable data classes in one schema namespace: MonsterWaarden, Monster and
' Brontype. XmlSerializer maps each public property to a child element and writes and reads them
' in the sequence fixed by each Order value. A Monster links to the other two:
' GeenVelsaviaOfWaarden can hold a MonsterWaarden object, and BronPlaatsNaam is an IDREF that can
' point at the ID kept in Brontype.id when both sit in one document. Every setter stores the value
' and then raises PropertyChanged with the property's name, so bound views or other listeners see
' each assignment.
Option Strict On
Option Explicit On


Namespace LAVSReference

    ''' <summary>
    ''' Groups seven free-text values; all are strings, so no numeric format or range is enforced
    ''' and whatever text is set is written unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class MonsterWaarden
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' These backing fields hold the raw values; assign through the properties instead, or
        ''' PropertyChanged is not raised.
        ''' </summary>
        Private ChrysotielField As String

        Private AmosietField As String

        Private CrocidolietField As String

        Private ActinolietField As String

        Private TremolietField As String

        Private AnthophyllietField As String

        Private ToelichtingField As String

        ''' <summary>
        ''' Order values 0 to 6 fix the element sequence. Once one member has an explicit Order,
        ''' XmlSerializer requires every serialized member of the class to have one, so a new
        ''' property needs an Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Chrysotiel() As String
            Get
                Return Me.ChrysotielField
            End Get
            Set(ByVal value As String)
                Me.ChrysotielField = value
                ' The event fires even when the new value equals the old one, because the setter
                ' makes no comparison.
                Me.RaisePropertyChanged("Chrysotiel")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Amosiet() As String
            Get
                Return Me.AmosietField
            End Get
            Set(ByVal value As String)
                Me.AmosietField = value
                Me.RaisePropertyChanged("Amosiet")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Crocidoliet() As String
            Get
                Return Me.CrocidolietField
            End Get
            Set(ByVal value As String)
                Me.CrocidolietField = value
                Me.RaisePropertyChanged("Crocidoliet")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Actinoliet() As String
            Get
                Return Me.ActinolietField
            End Get
            Set(ByVal value As String)
                Me.ActinolietField = value
                Me.RaisePropertyChanged("Actinoliet")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Tremoliet() As String
            Get
                Return Me.TremolietField
            End Get
            Set(ByVal value As String)
                Me.TremolietField = value
                Me.RaisePropertyChanged("Tremoliet")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Anthophylliet() As String
            Get
                Return Me.AnthophyllietField
            End Get
            Set(ByVal value As String)
                Me.AnthophyllietField = value
                Me.RaisePropertyChanged("Anthophylliet")
            End Set
        End Property

        ''' <summary>
        ''' When this or any other string property here is Nothing, XmlSerializer omits the element
        ''' rather than writing an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Toelichting() As String
            Get
                Return Me.ToelichtingField
            End Get
            Set(ByVal value As String)
                Me.ToelichtingField = value
                Me.RaisePropertyChanged("Toelichting")
            End Set
        End Property

        ''' <summary>
        ''' Handlers run synchronously inside the setter that raised the event, after the field has
        ''' already changed. A throwing handler therefore aborts the assignment call but leaves the
        ''' new value stored.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so that derived classes can signal changes to their own properties. With no
        ''' handlers attached, VB's RaiseEvent does nothing, so the call is harmless.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    ''' <summary>
    ''' Two members need care: BronPlaatsNaam, whose element name depends on BronPlaatsChoice, and
    ''' GeenVelsaviaOfWaarden, typed Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Monster
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private monsterCodeField As String

        Private bronPlaatsNaamField As String

        ''' <summary>
        ''' Starts at the enum's zero value, so set it together with bronPlaatsNaamField to keep the
        ''' pair consistent.
        ''' </summary>
        Private bronPlaatsChoiceField As ItemChoiceType

        Private typeOnderzoekField As String

        Private labKenmerkField As String

        ''' <summary>
        ''' The Object type does not restrict what is stored here; only the serializer attributes on
        ''' the property limit which types can be written.
        ''' </summary>
        Private geenVelsaviaOfWaardenField As Object

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property monsterCode() As String
            Get
                Return Me.monsterCodeField
            End Get
            Set(ByVal value As String)
                Me.monsterCodeField = value
                Me.RaisePropertyChanged("monsterCode")
            End Set
        End Property

        ''' <summary>
        ''' One string is written under one of two element names. XmlChoiceIdentifier makes the
        ''' serializer read BronPlaatsChoice to pick plaats or bron when writing, and set
        ''' BronPlaatsChoice from the element name when reading. The attribute names that member by
        ''' string, so renaming it breaks the link. As an IDREF, the text is meant to equal an ID
        ''' elsewhere in the same document; nothing here checks that such an element exists.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("plaats", GetType(String), DataType:="IDREF", Order:=1),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("BronPlaatsChoice"),  _
         System.Xml.Serialization.XmlElementAttribute("bron", GetType(String), DataType:="IDREF", Order:=1)>  _
        Public Property BronPlaatsNaam() As String
            Get
                Return Me.bronPlaatsNaamField
            End Get
            Set(ByVal value As String)
                Me.bronPlaatsNaamField = value
                Me.RaisePropertyChanged("BronPlaatsNaam")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this selector out of the XML, so its Order has no effect. The enum
        ''' members must match the element names. Example: with the member named bron selected and
        ''' BronPlaatsNaam set to b1, the output is a bron element containing b1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2), System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BronPlaatsChoice() As ItemChoiceType
            Get
                Return Me.bronPlaatsChoiceField
            End Get
            Set(ByVal value As ItemChoiceType)
                Me.bronPlaatsChoiceField = value
                Me.RaisePropertyChanged("BronPlaatsChoice")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property typeOnderzoek() As String
            Get
                Return Me.typeOnderzoekField
            End Get
            Set(ByVal value As String)
                Me.typeOnderzoekField = value
                Me.RaisePropertyChanged("typeOnderzoek")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property labKenmerk() As String
            Get
                Return Me.labKenmerkField
            End Get
            Set(ByVal value As String)
                Me.labKenmerkField = value
                Me.RaisePropertyChanged("labKenmerk")
            End Set
        End Property

        ''' <summary>
        ''' The runtime type picks the element: a MonsterWaarden is written as monsterWaarden and a
        ''' Boolean as geenVelsavia. Any other type cannot be serialized, and Nothing omits the
        ''' element. Both share Order 5 because only one of them appears.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("monsterWaarden", GetType(MonsterWaarden), Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute("geenVelsavia", GetType(Boolean), Order:=5)>  _
        Public Property GeenVelsaviaOfWaarden() As Object
            Get
                ' Option Strict forbids late-bound member access on Object, so callers test with
                ' TypeOf ... Is MonsterWaarden or Is Boolean and then cast with CType or
                ' DirectCast.
                Return Me.geenVelsaviaOfWaardenField
            End Get
            Set(ByVal value As Object)
                ' Any object can be assigned here without a compile error; an unsupported type
                ' only fails later, when the object is serialized.
                Me.geenVelsaviaOfWaardenField = value
                Me.RaisePropertyChanged("GeenVelsaviaOfWaarden")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The same pattern as in MonsterWaarden. Each class keeps its own copy because the classes
        ''' share no base type besides Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    ''' <summary>
    ''' Its id is the target that IDREF values such as Monster.BronPlaatsNaam resolve to; the other
    ''' eight properties are free text written in Orders 1 to 8.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Brontype
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As String

        Private naamField As String

        Private bindingField As String

        Private bevestigingsmethodeField As String

        Private verwijderingsmethodeField As String

        Private smartRisicoanalyseField As String

        Private aanbevolenMaatregelField As String

        Private asbesthoudendField As String

        Private toelichtingField As String

        ''' <summary>
        ''' DataType ID writes the value with the schema's ID type. It must therefore be an XML
        ''' name, such as b1 but not 1b, and unique among all IDs in the document for IDREF links to
        ''' resolve. Uniqueness is not checked here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="ID", Order:=0)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
                Me.RaisePropertyChanged("id")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property naam() As String
            Get
                Return Me.naamField
            End Get
            Set(ByVal value As String)
                Me.naamField = value
                Me.RaisePropertyChanged("naam")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property binding() As String
            Get
                Return Me.bindingField
            End Get
            Set(ByVal value As String)
                Me.bindingField = value
                Me.RaisePropertyChanged("binding")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property bevestigingsmethode() As String
            Get
                Return Me.bevestigingsmethodeField
            End Get
            Set(ByVal value As String)
                Me.bevestigingsmethodeField = value
                Me.RaisePropertyChanged("bevestigingsmethode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property verwijderingsmethode() As String
            Get
                Return Me.verwijderingsmethodeField
            End Get
            Set(ByVal value As String)
                Me.verwijderingsmethodeField = value
                Me.RaisePropertyChanged("verwijderingsmethode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property smartRisicoanalyse() As String
            Get
                Return Me.smartRisicoanalyseField
            End Get
            Set(ByVal value As String)
                Me.smartRisicoanalyseField = value
                Me.RaisePropertyChanged("smartRisicoanalyse")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property aanbevolenMaatregel() As String
            Get
                Return Me.aanbevolenMaatregelField
            End Get
            Set(ByVal value As String)
                Me.aanbevolenMaatregelField = value
                Me.RaisePropertyChanged("aanbevolenMaatregel")
            End Set
        End Property

        ''' <summary>
        ''' The value is held as a string rather than a Boolean, so any text round-trips and callers
        ''' must interpret it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property asbesthoudend() As String
            Get
                Return Me.asbesthoudendField
            End Get
            Set(ByVal value As String)
                Me.asbesthoudendField = value
                Me.RaisePropertyChanged("asbesthoudend")
            End Set
        End Property

        ''' <summary>
        ''' Element names follow property names exactly, and XML is case-sensitive. This toelichting
        ''' element is therefore distinct from the Toelichting element of MonsterWaarden.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property toelichting() As String
            Get
                Return Me.toelichtingField
            End Get
            Set(ByVal value As String)
                Me.toelichtingField = value
                Me.RaisePropertyChanged("toelichting")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Raised by every setter above with the property's exact name, so listeners that filter by
        ''' name must match this casing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
