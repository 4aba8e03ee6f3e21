Imports System.Data.Odbc
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports VelriRen.MyobLiveIntegration.CW

''' <summary>
''' The lookups the PSA validators make, read from the company file over its open ODBC connection.
''' </summary>
Public Class MyobFileRepository
    Implements IRepository

    ''' <summary>
    ''' The connection comes from the caller and is shared by every lookup. This class neither opens
    ''' nor closes it.
    ''' </summary>
    Private ReadOnly _Conn As MyobFileConnection

    Public Sub New(ByVal oConn As MyobFileConnection)
        _Conn = oConn
    End Sub

    ''' <summary>
    ''' This helper is shared by every Exists lookup. The sql must be a COUNT query with a single
    ''' "?" placeholder. ODBC binds parameters by position, so the name "value" has no effect. Any
    ''' count of one or more returns True, and zero returns False.
    ''' </summary>
    Private Function Exists(ByVal sql As String, ByVal value As Object) As Boolean
        Using command As New OdbcCommand(sql)
            command.Parameters.AddWithValue("value", value)
            Return _Conn.ReadScalarInt32(command) > 0
        End Using
    End Function

    ''' <summary>
    ''' Returns Nothing when no item has that number. When several rows match, only the first one is
    ''' used.
    ''' </summary>
    Public Function GetItem(ByVal _itemID As String) As Item Implements IRepository.GetItem
        Using command As New OdbcCommand("SELECT ItemNumber, ItemName FROM Items WHERE ItemNumber = ?")
            command.Parameters.AddWithValue("value", _itemID)
            Dim rows = _Conn.ReadDataTable(command).Rows
            If rows.Count = 0 Then Return Nothing
            ' Convert.ToString turns a DBNull name into an empty string, where CStr on DBNull
            ' would throw.
            Return New Item With {.Number = CStr(rows(0)("ItemNumber")), .Name = Convert.ToString(rows(0)("ItemName"))}
        End Using
    End Function

    Public Function ExistsCustomer(ByVal Code As String) As Boolean Implements IRepository.ExistsCustomer
        Return Exists("SELECT COUNT(*) FROM Customers WHERE CardIdentification = ?", Code)
    End Function

    Public Function ExistsEmployee(ByVal Code As String) As Boolean Implements IRepository.ExistsEmployee
        ' Employees are counted in Cards, limited to CardTypeID 'E'. Customers and suppliers are
        ' counted in their own tables.
        Return Exists("SELECT COUNT(*) FROM Cards WHERE CardTypeID = 'E' AND CardIdentification = ?", Code)
    End Function

    Public Function ExistsSupplier(ByVal Code As String) As Boolean Implements IRepository.ExistsSupplier
        Return Exists("SELECT COUNT(*) FROM Suppliers WHERE CardIdentification = ?", Code)
    End Function

    ''' <summary>
    ''' Jobs are matched on JobNumber, not on a card identification.
    ''' </summary>
    Public Function ExistsJob(ByVal Code As String) As Boolean Implements IRepository.ExistsJob
        Return Exists("SELECT COUNT(*) FROM Jobs WHERE JobNumber = ?", Code)
    End Function

    ''' <summary>The company file keeps account numbers as integers: "4-1000" is looked up as 41000.</summary>
    Public Function ExistsAccount(ByVal Code As String) As Boolean Implements IRepository.ExistsAccount
        ' A code that AccountCodeToInteger rejects with MyobValidationException counts as not
        ' found rather than failing the validation. Any other exception still propagates to the
        ' caller.
        Try
            Return Exists("SELECT COUNT(*) FROM Accounts WHERE AccountNumber = ?", MyobConnectionBase.AccountCodeToInteger(Code))
        Catch ex As MyobValidationException
            Return False
        End Try
    End Function

    Public Function ExistsItem(ByVal Code As String) As Boolean Implements IRepository.ExistsItem
        Return Exists("SELECT COUNT(*) FROM Items WHERE ItemNumber = ?", Code)
    End Function

    Public Function ExistsInvoice(ByVal Code As String) As Boolean Implements IRepository.ExistsInvoice
        ' Invoices are checked against Sales by InvoiceNumber only, whatever the sale's status.
        Return Exists("SELECT COUNT(*) FROM Sales WHERE InvoiceNumber = ?", Code)
    End Function

End Class
