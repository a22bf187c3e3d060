' Defines classes that the .NET XmlSerializer maps to and from elements in one XML namespace. Each
' class keeps private fields behind public properties, and each setter stores the value and then
' raises PropertyChanged through the class's own RaisePropertyChanged. EindmetingGegevens is the
' composite: it holds one location alternative in Item, one Eindmeting and an array of
' EindmetingPlaatselement, and the serializer writes them in their declared Order. Value-type
' properties that may be absent in XML are paired with a Specified flag, which callers must set
' before the value is written.
Option Strict On
Option Explicit On


Namespace LAVSReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class EindmetingPlaatselement
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private naamField As String
        
        Private metingVerrichtField As Boolean
        
        ''' <summary>
        ''' Paired with metingVerrichtField. XmlSerializer writes the metingVerricht element only
        ''' while this is True, and sets it to True when the XML it reads contains that element, so
        ''' False here means absent rather than false.
        ''' </summary>
        Private metingVerrichtFieldSpecified As Boolean
        
        Private beperkingPlaatsField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                ' Setters assign first and notify second, so a handler that reads naam sees the
                ' new value; the event fires on every assignment, even when the value is
                ' unchanged.
                Me.naamField = value
                Me.RaisePropertyChanged("naam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property metingVerricht() As Boolean
            Get
                Return Me.metingVerrichtField
            End Get
            Set
                ' Assigning here leaves metingVerrichtSpecified alone; setting metingVerricht to
                ' True while the flag stays False still leaves the element out of the serialized
                ' XML.
                Me.metingVerrichtField = value
                Me.RaisePropertyChanged("metingVerricht")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metingVerrichtSpecified() As Boolean
            Get
                Return Me.metingVerrichtFieldSpecified
            End Get
            Set
                ' The flag raises the event under its own name, so bound listeners can track
                ' whether the value is present separately from the value itself.
                Me.metingVerrichtFieldSpecified = value
                Me.RaisePropertyChanged("metingVerrichtSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property beperkingPlaats() As String
            Get
                Return Me.beperkingPlaatsField
            End Get
            Set
                Me.beperkingPlaatsField = value
                Me.RaisePropertyChanged("beperkingPlaats")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local before the null test. A handler removed on
            ' another thread between the test and the call therefore cannot leave a null delegate
            ' to be invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the notification is simply dropped.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Eindmeting
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only member of Eindmeting. Like the other string properties here, a Nothing
        ''' value has no element written for it.
        ''' </summary>
        Private beperkingLocatieField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property beperkingLocatie() As String
            Get
                Return Me.beperkingLocatieField
            End Get
            Set
                Me.beperkingLocatieField = value
                Me.RaisePropertyChanged("beperkingLocatie")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class EindmetingGegevens
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds one of three alternatives. The serializer chooses the element name from the
        ''' runtime type, writing a Perceel as perceel, an Adres as adres and a ComplexDeel as
        ''' complexDeel. On reading, it builds whichever of those types matches the element it
        ''' finds. An object of any other type cannot be serialized.
        ''' </summary>
        Private itemField As Object
        
        Private eindmetingField As Eindmeting
        
        ''' <summary>
        ''' Serialized as a plaatselementen wrapper element with one plaatselement child per array
        ''' entry. A Nothing array produces no wrapper, and IsNullable false means entries are never
        ''' written as nil elements.
        ''' </summary>
        Private plaatselementenField() As EindmetingPlaatselement
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("perceel", GetType(Perceel), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("adres", GetType(Adres), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("complexDeel", GetType(ComplexDeel), Order:=0)>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                ' Any object is accepted at compile time and at assignment. The check against the
                ' three allowed types happens only when the serializer runs.
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property eindmeting() As Eindmeting
            Get
                Return Me.eindmetingField
            End Get
            Set
                Me.eindmetingField = value
                Me.RaisePropertyChanged("eindmeting")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("plaatselement", IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayAttribute(Order:=2)>  _
        Public Property plaatselementen() As EindmetingPlaatselement()
            Get
                Return Me.plaatselementenField
            End Get
            Set
                ' The setter keeps the caller's array reference itself. Changing the array's items
                ' afterwards changes this object's contents without raising PropertyChanged.
                Me.plaatselementenField = value
                Me.RaisePropertyChanged("plaatselementen")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Container
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The sole element of Container, written at position 0.
        ''' </summary>
        Private codeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
                Me.RaisePropertyChanged("code")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Verwijdering
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A new instance starts at 0, which cannot be told apart from a real zero except through
        ''' totaalVerwijderdKGSpecified.
        ''' </summary>
        Private totaalVerwijderdKGField As Decimal
        
        ''' <summary>
        ''' Must be True for totaalVerwijderdKG to be written. With 12.5 set and this flag still
        ''' False, the element is omitted. After reading XML that lacks the element, the flag stays
        ''' False and the amount reads 0.
        ''' </summary>
        Private totaalVerwijderdKGFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property totaalVerwijderdKG() As Decimal
            Get
                Return Me.totaalVerwijderdKGField
            End Get
            Set
                ' Setting the amount does not set the Specified flag, so callers that want it
                ' serialized must set both properties.
                Me.totaalVerwijderdKGField = value
                Me.RaisePropertyChanged("totaalVerwijderdKG")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property totaalVerwijderdKGSpecified() As Boolean
            Get
                Return Me.totaalVerwijderdKGFieldSpecified
            End Get
            Set
                Me.totaalVerwijderdKGFieldSpecified = value
                Me.RaisePropertyChanged("totaalVerwijderdKGSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as the helper in the other classes. Being Protected, it lets derived
        ''' classes raise notifications for their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
