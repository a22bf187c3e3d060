''' <summary>
''' Form class with no members or handlers declared in its body.
''' </summary>
Public Class CryptoLicensingControlForm

End Class
