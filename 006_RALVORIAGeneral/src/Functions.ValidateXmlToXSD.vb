' Validates an XML file against an XSD and returns the messages the ValidationErrorCollector
' gathered. XmlResolver is set to Nothing before Load, so the document resolves no external
' resources. When loading or adding the schema fails, the result is a two-element array with the
' exception message at index 1 and Nothing at index 0.
Imports System.Xml
Imports System.Xml.Schema

Partial Public Class RALVORIA_General_Functions

    Public Function ValidateXmlToXSD(ByVal XmlFile As String, ByVal XsdFile As String) As String()
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        Dim lValidator As SchemaValidation.ValidationErrorCollector
        Try
            xmlDoc.Load(XmlFile)
        Catch ex As Exception
            Dim lsError(1) As String
            lsError(1) = ex.Message
            Return lsError
        End Try
        lValidator = New SchemaValidation.ValidationErrorCollector
        Try
            xmlDoc.Schemas.Add(Nothing, XsdFile)
            xmlDoc.Validate(AddressOf lValidator.HandleValidationEvent)
        Catch ex As Exception
            Dim lsError(1) As String
            lsError(1) = ex.Message
            Return lsError
        End Try
        Return lValidator.GetErrorMessages()
    End Function

End Class
