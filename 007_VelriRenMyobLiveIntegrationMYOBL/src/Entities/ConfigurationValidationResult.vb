' Required-setting failures from connection validation; the presenter maps each to a message,
' except ValidationOk.
Namespace Entities
Public Enum ConfigurationValidationResult
    MyobFileLocationIsRequired
    MyobUserNameIsRequired
    MyobApplicationPathIsRequired
    MyobVersionIsRequired
    DatalineUsernameIsRequired
    DatalinePasswordIsRequired
    MyobLibraryFileIsRequired
    ValidationOk
End Enum
End Namespace
