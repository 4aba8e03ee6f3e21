' Declares the WCF contract for a single licence check by key string. Sessions are not allowed, so
' no state carries between calls.
Imports Cyvorix.Framework.LicenseValidator.ServiceData

<System.ServiceModel.ServiceContract(
    Namespace:="http://licensing.example/LicenseValidation",
    SessionMode:=System.ServiceModel.SessionMode.NotAllowed,
    ConfigurationName:="ILicenseValidation")>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>
Public Interface ILicenseValidation

    ''' <summary>
    ''' Action and ReplyAction identify the SOAP messages, so they must match the service's
    ''' operation for dispatch to succeed.
    ''' </summary>
    <System.ServiceModel.OperationContract(
        Action:="http://licensing.example/LicenseValidation/ILicenseValidation/IsLicenseValid",
        ReplyAction:="http://licensing.example/LicenseValidation/ILicenseValidation/IsLicenseValidResponse")> _
    Function IsLicenseValid(ByVal licenseKey As String) As Cyvorix.Framework.LicenseValidator.ServiceData.LicenseValidationResult

End Interface
