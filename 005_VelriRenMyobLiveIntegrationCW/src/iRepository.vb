' Declares the lookups a data source must supply: fetch one inventory Item by ID, or report by
' code whether a customer, employee, supplier, job, account, item or invoice exists.
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory

Public Interface IRepository

       Function GetItem(_itemID As String) As Item

       Function ExistsCustomer(Code As String) As Boolean
	Function ExistsEmployee(Code As String) As Boolean
	Function ExistsSupplier(Code As String) As Boolean
	Function ExistsJob(Code As String) As Boolean
       Function ExistsAccount(Code As String) As Boolean
       Function ExistsItem(Code As String) As Boolean
	Function ExistsInvoice(Code As String) As Boolean
End Interface
