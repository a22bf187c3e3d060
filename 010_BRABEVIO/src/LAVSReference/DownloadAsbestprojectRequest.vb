' Adds the project identifier element for a download call after the inherited stuurgegevens and
' zaak elements. Assigning project stores the value and raises PropertyChanged with the name
' "project" through the base class.
Imports System.ComponentModel
Imports RALVORIA.General
Imports System.Xml.Serialization

Namespace LAVSReference
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class DownloadAsbestprojectRequest
        Inherits LAVSRequest

        Private projectField As projectIdentifier

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property project() As projectIdentifier
            Get
                Return Me.projectField
            End Get
            Set(ByVal value As projectIdentifier)
                ' There is no equality check, so every assignment raises the event, even one that
                ' repeats the current value or passes Nothing.
                Me.projectField = value

                Me.RaisePropertyChanged(NameOf(Me.project))
            End Set
        End Property

    End Class
End Namespace
