Imports System.Runtime.Serialization

Namespace ServiceData

    ''' <summary>
    ''' The licence service's answer to ILicenseValidation.IsLicenseValid.
    ''' </summary>
    <DataContract()>
    Public Class LicenseValidationResult

        <DataMember()>
        Public Property IsValid As Boolean

        <DataMember()>
        Public Property ExpiryDateUtc As DateTime

    End Class

    ''' <summary>
    ''' The licence service's answer to ILicenseMultiValidation.IsLicenseValid; IsMultiConfig
    ''' tells whether the licence allows several configuration profiles.
    ''' </summary>
    <DataContract()>
    Public Class LicenseValidationMultiResult

        <DataMember()>
        Public Property IsValid As Boolean

        <DataMember()>
        Public Property ExpiryDateUtc As DateTime

        <DataMember()>
        Public Property IsMultiConfig As Boolean

    End Class

End Namespace
