''' <summary>
''' Carries LicenseValue, where the validator caches its encrypted, serialised result.
''' </summary>
Public Interface ILicenseConfiguration

    Property LicenseValue() As String

End Interface        ' ILicenseConfiguration
