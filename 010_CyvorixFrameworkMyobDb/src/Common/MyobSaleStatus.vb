' Sale statuses laid out like MyobPurchaseStatus, with Invoice ("I") and Credit ("CR") in place of
' Bill and Debit.
Imports System.Runtime.InteropServices

Namespace Common

  <ComVisible(True)> _
  <Guid("7B30E5DF-48BC-468b-A431-3989732A6061")> _
  Public Enum MyobSaleStatus
    <MyobEnum("")> [Null]
    <MyobEnum("Q")> Quote
    <MyobEnum("O")> Order
    <MyobEnum("I")> Invoice
    <MyobEnum("CR")> Credit
  End Enum

End Namespace
