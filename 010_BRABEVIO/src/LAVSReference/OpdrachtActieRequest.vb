' Extends the base request with an explanation text, an activity and an optional stort flag, all
' written after the inherited elements. Each setter stores its value and raises PropertyChanged.
' The stort and stortSpecified pair follows the XmlSerializer Specified convention, so whether
' stort appears in the XML is controlled separately from its value.
Imports System.ComponentModel
Imports RALVORIA.General
Imports System.Xml.Serialization

Namespace LAVSReference
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1")>  _
    Public Class OpdrachtActieRequest
        Inherits LAVSRequest

        Private toelichtingOpdrachtnemerField As String

        Private activiteitField As activiteitType

        Private stortField As Boolean

        ''' <summary>
        ''' XmlSerializer finds this flag through the stort name plus Specified. When it is False
        ''' the stort element is left out entirely, and on reading it is set to True only if the
        ''' element was present.
        ''' </summary>
        Private stortFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property toelichtingOpdrachtnemer() As String
            Get
                Return Me.toelichtingOpdrachtnemerField
            End Get
            Set(ByVal value As String)
                Me.toelichtingOpdrachtnemerField = value

                Me.RaisePropertyChanged(NameOf(Me.toelichtingOpdrachtnemer))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property activiteit() As activiteitType
            Get
                Return Me.activiteitField
            End Get
            Set(ByVal value As activiteitType)
                Me.activiteitField = value

                Me.RaisePropertyChanged(NameOf(Me.activiteit))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property stort() As Boolean
            Get
                Return Me.stortField
            End Get
            Set(ByVal value As Boolean)
                ' Setting stort leaves stortSpecified untouched. With stort = True but
                ' stortSpecified still False, no stort element is written, so callers must set
                ' both.
                Me.stortField = value

                Me.RaisePropertyChanged(NameOf(Me.stort))
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag itself out of the XML, so it only steers whether the stort
        ''' element is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property stortSpecified() As Boolean
            Get
                Return Me.stortFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.stortFieldSpecified = value

                Me.RaisePropertyChanged(NameOf(Me.stortSpecified))
            End Set
        End Property
    End Class
End Namespace
