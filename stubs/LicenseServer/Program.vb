' Stand-in for the licence web service (endpoint "Cyvorix.LicenseValidation.CWise"): hosts the
' ILicenseValidation and ILicenseMultiValidation contracts on 127.0.0.1 and refuses every key.
Imports System.ServiceModel
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.LicenseValidator.ServiceData

''' <summary>
''' This server has issued no licence, so every key is answered as not valid with no expiry date
''' (Date.MinValue, which the programs show as "has not issued a license").
''' </summary>
<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class RefusingLicenseService
    Implements ILicenseValidation, ILicenseMultiValidation

    Public Function IsLicenseValid(licenseKey As String) As LicenseValidationResult Implements ILicenseValidation.IsLicenseValid
        Console.WriteLine("{0:u} ILicenseValidation.IsLicenseValid '{1}': refused", DateTime.UtcNow, licenseKey)
        Return New LicenseValidationResult With {.IsValid = False, .ExpiryDateUtc = DateTime.MinValue}
    End Function

    Public Function IsLicenseValidMulti(licenseKey As String) As LicenseValidationMultiResult Implements ILicenseMultiValidation.IsLicenseValid
        Console.WriteLine("{0:u} ILicenseMultiValidation.IsLicenseValid '{1}': refused", DateTime.UtcNow, licenseKey)
        Return New LicenseValidationMultiResult With {.IsValid = False, .ExpiryDateUtc = DateTime.MinValue, .IsMultiConfig = False}
    End Function

End Class

Module Program

    ''' <summary>
    ''' Usage: LicenseServer.exe PORT. Serves ILicenseValidation and ILicenseMultiValidation at
    ''' http://127.0.0.1:PORT/LicenseValidation/ over BasicHttpBinding (told apart by SOAP action).
    ''' </summary>
    Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 8741)
        Dim host As New ServiceHost(New RefusingLicenseService(), New Uri(String.Format("http://127.0.0.1:{0}/LicenseValidation/", port)))
        ' Exact host name comparison keeps the listener on 127.0.0.1 instead of every interface.
        Dim binding As New BasicHttpBinding() With {.HostNameComparisonMode = HostNameComparisonMode.Exact}
        host.AddServiceEndpoint(GetType(ILicenseValidation), binding, "")
        host.AddServiceEndpoint(GetType(ILicenseMultiValidation), binding, "")
        host.Open()
        Console.WriteLine("Licence server stand-in listening on http://127.0.0.1:{0}/LicenseValidation/ (refuses every key)", port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
