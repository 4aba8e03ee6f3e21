''' <summary>
''' Fixes the generic LicenseValidator to MyobSerial keys and adds no members.
''' </summary>
Public Class MyobSerialLicenseValidator
    Inherits LicenseValidator(Of MyobSerial)
End Class
