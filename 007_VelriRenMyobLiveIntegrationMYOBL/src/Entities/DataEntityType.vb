' Kinds of record exchanged: suppliers, accounts, jobs and purchase orders.
Namespace Entities
Public Enum DataEntityType
    Supplier
    Account
    Job
    PurchaseOrder
End Enum
End Namespace
