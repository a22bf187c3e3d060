Imports System.ComponentModel
Imports RALVORIA.General
Imports System.Xml.Serialization

Namespace LAVSReference
    ''' <summary>
    ''' Defines an XML-serializable request that adds one integer message identifier to LAVSRequest,
    ''' written as the first element; assigning the identifier stores it and then reports the change
    ''' through RaisePropertyChanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class StatusOpvragingRequest
        Inherits LAVSRequest

        Private berichtIdentificatieField As Integer

        ''' <summary>
        ''' An Integer with no Specified companion is always written, so a request whose id was
        ''' never set sends 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property berichtIdentificatie() As Integer
            Get
                Return Me.berichtIdentificatieField
            End Get
            Set(ByVal value As Integer)
                Me.berichtIdentificatieField = value

                ' This runs after the field is stored, so a handler that reads the property sees
                ' the new value. It fires on every assignment, even when the value is unchanged.
                Me.RaisePropertyChanged(NameOf(Me.berichtIdentificatie))
            End Set
        End Property

    End Class

End Namespace
