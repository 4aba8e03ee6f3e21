''' <summary>
''' Wraps a single error message string for an export.
''' </summary>
Public Class ExportErrorMessages
    Public Property ErrorMessage As String
End Class
