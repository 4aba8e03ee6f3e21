' State of a running process: paused, busy or none.
Namespace Entities
Public Enum ProcessStatus
    Paused
    Busy
    None
End Enum
End Namespace
