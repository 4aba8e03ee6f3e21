' Connection outcome to a data source: none, succeeded or failed.
Namespace Entities
Public Enum DataSourceConnectionStatus
    None
    Successful
    Failed
End Enum
End Namespace
