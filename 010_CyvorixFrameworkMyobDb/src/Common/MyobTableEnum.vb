' MYOB import tables exposed to COM, each tagged through MyobTableInformation with a table name, a
' number from 1 to 7 and a flag. Values are set explicitly from 0 to 30, so each member's integer
' does not depend on its place in the list. The flag is True for seventeen transaction-style
' tables, such as journals, sales, purchases, payments and timesheets, and False for the other
' fourteen.
Imports System.Runtime.InteropServices

Namespace Common

    <ComVisible(True)> _
    <Guid("DF9793D5-080D-4f89-8844-FF93E094EF2F")> _
    Public Enum MyobTableEnum
        <MyobTableInformation("Import_Account_Budgets", 3, False)> AccountBudgets = 0
        <MyobTableInformation("Import_Accounts", 2, False)> Accounts = 1
        <MyobTableInformation("Import_Activities", 3, False)> Activities = 2
        ''' <summary>
        ''' ActivitySlips carries 6 like most flagged tables yet is False, so the flag cannot be
        ''' inferred from the number.
        ''' </summary>
        <MyobTableInformation("Import_Activity_Slips", 6, False)> ActivitySlips = 3
        <MyobTableInformation("Import_Consolidated_TaxCodes", 1, False)> ConsolidatedTaxCodes = 4
        <MyobTableInformation("Import_Contact_Log", 5, False)> ContactLog = 5
        <MyobTableInformation("Import_Custom_List", 1, False)> CustomList = 6
        <MyobTableInformation("Import_Customer_Cards", 4, False)> CustomerCards = 7
        <MyobTableInformation("Import_Employee_Cards", 4, False)> EmployeeCards = 8
        <MyobTableInformation("Import_General_Journals", 6, True)> GeneralJournals = 9
        <MyobTableInformation("Import_Inventory_Adjustments", 6, True)> InventoryAdjustments = 10
        <MyobTableInformation("Import_Item_Purchases", 6, True)> ItemPurchases = 11
        <MyobTableInformation("Import_Item_Sales", 6, True)> ItemSales = 12
        <MyobTableInformation("Import_Items", 3, False)> Items = 13
        <MyobTableInformation("Import_Jobs", 5, False)> Jobs = 14
        <MyobTableInformation("Import_Miscellaneous_Purchases", 6, True)> MiscellaneousPurchases = 15
        <MyobTableInformation("Import_Miscellaneous_Sales", 6, True)> MiscellaneousSales = 16
        <MyobTableInformation("Import_NonConsolidated_TaxCodes", 3, False)> NonConsolidatedTaxCodes = 17
        ''' <summary>
        ''' PayBills and ReceivePayments are the only members that carry 7, the highest number in
        ''' the list.
        ''' </summary>
        <MyobTableInformation("Import_Pay_Bills", 7, True)> PayBills = 18
        <MyobTableInformation("Import_Personal_Cards", 4, False)> PersonalCards = 19
        <MyobTableInformation("Import_Professional_Purchases", 6, True)> ProfessionalPurchases = 20
        <MyobTableInformation("Import_Professional_Sales", 6, True)> ProfessionalSales = 21
        <MyobTableInformation("Import_Receive_Money", 6, True)> ReceiveMoney = 22
        <MyobTableInformation("Import_Receive_Payments", 7, True)> ReceivePayments = 23
        <MyobTableInformation("Import_Service_Purchases", 6, True)> ServicePurchases = 24
        <MyobTableInformation("Import_Service_Sales", 6, True)> ServiceSales = 25
        <MyobTableInformation("Import_Spend_Money", 6, True)> SpendMoney = 26
        <MyobTableInformation("Import_Supplier_Cards", 4, False)> SupplierCards = 27
        <MyobTableInformation("Import_TimeBilling_Sales", 6, True)> TimeBillingSales = 28
        <MyobTableInformation("Import_Transaction_Journals", 6, True)> TransactionJournals = 29
        ''' <summary>
        ''' Timesheets holds 30, the highest value, and comes after TransactionJournals; a new
        ''' member taking 31 leaves existing values untouched.
        ''' </summary>
        <MyobTableInformation("Import_Timesheets", 6, True)> Timesheets = 30
    End Enum

End Namespace
