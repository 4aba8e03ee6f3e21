' Purchase statuses with MyobEnum codes. Null is value 0, so Quote is 1 though its code is "Q",
' and Debit uses two letters, "DR".
Imports System.Runtime.InteropServices

Namespace Common

    <ComVisible(True)> _
    <Guid("8FE8A325-49CE-42dd-9162-D896CF7B702A")> _
    Public Enum MyobPurchaseStatus
        <MyobEnum("")> [Null]
        <MyobEnum("Q")> Quote
        <MyobEnum("O")> Order
        <MyobEnum("B")> Bill
        <MyobEnum("DR")> Debit
    End Enum

End Namespace
