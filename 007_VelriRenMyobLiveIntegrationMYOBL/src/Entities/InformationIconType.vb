' Icon severity for information messages, from none up to errors.
Namespace Entities
Public Enum InformationIconType
    None
    Information
    Warning
    Errors
End Enum
End Namespace
