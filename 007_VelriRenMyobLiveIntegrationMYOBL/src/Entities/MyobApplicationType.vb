' Picks which MYOB access route is used: ODBC or Live.
Namespace Entities
Public Enum MyobApplicationType
    MyobOdbc
    MyobLive
End Enum
End Namespace
