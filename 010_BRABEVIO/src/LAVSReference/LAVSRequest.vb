' Serves as the shared base of the portal request types. It holds the stuurgegevens and zaak
' elements common to each request and owns the PropertyChanged event. Every setter here and in the
' derived classes raises that event through RaisePropertyChanged. Derived types add their own
' elements, which the serializer writes after these two.
Imports System.ComponentModel
Imports RALVORIA.General
Imports System.Xml.Serialization

Namespace LAVSReference
    ''' <summary>
    ''' XmlInclude lists nine derived types so XmlSerializer can write or read any of them where a
    ''' LAVSRequest is declared, marking the actual type with xsi:type. A new derived request type
    ''' needs its own entry here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.interaccess.nl/ienm/lavs/portal/1_1"),  _
     XmlInclude(GetType(OpdrachtActieRequest)),  _
     XmlInclude(GetType(BijwerkenEindmetingZaakRequest)),  _
     XmlInclude(GetType(ToevoegenBijlageRequest)),  _
     XmlInclude(GetType(ToevoegenMeldingRequest)),  _
     XmlInclude(GetType(AanmakenAsbestprojectRequest)),  _
     XmlInclude(GetType(BijwerkenInventarisatieZaakRequest)),  _
     XmlInclude(GetType(BijwerkenVerwijderingZaakRequest)),  _
     XmlInclude(GetType(DownloadAsbestprojectRequest)),  _
     XmlInclude(GetType(StatusOpvragingRequest))> _
    Public Class LAVSRequest
        Implements System.ComponentModel.INotifyPropertyChanged

        Private stuurgegevensField As Stuurgegevens

        Private zaakField As zaakIdentifier

        ''' <summary>
        ''' Order 0 here and Order 1 on zaak fix stuurgegevens before zaak in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property stuurgegevens() As Stuurgegevens
            Get
                Return Me.stuurgegevensField
            End Get
            Set(ByVal value As Stuurgegevens)
                Me.stuurgegevensField = value

                Me.RaisePropertyChanged(NameOf(Me.stuurgegevens))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property zaak() As zaakIdentifier
            Get
                Return Me.zaakField
            End Get
            Set(ByVal value As zaakIdentifier)
                Me.zaakField = value

                Me.RaisePropertyChanged(NameOf(Me.zaak))
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' This is Protected because derived setters cannot use RaiseEvent on an event declared in
        ''' the base class. RaiseEvent does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
