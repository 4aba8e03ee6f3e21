''' <summary>
''' Bundles AccountRight SDK error objects with a free-text information string.
''' </summary>
Public Class ErrorCollection
    Public Property Errors As List(Of MYOB.AccountRight.SDK.Error)
    Public Property Information As String
End Class
