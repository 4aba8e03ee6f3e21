' Export state of a record to MYOB, including validation outcomes.
Namespace Entities
Public Enum MyobExportStatus
    NotExported
    Exported
    ExportFailed
    ValidationErrors
    ValidationWarnings
End Enum
End Namespace
