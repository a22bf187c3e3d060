' Defines XML-serializable header types for the StUF0301 namespace. Systeem describes one party
' with six optional strings, and Stuurgegevens holds a message code, a sending and a receiving
' Systeem, and five more strings. Every property setter stores its value and then raises
' PropertyChanged with that property's name, so bound listeners see each assignment, even one that
' repeats the current value. XmlSerializer reads and writes the elements in the sequence fixed by
' each Order argument. The XmlInclude list on Stuurgegevens lets the serializer recognise
' subclasses such as StuurgegevensSh02 to Sh04 wherever the base type is expected; those
' subclasses add no members and differ only in their XML type name.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace LAVSReference

    ''' <summary>
    ''' Identifies one end of a message, and is used for both zender and ontvanger in Stuurgegevens.
    ''' All six values are plain strings with no checks, so any text, empty or Nothing, is accepted
    ''' and stored as is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Class Systeem
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The backing fields are written only by the matching setters, which is what keeps every
        ''' change paired with a notification; setting a field directly from inside the class would
        ''' skip the event.
        ''' </summary>
        Private entityConcernedIdField As String

        ''' <summary>
        ''' The XML element name comes from the property name exactly as written, so renaming this
        ''' property or its field changes the element the serializer expects and breaks documents
        ''' that use the current spelling.
        ''' </summary>
        Private entitityConcernedSubIdField As String

        Private organisatieField As String

        Private applicatieField As String

        Private administratieField As String

        Private gebruikerField As String

        ''' <summary>
        ''' Once any member has an Order, XmlSerializer requires one on every serialized element
        ''' member, so a new property needs the next free number (6 here) or building the serializer
        ''' fails. A Nothing value makes the serializer leave the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property entityConcernedId() As String
            Get
                Return Me.entityConcernedIdField
            End Get
            Set
                Me.entityConcernedIdField = value
                ' The name string must match the property name character for character, because
                ' listeners such as data binding look properties up by it; a rename must update
                ' both places.
                Me.RaisePropertyChanged("entityConcernedId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property entitityConcernedSubId() As String
            Get
                Return Me.entitityConcernedSubIdField
            End Get
            Set
                Me.entitityConcernedSubIdField = value
                Me.RaisePropertyChanged("entitityConcernedSubId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property organisatie() As String
            Get
                Return Me.organisatieField
            End Get
            Set
                Me.organisatieField = value
                Me.RaisePropertyChanged("organisatie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property applicatie() As String
            Get
                Return Me.applicatieField
            End Get
            Set
                Me.applicatieField = value
                Me.RaisePropertyChanged("applicatie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property administratie() As String
            Get
                Return Me.administratieField
            End Get
            Set
                Me.administratieField = value
                Me.RaisePropertyChanged("administratie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property gebruiker() As String
            Get
                Return Me.gebruikerField
            End Get
            Set
                Me.gebruikerField = value
                Me.RaisePropertyChanged("gebruiker")
            End Set
        End Property

        ''' <summary>
        ''' Raised once per setter call, with Me as sender, so a handler can tell which Systeem
        ''' changed when several are bound.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters are safe to call before
        ''' anyone subscribes. Being Protected, it can also be called by subclasses.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Each XmlInclude entry registers a derived type with the serializer, so an object of that
    ''' type assigned where Stuurgegevens is declared is written with its own xsi:type and read back
    ''' as that subclass. A new subclass that is missing from this list makes serialization of such
    ''' an instance throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv13)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv12)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa11)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv14)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa14)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa04)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa12)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa13)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSa02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa07)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa06)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSa01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa09)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa05)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSa03)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa08)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv03)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv04)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv05)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv08)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv09)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv06)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv07)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk02Lk06)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv11)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk01Lk05)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk03)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk05)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk06)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLk04)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLv10)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa10)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa03)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSh04)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSh03)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSa04)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSh01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensSh02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensDu01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensDi02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensLa01)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensDu02)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StuurgegevensDi01))>  _
    Public Class Stuurgegevens
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Its type is declared elsewhere in the namespace; like the other members, it is
        ''' serialized at its Order position, 0, ahead of zender.
        ''' </summary>
        Private berichtcodeField As Berichtcode

        ''' <summary>
        ''' Holds a reference to a separate Systeem object, so edits to its own properties raise
        ''' that Systeem's event, not this class's; only replacing the whole object raises "zender"
        ''' here.
        ''' </summary>
        Private zenderField As Systeem

        ''' <summary>
        ''' Same shape as zender but in the next element position; the two may even point to one
        ''' shared Systeem instance, and then edits through either reference show up in both.
        ''' </summary>
        Private ontvangerField As Systeem

        Private referentienummerField As String

        ''' <summary>
        ''' Kept as a string, so no date format is parsed or checked here; whatever text is assigned
        ''' is the text written to XML.
        ''' </summary>
        Private tijdstipBerichtField As String

        Private crossRefnummerField As String

        Private entiteittypeField As String

        Private functieField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property berichtcode() As Berichtcode
            Get
                Return Me.berichtcodeField
            End Get
            Set
                Me.berichtcodeField = value
                Me.RaisePropertyChanged("berichtcode")
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing drops the whole zender element on output, and when the element is
        ''' absent on input the property keeps its default of Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property zender() As Systeem
            Get
                Return Me.zenderField
            End Get
            Set
                Me.zenderField = value
                Me.RaisePropertyChanged("zender")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ontvanger() As Systeem
            Get
                Return Me.ontvangerField
            End Get
            Set
                Me.ontvangerField = value
                Me.RaisePropertyChanged("ontvanger")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property referentienummer() As String
            Get
                Return Me.referentienummerField
            End Get
            Set
                Me.referentienummerField = value
                Me.RaisePropertyChanged("referentienummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property tijdstipBericht() As String
            Get
                Return Me.tijdstipBerichtField
            End Get
            Set
                Me.tijdstipBerichtField = value
                Me.RaisePropertyChanged("tijdstipBericht")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property crossRefnummer() As String
            Get
                Return Me.crossRefnummerField
            End Get
            Set
                Me.crossRefnummerField = value
                Me.RaisePropertyChanged("crossRefnummer")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property entiteittype() As String
            Get
                Return Me.entiteittypeField
            End Get
            Set
                Me.entiteittypeField = value
                Me.RaisePropertyChanged("entiteittype")
            End Set
        End Property

        ''' <summary>
        ''' The highest Order, 7, so functie is always the last element written in the header; a
        ''' property added after it should take 8.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property functie() As String
            Get
                Return Me.functieField
            End Get
            Set
                Me.functieField = value
                Me.RaisePropertyChanged("functie")
            End Set
        End Property

        ''' <summary>
        ''' Declared here for the base type, so the subclasses below share this one event and its
        ''' RaisePropertyChanged and add no notification code of their own.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Builds a new PropertyChangedEventArgs on each call; setters pass literal names, so a
        ''' wrong string would still compile and would only show up as listeners missing the update.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Adds no members and inherits all eight header properties, their order and their
    ''' notifications. It exists so the serializer can emit and recognise a distinct XML type name,
    ''' which is the class name, because XmlType sets only the namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Class StuurgegevensSh04
        Inherits Stuurgegevens
    End Class

    ''' <summary>
    ''' Like StuurgegevensSh04, this is a marker subclass whose only difference from the base is its
    ''' XML type name; it works only because it appears in the XmlInclude list on Stuurgegevens.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Class StuurgegevensSh03
        Inherits Stuurgegevens
    End Class

    ''' <summary>
    ''' Another member-less subclass; renaming the class changes its XML type name and therefore
    ''' which xsi:type values deserialize into it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Class StuurgegevensSh02
        Inherits Stuurgegevens
    End Class

End Namespace
