' Message severity, mapped to a MessageBox icon by MessageView.
Namespace Views
Public Enum MessageType
    Information
    Warning
    [Error]
    Question
End Enum
End Namespace
