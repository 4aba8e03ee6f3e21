' Payment-due terms exposed to COM, each carrying a MyobEnum code. Null is first, so it holds the
' default value 0, and the enum value and code differ: COD is 1 but carries "0".
Imports System.Runtime.InteropServices

Namespace Common

    <ComVisible(True)> _
    <Guid("AFB8B887-EE0C-4e72-8237-D685FBD74A0A")> _
    Public Enum MyobPaymentIsDue
        <MyobEnum("")> [Null]
        <MyobEnum("0")> COD
        <MyobEnum("1")> Prepaid
        <MyobEnum("2")> InNumberOfDays
        <MyobEnum("3")> OnDayOfMonth
        <MyobEnum("4")> NumberOfDaysAfterEndOfMonth
        <MyobEnum("5")> DayOfMonthAfterEndOfMnoth
    End Enum

End Namespace
