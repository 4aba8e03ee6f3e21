Imports System.ServiceModel
Imports Cyvorix.Framework.LicenseValidator.ServiceData

''' <summary>
''' WCF client of the single-licence service; the endpoint (address, binding) comes from the
''' client section of the program's configuration file.
''' </summary>
Public Class LicenseValidationClient
    Inherits ClientBase(Of ILicenseValidation)
    Implements ILicenseValidation

    Public Sub New(endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    Public Function IsLicenseValid(ByVal licenseKey As String) As LicenseValidationResult Implements ILicenseValidation.IsLicenseValid
        Return Channel.IsLicenseValid(licenseKey)
    End Function

End Class
