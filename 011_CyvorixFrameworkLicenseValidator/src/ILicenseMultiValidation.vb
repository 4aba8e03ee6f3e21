' Declares the WCF contract for a licence check whose reply includes a multi-configuration flag.
' Sessions are not allowed, so each call stands alone.
Imports Cyvorix.Framework.LicenseValidator.ServiceData

<System.ServiceModel.ServiceContract(
    Namespace:="http://licensing.example/LicenseValidation",
    SessionMode:=System.ServiceModel.SessionMode.NotAllowed,
    ConfigurationName:="ILicenseMultiValidation")>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>
Public Interface ILicenseMultiValidation

    ''' <summary>
    ''' The validator sends the key's ToString text and copies IsValid, ExpiryDateUtc and
    ''' IsMultiConfig from the reply.
    ''' </summary>
    <System.ServiceModel.OperationContract(
        Action:="http://licensing.example/LicenseValidation/ILicenseMultiValidation/IsLicenseValid",
        ReplyAction:="http://licensing.example/LicenseValidation/ILicenseMultiValidation/IsLicenseValidResponse")> _
    Function IsLicenseValid(ByVal licenseKey As String) As Cyvorix.Framework.LicenseValidator.ServiceData.LicenseValidationMultiResult

End Interface
