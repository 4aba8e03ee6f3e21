' MYOB tables read: GL accounts, sales, tax codes, customer cards.
Namespace Entities
Public Enum MyobTableType
    GlAccounts
    Sales
    TaxCodes
    CustomerCards
End Enum
End Namespace
