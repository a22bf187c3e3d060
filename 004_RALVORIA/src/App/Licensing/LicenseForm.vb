' Initializes the form's designer controls and hands its embedded licensing control to callers.
Namespace App.Licensing
Partial Class LicenseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function GetLicenseControl() As AxLogicNPLicensing.AxCryptoLicense
        Return AxCryptoLicense1
    End Function

End Class
End Namespace
