' Carries the outcome of one export: a status and any error text.
Namespace Entities
Public Class MyobExportResult
    Public Property ExportStatus As MyobExportStatus
    Public Property ErrorMessage As String
End Class
End Namespace
