''' <summary>
''' Adds no members and takes all its behavior from LicenseValidatorMulti, closed over
''' MyobSerialMulti.
''' </summary>
Public Class MyobSerialLicenseValidatorMulti
    Inherits LicenseValidatorMulti(Of MyobSerialMulti)
End Class
