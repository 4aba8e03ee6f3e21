' Lists the operations performed: fetching upload or download data, create, update.
Option Strict On

Namespace Entities
Public Enum ActionType
    GetUploadData
    GetDownloadData
    Create
    Update
End Enum
End Namespace
