' Holds XML-serializable data classes for a complex and its parts, plus a pair of identifiers in
' GemachtigdeVan. A Complex carries a name and two arrays: ProjectAdres items and
' ProjectComplexDeel items. ProjectComplexDeel extends ComplexDeel with a Boolean flag and reuses
' the base class's change notification. Every property setter stores the value and then raises
' PropertyChanged with the property's own name. The XmlElement Order values fix the sequence of
' child elements that XmlSerializer writes.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace LAVSReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class Complex
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until set; XmlSerializer writes no complexNaam element while it is
        ''' Nothing.
        ''' </summary>
        Private complexNaamField As String
        
        ''' <summary>
        ''' Because XmlElement sits directly on an array property, each item is written as its own
        ''' adresseerbaarDeel element under Complex, with no wrapping element; Nothing or an empty
        ''' array produces none.
        ''' </summary>
        Private adresseerbaarDeelField() As ProjectAdres
        
        ''' <summary>
        ''' Items are serialized with the ProjectComplexDeel element content, which also includes
        ''' the complexDeelNaam inherited from ComplexDeel.
        ''' </summary>
        Private nietAdresseerbaarDeelField() As ProjectComplexDeel
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property complexNaam() As String
            Get
                Return Me.complexNaamField
            End Get
            Set
                ' The setter does not compare the new value with the old one, so assigning the
                ' same string still raises PropertyChanged.
                Me.complexNaamField = value
                Me.RaisePropertyChanged("complexNaam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("adresseerbaarDeel", Order:=1)>  _
        Public Property adresseerbaarDeel() As ProjectAdres()
            Get
                Return Me.adresseerbaarDeelField
            End Get
            Set
                ' The array reference is stored as given, so later changes to its elements by the
                ' caller raise no PropertyChanged; only replacing the whole array does.
                Me.adresseerbaarDeelField = value
                Me.RaisePropertyChanged("adresseerbaarDeel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("nietAdresseerbaarDeel", Order:=2)>  _
        Public Property nietAdresseerbaarDeel() As ProjectComplexDeel()
            Get
                Return Me.nietAdresseerbaarDeelField
            End Get
            Set
                Me.nietAdresseerbaarDeelField = value
                Me.RaisePropertyChanged("nietAdresseerbaarDeel")
            End Set
        End Property
        
        ''' <summary>
        ''' Raising this event with no subscribers does nothing in Visual Basic, so setters need no
        ''' null check.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter of this class goes through this helper, which sends Me as the sender and
        ''' the property name as the argument.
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
    Public Class ProjectComplexDeel
        Inherits ComplexDeel
        
        ''' <summary>
        ''' Defaults to False, and as a value type without a matching Specified member it is written
        ''' on every serialization, even when it was never set.
        ''' </summary>
        Private inGebruikField As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property inGebruik() As Boolean
            Get
                Return Me.inGebruikField
            End Get
            Set
                ' Base class elements serialize first, so complexDeelNaam comes before inGebruik
                ' in spite of both having Order 0.
                Me.inGebruikField = value
                ' Calls the RaisePropertyChanged inherited from ComplexDeel, because this class
                ' declares no event of its own; listeners attached to the base event receive the
                ' change.
                Me.RaisePropertyChanged("inGebruik")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProjectComplexDeel))>  _
    Public Class ComplexDeel
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlInclude on this class lets XmlSerializer handle ProjectComplexDeel instances wherever
        ''' a ComplexDeel is expected.
        ''' </summary>
        Private complexDeelNaamField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property complexDeelNaam() As String
            Get
                Return Me.complexDeelNaamField
            End Get
            Set
                ' As with the other setters, the event fires on every assignment, including
                ' Nothing.
                Me.complexDeelNaamField = value
                Me.RaisePropertyChanged("complexDeelNaam")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected rather than Private so that ProjectComplexDeel's setter can raise this class's
        ''' event.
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
    Public Class GemachtigdeVan
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first by the serializer because its property carries Order 0; Nothing leaves the
        ''' element out.
        ''' </summary>
        Private entityConcernedIdField As String
        
        ''' <summary>
        ''' Written after entityConcernedId because its property carries Order 1.
        ''' </summary>
        Private entityConcernedSubIdField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property entityConcernedId() As String
            Get
                Return Me.entityConcernedIdField
            End Get
            Set
                Me.entityConcernedIdField = value
                Me.RaisePropertyChanged("entityConcernedId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property entityConcernedSubId() As String
            Get
                Return Me.entityConcernedSubIdField
            End Get
            Set
                ' The identifier is stored unchanged; no format or presence check is applied
                ' before the event fires.
                Me.entityConcernedSubIdField = value
                Me.RaisePropertyChanged("entityConcernedSubId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is this instance, so one handler attached to several objects can tell
            ' which one changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
