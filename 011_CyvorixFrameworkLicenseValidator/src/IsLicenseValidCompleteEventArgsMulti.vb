''' <summary>
''' Hands the finished asynchronous check's result to IsLicenseValidCompleteMulti handlers.
''' </summary>
Public Class IsLicenseValidCompleteEventArgsMulti(Of T)
    Inherits EventArgs

    Public ReadOnly Property Result As LicenseValidationMultiEntity(Of T)

    Friend Sub New(result As LicenseValidationMultiEntity(Of T))
        _Result = result
    End Sub

End Class        ' IsLicenseValidCompleteEventArgsMulti
