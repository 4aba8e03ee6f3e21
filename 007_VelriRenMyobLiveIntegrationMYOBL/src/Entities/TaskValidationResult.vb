' Reports whether a task passed validation and, if not, why.
Namespace Entities
Public Class TaskValidationResult
    Public Property Successful As Boolean
    Public Property ErrorMessage As String
End Class
End Namespace
