' Defines data classes that the XML serializer turns into and back from elements of one portal
' schema: an inventory record with a location choice and five repeating lists, a report with a
' numeric id and text fields, and a case identifier. Each public property reads or writes its own
' private backing field, and every setter then calls the class's RaisePropertyChanged so that
' bound listeners learn which property changed. The Order values fix the element sequence the
' serializer writes and expects when it reads. No state is shared between classes, and a property
' can be set in any order.
Option Strict On
Option Explicit On


Namespace LAVSReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class InventarisatieGegevens
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds whichever location object was assigned. The declared type is Object, so under
        ''' Option Strict callers must cast what they read back.
        ''' </summary>
        Private ComplexAddressOrPartInfoField As Object
        
        Private inventarisatieField As Inventarisatie
        
        Private plaatselementenField() As InventarisatiePlaatselement
        
        Private brontypenField() As Brontype
        
        Private bronnenField() As InventarisatieBron
        
        Private monstersField() As Monster
        
        ''' <summary>
        ''' The runtime type of the stored object picks the element name: an Adres value is written
        ''' as adres, a Perceel as perceel, a ComplexDeel as complexDeel. On reading, whichever of
        ''' the three elements appears decides which type is created here. All three share Order 0
        ''' because they form a single choice slot.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("adres", GetType(Adres), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("perceel", GetType(Perceel), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("complexDeel", GetType(ComplexDeel), Order:=0)>  _
        Public Property ComplexAddressOrPartInfo() As Object
            Get
                Return Me.ComplexAddressOrPartInfoField
            End Get
            Set
                Me.ComplexAddressOrPartInfoField = value
                ' The event is raised after the field is updated, so a handler that reads the
                ' property sees the new value.
                Me.RaisePropertyChanged("ComplexAddressOrPartInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as the second child element, after the location choice.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property inventarisatie() As Inventarisatie
            Get
                Return Me.inventarisatieField
            End Get
            Set
                Me.inventarisatieField = value
                Me.RaisePropertyChanged("inventarisatie")
            End Set
        End Property
        
        ''' <summary>
        ''' The array is written as a plaatselementen wrapper element with one plaatselement child
        ''' per entry. IsNullable false means no nil marker is written for an entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute("plaatselement", IsNullable:=false)>  _
        Public Property plaatselementen() As InventarisatiePlaatselement()
            Get
                Return Me.plaatselementenField
            End Get
            Set
                Me.plaatselementenField = value
                Me.RaisePropertyChanged("plaatselementen")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same wrapper pattern as plaatselementen, with brontype as the item element,
        ''' at position 3.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=3),  _
         System.Xml.Serialization.XmlArrayItemAttribute("brontype", IsNullable:=false)>  _
        Public Property brontypen() As Brontype()
            Get
                Return Me.brontypenField
            End Get
            Set
                Me.brontypenField = value
                Me.RaisePropertyChanged("brontypen")
            End Set
        End Property
        
        ''' <summary>
        ''' At position 4, each InventarisatieBron entry becomes a bron element inside a bronnen
        ''' wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4),  _
         System.Xml.Serialization.XmlArrayItemAttribute("bron", IsNullable:=false)>  _
        Public Property bronnen() As InventarisatieBron()
            Get
                Return Me.bronnenField
            End Get
            Set
                Me.bronnenField = value
                Me.RaisePropertyChanged("bronnen")
            End Set
        End Property
        
        ''' <summary>
        ''' Monsters is the last list, at position 5. It uses monster as the item element name.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=5),  _
         System.Xml.Serialization.XmlArrayItemAttribute("monster", IsNullable:=false)>  _
        Public Property monsters() As Monster()
            Get
                Return Me.monstersField
            End Get
            Set
                Me.monstersField = value
                Me.RaisePropertyChanged("monsters")
            End Set
        End Property
        
        ''' <summary>
        ''' If no handler is attached, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Any property setter can call this. It fires on every assignment, even when the new value
        ''' equals the old one, so handlers should not assume that something actually changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class Melding
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The stored value is used only when identificatieFieldSpecified is True.
        ''' </summary>
        Private identificatieField As Integer
        
        ''' <summary>
        ''' The serializer pairs this flag with identificatie by name. When the flag is False, no
        ''' identificatie element is written, even if the field holds a number. When an
        ''' identificatie element is read, the flag is set to True.
        ''' </summary>
        Private identificatieFieldSpecified As Boolean
        
        Private typeField As meldingType
        
        Private beginField As String
        
        Private eindField As String
        
        Private diaCntField As String
        
        Private dtaCntField As String
        
        Private davCntField As String
        
        Private redenAnnuleringField As String
        
        Private contactpersoonField As String
        
        Private toelichtingField As String
        
        ''' <summary>
        ''' For example, setting identificatie to 42 without also setting identificatieSpecified to
        ''' True writes nothing for this element, because the setter does not touch the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property identificatie() As Integer
            Get
                Return Me.identificatieField
            End Get
            Set
                Me.identificatieField = value
                Me.RaisePropertyChanged("identificatie")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this control flag out of the XML itself. It only steers whether
        ''' identificatie is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property identificatieSpecified() As Boolean
            Get
                Return Me.identificatieFieldSpecified
            End Get
            Set
                Me.identificatieFieldSpecified = value
                Me.RaisePropertyChanged("identificatieSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' The value is written using the serializer's mapping of the meldingType enum. An unset
        ''' field holds the enum's default member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property type() As meldingType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
                Me.RaisePropertyChanged("type")
            End Set
        End Property
        
        ''' <summary>
        ''' The value is kept as text and passed through unchanged, so the serializer does not parse
        ''' or reformat it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property begin() As String
            Get
                Return Me.beginField
            End Get
            Set
                Me.beginField = value
                Me.RaisePropertyChanged("begin")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property eind() As String
            Get
                Return Me.eindField
            End Get
            Set
                Me.eindField = value
                Me.RaisePropertyChanged("eind")
            End Set
        End Property
        
        ''' <summary>
        ''' The schema type is positiveInteger, but the value is held as a String, so its size is
        ''' not limited to the range of Integer. A count of 3 is stored and written as the text "3".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=4)>  _
        Public Property diaCnt() As String
            Get
                Return Me.diaCntField
            End Get
            Set
                Me.diaCntField = value
                Me.RaisePropertyChanged("diaCnt")
            End Set
        End Property
        
        ''' <summary>
        ''' Same representation as diaCnt, a positiveInteger held as text, at position 5.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=5)>  _
        Public Property dtaCnt() As String
            Get
                Return Me.dtaCntField
            End Get
            Set
                Me.dtaCntField = value
                Me.RaisePropertyChanged("dtaCnt")
            End Set
        End Property
        
        ''' <summary>
        ''' Same representation as diaCnt, at position 6.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=6)>  _
        Public Property davCnt() As String
            Get
                Return Me.davCntField
            End Get
            Set
                Me.davCntField = value
                Me.RaisePropertyChanged("davCnt")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text element at position 7. A Nothing value is left out of the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property redenAnnulering() As String
            Get
                Return Me.redenAnnuleringField
            End Get
            Set
                Me.redenAnnuleringField = value
                Me.RaisePropertyChanged("redenAnnulering")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text element at position 8.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property contactpersoon() As String
            Get
                Return Me.contactpersoonField
            End Get
            Set
                Me.contactpersoonField = value
                Me.RaisePropertyChanged("contactpersoon")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text element at position 9, the last child of a Melding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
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
        
        ''' <summary>
        ''' Same notification helper as in InventarisatieGegevens. It is repeated because each class
        ''' implements the interface on its own.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class zaakIdentifier
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only state this class holds.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Written as the single id child element of a zaakIdentifier.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' A listener attached to this instance is told about the change, with the property
                ' name passed as "id".
                Me.RaisePropertyChanged("id")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with this instance as sender and the given name as the changed
        ''' property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
