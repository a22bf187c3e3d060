' Adds the projectGegevens element for a create-project call after the stuurgegevens and zaak
' elements inherited from LAVSRequest. Its setter stores the value and then notifies listeners
' through the base class's RaisePropertyChanged.
Imports System.ComponentModel
Imports RALVORIA.General
Imports System.Xml.Serialization

Namespace LAVSReference
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class AanmakenAsbestprojectRequest
        Inherits LAVSRequest

        Private projectGegevensField As ProjectGegevens

        ''' <summary>
        ''' Order 0 ranks this element only among this class's own elements, and the serializer
        ''' writes the inherited elements before it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property projectGegevens() As ProjectGegevens
            Get
                Return Me.projectGegevensField
            End Get
            Set(ByVal value As ProjectGegevens)
                Me.projectGegevensField = value

                Me.RaisePropertyChanged(NameOf(Me.projectGegevens))
            End Set
        End Property

    End Class
End Namespace
