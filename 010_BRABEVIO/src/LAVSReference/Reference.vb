' Defines the XML data contract for owner and address records exchanged with a service, as plain
' property bags that XmlSerializer maps element by element. GegevensEigenaar and Adres each hold
' private backing fields, expose them through properties and raise INotifyPropertyChanged on every
' assignment. ProjectAdres, Particulier and Bedrijf extend those bases with extra elements and
' reuse the base's protected RaisePropertyChanged, because VB lets only the declaring class raise
' its own event. The XmlInclude attributes let a property typed as a base class carry a derived
' instance, which the serializer tags with xsi:type.
Option Strict On
Option Explicit On


Namespace LAVSReference
    
    ''' <summary>
    ''' The two XmlInclude entries make XmlSerializer accept Particulier and Bedrijf wherever
    ''' GegevensEigenaar is expected; a new subclass needs its own entry here, or serializing an
    ''' instance of it through a base-typed member throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Particulier)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bedrijf))>  _
    Public Class GegevensEigenaar
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backs voorletters; the field name drops the plural s, so the property and field names
        ''' differ.
        ''' </summary>
        Private voorletterValue As String
        
        Private voorvoegselValue As String
        
        Private achternaamValue As String
        
        ''' <summary>
        ''' A value-type field, so unlike the String fields it always has a value and has no null
        ''' state for the serializer to omit.
        ''' </summary>
        Private geslachtValue As geslachtType
        
        Private telefoonnummerValue As String
        
        ''' <summary>
        ''' Holds a reference, not a copy, so changes to the Adres object's own properties raise
        ''' that object's PropertyChanged, not this owner's.
        ''' </summary>
        Private adresValue As Adres
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property voorletters() As String
            Get
                Return Me.voorletterValue
            End Get
            Set
                ' The setter stores first and then notifies, so a handler reading the property
                ' sees the new value.
                Me.voorletterValue = value
                ' Raised on every assignment, even when the new value equals the old one; the name
                ' passed must match the property name for binding listeners to react.
                Me.RaisePropertyChanged("voorletters")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property voorvoegsel() As String
            Get
                Return Me.voorvoegselValue
            End Get
            Set
                Me.voorvoegselValue = value
                Me.RaisePropertyChanged("voorvoegsel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property achternaam() As String
            Get
                Return Me.achternaamValue
            End Get
            Set
                Me.achternaamValue = value
                Me.RaisePropertyChanged("achternaam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property geslacht() As geslachtType
            Get
                Return Me.geslachtValue
            End Get
            Set
                Me.geslachtValue = value
                Me.RaisePropertyChanged("geslacht")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property telefoonnummer() As String
            Get
                Return Me.telefoonnummerValue
            End Get
            Set
                Me.telefoonnummerValue = value
                Me.RaisePropertyChanged("telefoonnummer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property adres() As Adres
            Get
                Return Me.adresValue
            End Get
            Set
                Me.adresValue = value
                Me.RaisePropertyChanged("adres")
            End Set
        End Property
        
        ''' <summary>
        ''' A single event per instance; with no subscribers, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so Particulier and Bedrijf can notify through this class's event, which they
        ''' cannot raise directly.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is built per call; the sender is always this
            ' instance, including when called from a subclass.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProjectAdres))>  _
    Public Class Adres
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Boolean defaults to False and, with no Specified companion member, is always written, so
        ''' False cannot be told apart from never set.
        ''' </summary>
        Private bagValidatieValue As Boolean
        
        ''' <summary>
        ''' Each String field is Nothing until assigned; XmlSerializer leaves Nothing elements out
        ''' of the output rather than writing empty ones.
        ''' </summary>
        Private postcodeValue As String
        
        Private huisnummerValue As String
        
        Private huisletterValue As String
        
        Private huisToevoegingValue As String
        
        Private straatValue As String
        
        Private plaatsValue As String
        
        Private gemeenteValue As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property bagValidatie() As Boolean
            Get
                Return Me.bagValidatieValue
            End Get
            Set
                Me.bagValidatieValue = value
                Me.RaisePropertyChanged("bagValidatie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property postcode() As String
            Get
                Return Me.postcodeValue
            End Get
            Set
                Me.postcodeValue = value
                Me.RaisePropertyChanged("postcode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=2)>  _
        Public Property huisnummer() As String
            Get
                Return Me.huisnummerValue
            End Get
            Set
                Me.huisnummerValue = value
                Me.RaisePropertyChanged("huisnummer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property huisletter() As String
            Get
                Return Me.huisletterValue
            End Get
            Set
                Me.huisletterValue = value
                Me.RaisePropertyChanged("huisletter")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property huisToevoeging() As String
            Get
                Return Me.huisToevoegingValue
            End Get
            Set
                Me.huisToevoegingValue = value
                Me.RaisePropertyChanged("huisToevoeging")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property straat() As String
            Get
                Return Me.straatValue
            End Get
            Set
                Me.straatValue = value
                Me.RaisePropertyChanged("straat")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property plaats() As String
            Get
                Return Me.plaatsValue
            End Get
            Set
                Me.plaatsValue = value
                Me.RaisePropertyChanged("plaats")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property gemeente() As String
            Get
                Return Me.gemeenteValue
            End Get
            Set
                Me.gemeenteValue = value
                Me.RaisePropertyChanged("gemeente")
            End Set
        End Property
        
        ''' <summary>
        ''' Adres has its own event, separate from GegevensEigenaar's, so listeners must subscribe
        ''' to each object they want to track.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' ProjectAdres calls this to notify about inGebruik, so its changes arrive on the same
        ''' Adres event as the address fields.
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
    Public Class ProjectAdres
        Inherits BRABEVIO.LAVSReference.Adres
        
        ''' <summary>
        ''' Like bagValidatie, this Boolean defaults to False and is always serialized.
        ''' </summary>
        Private inGebruikValue As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property inGebruik() As Boolean
            Get
                Return Me.inGebruikValue
            End Get
            Set
                Me.inGebruikValue = value
                ' Goes through the inherited protected method; the event itself belongs to Adres.
                Me.RaisePropertyChanged("inGebruik")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Particulier
        Inherits BRABEVIO.LAVSReference.GegevensEigenaar
        
        ''' <summary>
        ''' Stored as text though mapped to positiveInteger, so leading zeros survive and any string
        ''' is accepted on assignment.
        ''' </summary>
        Private bsnValue As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>  _
        Public Property bsn() As String
            Get
                Return Me.bsnValue
            End Get
            Set
                ' Setting bsn fires the same PropertyChanged event listeners attached to the
                ' GegevensEigenaar part of the object.
                Me.bsnValue = value
                Me.RaisePropertyChanged("bsn")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Bedrijf
        Inherits BRABEVIO.LAVSReference.GegevensEigenaar
        
        ''' <summary>
        ''' As with bsn, a String mapped to positiveInteger, so the value keeps its exact digits and
        ''' is not range-checked in this class.
        ''' </summary>
        Private kvkValue As String
        
        ''' <summary>
        ''' Like the other String fields, left out of the XML when Nothing.
        ''' </summary>
        Private bedrijfsnaamValue As String
        
        Private functieValue As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>  _
        Public Property kvk() As String
            Get
                Return Me.kvkValue
            End Get
            Set
                ' Store, then notify, the same order as every other setter in the file.
                Me.kvkValue = value
                Me.RaisePropertyChanged("kvk")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property bedrijfsnaam() As String
            Get
                Return Me.bedrijfsnaamValue
            End Get
            Set
                Me.bedrijfsnaamValue = value
                Me.RaisePropertyChanged("bedrijfsnaam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property functie() As String
            Get
                ' Returns Nothing until set; readers should not assume an empty string.
                Return Me.functieValue
            End Get
            Set
                Me.functieValue = value
                ' The last notification in the file; like the rest it passes the literal property
                ' name, which must be updated by hand if the property is renamed.
                Me.RaisePropertyChanged("functie")
            End Set
        End Property
    End Class
End Namespace
