' Subclass of Stuurgegevens that adds no members and only places its XML type in the StUF
' namespace given below, so its content is exactly what Stuurgegevens defines.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace LAVSReference
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.egem.nl/StUF/StUF0301")>  _
    Public Class StuurgegevensDi01
        Inherits Stuurgegevens
    End Class

End Namespace
