Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace LAVSReference
    ''' <summary>
    ''' Common reply of the portal: a choice list of error, referenceId and success elements.
    ''' ItemsElementName names each entry of Items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     XmlInclude(GetType(OpdrachtActieResponse)),  _
     XmlInclude(GetType(ToevoegenMeldingResponse)),  _
     XmlInclude(GetType(AanmakenAsbestprojectResponse))> _
    Public Class LAVSResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the values of the reply's choice elements in document order: a String for each
        ''' error or success element, and a boxed Integer for each referenceId. Its entries pair by
        ''' index with itemsElementNameField.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' Names, by index, the element that produced each entry of itemsField. Error and success
        ''' both map to String, so an entry's type alone cannot tell them apart. When a reply is
        ''' written, every entry of Items needs a matching entry here.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType

        ''' <summary>
        ''' The three mappings share Order 0, so they form one repeating choice, and
        ''' XmlChoiceIdentifier makes the serializer record each element's name in ItemsElementName.
        ''' For example, a referenceId followed by a success element gives Items of an Integer and a
        ''' String, and ItemsElementName of referenceId and success. To find the reference id, look
        ''' for the index whose name is referenceId rather than testing the entry's type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("error", GetType(String), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("referenceId", GetType(Integer), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("success", GetType(String), Order:=0),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                ' Hands out the stored array itself, so changing one of its entries alters the
                ' reply without raising PropertyChanged.
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
                ' Raised only when the whole array is replaced. The name passed must match the
                ' property name for bound listeners to react.
                Me.RaisePropertyChanged("Items")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this array from being read or written as an element of its own; the
        ''' serializer uses it only as the choice identifier named on Items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName", Order:=1),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
                ' Same notification rule as Items: assigning a new array raises it, but changing
                ' an entry does not.
                Me.RaisePropertyChanged("ItemsElementName")
            End Set
        End Property

        ''' <summary>
        ''' Declared once here for all three derived replies. A Visual Basic class cannot raise an
        ''' event declared in its base class, so the derived replies notify through
        ''' RaisePropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so the setters also work on
            ' replies nobody listens to, such as those the serializer has just built.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Adds no elements to the base items. It is a distinct result type for opdrachtActie, and the
    ''' XmlInclude on LAVSResponse lets the serializer handle it as a LAVSResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class OpdrachtActieResponse
        Inherits LAVSResponse
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class ToevoegenMeldingResponse
        Inherits LAVSResponse

        ''' <summary>
        ''' Holds the id the portal returns for the added melding. It stays Nothing when the reply
        ''' has no meldingId element.
        ''' </summary>
        Private meldingIdField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property meldingId() As String
            Get
                Return Me.meldingIdField
            End Get
            Set
                Me.meldingIdField = value
                Me.RaisePropertyChanged("meldingId")
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class AanmakenAsbestprojectResponse
        Inherits LAVSResponse

        ''' <summary>
        ''' Holds the nested identifier of the created project. It stays Nothing when the reply has
        ''' no project element, so check the base Items for an error before reading project.id.
        ''' </summary>
        Private projectField As projectIdentifier

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property project() As projectIdentifier
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike the other replies, this type does not derive from LAVSResponse. A status reply
    ''' therefore carries no error, referenceId or success items, and the class declares its own
    ''' PropertyChanged event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class StatusOpvragingResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the status as plain text. Nothing here limits it to a set of known values, so any
        ''' comparison with status words is a string comparison.
        ''' </summary>
        Private statusField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property

        ''' <summary>
        ''' Repeats the notification pattern, because this class has no reply base class to supply
        ''' it.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class DownloadAsbestprojectResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the project data as bytes. The base64Binary data type makes the serializer decode
        ''' the element text into this array and encode it back when writing.
        ''' </summary>
        Private asbestprojectField() As Byte

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=0)>  _
        Public Property asbestproject() As Byte()
            Get
                ' Returns the stored array itself, not a copy.
                Return Me.asbestprojectField
            End Get
            Set
                Me.asbestprojectField = value
                Me.RaisePropertyChanged("asbestproject")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class projectIdentifier
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("id")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Detail of the SOAP faults of every operation; the fault text reaches the caller as the
    ''' exception message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class GenericFault
    End Class
End Namespace
