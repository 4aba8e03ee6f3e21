' Severity flag attached to a status update, from info to failure.
Namespace Entities
Public Enum UpdateStatusFlag
    None
    Info
    Success
    Failure
    Warning
End Enum

End Namespace
