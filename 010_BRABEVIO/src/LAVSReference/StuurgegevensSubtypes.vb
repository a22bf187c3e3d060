Namespace LAVSReference
    ''' <summary>
    ''' The StUF message-code subtypes of Stuurgegevens named in its XmlInclude list; like
    ''' StuurgegevensDi01 they add no members.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv01 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' XmlTypeAttribute sets no TypeName, so the XML type name is the class name itself. Renaming
    ''' any of these classes therefore changes the xsi:type value that is written and expected in
    ''' StUF0301 messages.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv02 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' XmlSerializer writes a subtype instance with an xsi:type attribute that names the subtype.
    ''' On reading, it picks the class from that attribute, while the child elements stay those of
    ''' Stuurgegevens.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv03 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv04 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv05 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' SerializableAttribute is not inherited, so each subtype carries its own. Without it, binary
    ''' serialization of an object graph holding that subtype would fail, even though the base class
    ''' is serializable.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv06 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' The classes differ only in their type, so code that needs the message kind must test the
    ''' runtime type (TypeOf ... Is) rather than read a field.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv07 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv08 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv09 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' Each class sets the StUF0301 namespace on its own, so a new class must repeat it. Otherwise
    ''' its xsi:type would be qualified with a different namespace and would no longer match these
    ''' types.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv10 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv11 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv12 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv13 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLv14 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' The La classes pair one to one with the Lv classes: La01 to La14 alongside Lv01 to Lv14,
    ''' fourteen each.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa01 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa02 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa03 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa04 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa05 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa06 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa07 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa08 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa09 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa10 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa11 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa12 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa13 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLa14 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' Lk01 to Lk06 are six separate types. The combined names further down are types of their own,
    ''' so an Lk01 instance is always written as StuurgegevensLk01, never as StuurgegevensLk01Lk05.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk01 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk02 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk03 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk04 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk05 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk06 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' The combined name is used unchanged as the XML type name, so incoming xsi:type values must
    ''' read literally StuurgegevensLk01Lk05 or StuurgegevensLk02Lk06 to map onto these classes.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk01Lk05 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensLk02Lk06 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' Sa01 to Sa04, Sh01, Du01, Du02 and Di02 follow the same one-line pattern: no members, the
    ''' same two attributes and the same namespace.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensSa01 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensSa02 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensSa03 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensSa04 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensSh01 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensDu01 : Inherits Stuurgegevens : End Class
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensDu02 : Inherits Stuurgegevens : End Class
    ''' <summary>
    ''' A new message code is added as one more line in this exact form; only the class name
    ''' changes, because that name is everything that tells the subtypes apart in XML.
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")> Public Class StuurgegevensDi02 : Inherits Stuurgegevens : End Class
End Namespace
