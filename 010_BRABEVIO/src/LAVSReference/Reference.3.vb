' Holds project data for XML exchange. Project carries the project's own elements. ProjectGegevens
' wraps one Project together with one location element and one owner element. Perceel is one of
' the location shapes. Each class keeps its values in private fields behind properties; every
' setter stores the value and then raises PropertyChanged with the property's name, so bound views
' see each change. The Order values on the element attributes fix the sequence of child elements
' when written and expected when read. Under Option Strict, assigning a Perceel into the
' Object-typed Item needs no cast, but reading it back as a Perceel does.
Option Strict On
Option Explicit On


Namespace LAVSReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class Project
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private projectTypeField As projectType
        
        Private projectKenmerkField As String
        
        ''' <summary>
        ''' A Boolean can never be Nothing, so calamiteitFieldSpecified beside it records whether
        ''' the calamiteit element is present at all.
        ''' </summary>
        Private calamiteitField As Boolean
        
        Private calamiteitFieldSpecified As Boolean
        
        Private adresOfPerceelField As adresOfPerceelType
        
        ''' <summary>
        ''' Unlike calamiteit, anderCoordinator and inLavs, inGebruik has no Specified partner, so
        ''' the serializer always writes this element and emits false when it was never set.
        ''' </summary>
        Private inGebruikField As Boolean
        
        Private contactProjecteigenaarField As String
        
        Private anderCoordinatorField As Boolean
        
        Private anderCoordinatorFieldSpecified As Boolean
        
        Private coordinatorField As String
        
        Private contactCoordinatorField As String
        
        Private gegevensEigenaarField As gegevensEigenaarType
        
        Private locatieTypeField As locatieType
        
        Private locatieToelichtingField As String
        
        Private inLavsField As Boolean
        
        Private inLavsFieldSpecified As Boolean
        
        ''' <summary>
        ''' As with the other reference-typed fields, leaving this Nothing makes the serializer omit
        ''' the gemachtigdeVan element rather than write an empty one.
        ''' </summary>
        Private gemachtigdeVanField As GemachtigdeVan
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property projectType() As projectType
            Get
                Return Me.projectTypeField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads
                ' projectType back sees the new value. The event fires even when the value is
                ' unchanged.
                Me.projectTypeField = value
                Me.RaisePropertyChanged("projectType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property projectKenmerk() As String
            Get
                Return Me.projectKenmerkField
            End Get
            Set
                Me.projectKenmerkField = value
                Me.RaisePropertyChanged("projectKenmerk")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property calamiteit() As Boolean
            Get
                Return Me.calamiteitField
            End Get
            Set
                Me.calamiteitField = value
                Me.RaisePropertyChanged("calamiteit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property calamiteitSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML. The serializer reads it to decide
                ' whether to write calamiteit, and sets it to true when reading a document that
                ' contains the element. For example, setting calamiteit to True while this stays
                ' False writes no calamiteit element.
                Return Me.calamiteitFieldSpecified
            End Get
            Set
                Me.calamiteitFieldSpecified = value
                Me.RaisePropertyChanged("calamiteitSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property adresOfPerceel() As adresOfPerceelType
            Get
                Return Me.adresOfPerceelField
            End Get
            Set
                Me.adresOfPerceelField = value
                Me.RaisePropertyChanged("adresOfPerceel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property inGebruik() As Boolean
            Get
                Return Me.inGebruikField
            End Get
            Set
                Me.inGebruikField = value
                Me.RaisePropertyChanged("inGebruik")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property contactProjecteigenaar() As String
            Get
                Return Me.contactProjecteigenaarField
            End Get
            Set
                Me.contactProjecteigenaarField = value
                Me.RaisePropertyChanged("contactProjecteigenaar")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property anderCoordinator() As Boolean
            Get
                Return Me.anderCoordinatorField
            End Get
            Set
                Me.anderCoordinatorField = value
                Me.RaisePropertyChanged("anderCoordinator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property anderCoordinatorSpecified() As Boolean
            Get
                Return Me.anderCoordinatorFieldSpecified
            End Get
            Set
                ' Setting the flag raises its own notification, separate from anderCoordinator's.
                ' Assigning anderCoordinator does not change this flag, so callers must set both.
                Me.anderCoordinatorFieldSpecified = value
                Me.RaisePropertyChanged("anderCoordinatorSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property coordinator() As String
            Get
                Return Me.coordinatorField
            End Get
            Set
                Me.coordinatorField = value
                Me.RaisePropertyChanged("coordinator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property contactCoordinator() As String
            Get
                Return Me.contactCoordinatorField
            End Get
            Set
                Me.contactCoordinatorField = value
                Me.RaisePropertyChanged("contactCoordinator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property gegevensEigenaar() As gegevensEigenaarType
            Get
                Return Me.gegevensEigenaarField
            End Get
            Set
                Me.gegevensEigenaarField = value
                Me.RaisePropertyChanged("gegevensEigenaar")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property locatieType() As locatieType
            Get
                Return Me.locatieTypeField
            End Get
            Set
                Me.locatieTypeField = value
                Me.RaisePropertyChanged("locatieType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property locatieToelichting() As String
            Get
                Return Me.locatieToelichtingField
            End Get
            Set
                Me.locatieToelichtingField = value
                Me.RaisePropertyChanged("locatieToelichting")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property inLavs() As Boolean
            Get
                Return Me.inLavsField
            End Get
            Set
                Me.inLavsField = value
                Me.RaisePropertyChanged("inLavs")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inLavsSpecified() As Boolean
            Get
                ' After reading a document without an inLavs element, this stays false and inLavs
                ' stays false, which must not be mistaken for an explicit false value.
                Return Me.inLavsFieldSpecified
            End Get
            Set
                Me.inLavsFieldSpecified = value
                Me.RaisePropertyChanged("inLavsSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property gemachtigdeVan() As GemachtigdeVan
            Get
                Return Me.gemachtigdeVanField
            End Get
            Set
                Me.gemachtigdeVanField = value
                Me.RaisePropertyChanged("gemachtigdeVan")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously inside each setter, on the thread that assigned the property.
        ''' With no subscriber, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name passed is not checked against the class's properties; bindings react only when
        ''' it matches a property name exactly.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class ProjectGegevens
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing here leaves out the project element. Replacing this reference raises project,
        ''' but edits made inside the held Project raise only that Project's own event.
        ''' </summary>
        Private projectField As Project
        
        ''' <summary>
        ''' Typed Object because the location is a choice. On writing, the serializer picks the
        ''' element name perceel, adres or complex from the runtime type of the value. A value of
        ''' any other type makes serialization fail.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' The element name is chosen the same way: particulier for a Particulier value and bedrijf
        ''' for a Bedrijf value, both at position 2 after the location.
        ''' </summary>
        Private item1Field As GegevensEigenaar
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property project() As Project
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("perceel", GetType(Perceel), Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("adres", GetType(Adres), Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("complex", GetType(Complex), Order:=1)>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                ' No type check is made on assignment. A value of the wrong type is accepted here
                ' and only rejected when the object is serialized.
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("particulier", GetType(Particulier), Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("bedrijf", GetType(Bedrijf), Order:=2)>  _
        Public Property Item1() As GegevensEigenaar
            Get
                Return Me.item1Field
            End Get
            Set
                Me.item1Field = value
                Me.RaisePropertyChanged("Item1")
            End Set
        End Property
        
        ''' <summary>
        ''' ProjectGegevens has its own event and raiser, so a subscriber here learns of Item or
        ''' Item1 only when the reference itself is replaced.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Partial Public Class Perceel
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The four strings are written as elements in the order gemeente, sectie, perceelNummer,
        ''' kadastraleGemeente. Any left Nothing is omitted.
        ''' </summary>
        Private gemeenteField As String
        
        Private sectieField As String
        
        Private perceelNummerField As String
        
        Private kadastraleGemeenteField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property gemeente() As String
            Get
                Return Me.gemeenteField
            End Get
            Set
                ' Values are stored as given, with no trimming or validation, so empty strings are
                ' written as empty elements.
                Me.gemeenteField = value
                Me.RaisePropertyChanged("gemeente")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property sectie() As String
            Get
                Return Me.sectieField
            End Get
            Set
                Me.sectieField = value
                Me.RaisePropertyChanged("sectie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property perceelNummer() As String
            Get
                Return Me.perceelNummerField
            End Get
            Set
                ' perceelNummer is held as a String, so leading zeros or letters in a parcel
                ' number pass through unchanged in both directions.
                Me.perceelNummerField = value
                Me.RaisePropertyChanged("perceelNummer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property kadastraleGemeente() As String
            Get
                Return Me.kadastraleGemeenteField
            End Get
            Set
                Me.kadastraleGemeenteField = value
                Me.RaisePropertyChanged("kadastraleGemeente")
            End Set
        End Property
        
        ''' <summary>
        ''' Perceel's own notifications. A ProjectGegevens holding this Perceel raises Item only
        ''' when the reference is swapped, not when these four fields change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
