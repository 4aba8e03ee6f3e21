Imports System.ServiceModel
Imports Cyvorix.Framework.LicenseValidator.ServiceData

''' <summary>
''' WCF client of the multi-licence service; the endpoint (address, binding) comes from the
''' client section of the program's configuration file.
''' </summary>
Public Class LicenseValidationMultiClient
    Inherits ClientBase(Of ILicenseMultiValidation)
    Implements ILicenseMultiValidation

    Public Sub New(endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    Public Function IsLicenseValid(ByVal licenseKey As String) As LicenseValidationMultiResult Implements ILicenseMultiValidation.IsLicenseValid
        Return Channel.IsLicenseValid(licenseKey)
    End Function

End Class
