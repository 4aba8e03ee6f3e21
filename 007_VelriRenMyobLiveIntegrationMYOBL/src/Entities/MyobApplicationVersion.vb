' Supported MYOB product versions; numbering starts at 1, so zero, the Integer default, matches no
' member.
Namespace Entities
Public Enum MyobApplicationVersion
    Enterprise6 = 1
    Enterprise65 = 2
    Premier12 = 3
    Premier125 = 4
    Accounting18 = 5
    Accounting185 = 6
    Enterprise19 = 7
    Premier19 = 8
    Accounting19 = 9
    AccountRightLive = 10
End Enum
End Namespace
