Partial Public Class WebRequestEngine

    ' The predicates ConvertJSONtoXML_Batches passes to List.Find: each matches a batch entry
    ' with the record fetched for it.

    Partial Public Class _transaction
        Public Function FindInvoiceMatch(ByVal oInvoice As _invoice) As Boolean
            Return oInvoice.invoiceNumber = documentNumber
        End Function

        Public Function FindInvoicedCompany(ByVal oCompany As _company) As Boolean
            Return company IsNot Nothing AndAlso oCompany.id = company.id
        End Function
    End Class

    Partial Public Class _expense
        Public Function FindExpenseMatch(ByVal oExpense As _unpostedexpense) As Boolean
            Return oExpense.id = id
        End Function
    End Class

    Partial Public Class _ExpenseBills
        ''' <summary>A bill gathers one member's expenses, so it matches that member's first unposted expense.</summary>
        Public Function FindExpenseBillMatch(ByVal oExpense As _unpostedexpense) As Boolean
            Return member IsNot Nothing AndAlso oExpense.member IsNot Nothing AndAlso oExpense.member.id = member.id
        End Function
    End Class

    Partial Public Class _expensebilldetail
        Public Function FindExpenseBillDetailMatch(ByVal oExpense As _unpostedexpense) As Boolean
            Return id.Contains(oExpense.id)
        End Function

        Public Function FindInvoicedCompany(ByVal oCompany As _company) As Boolean
            Return company IsNot Nothing AndAlso oCompany.id = company.id
        End Function
    End Class

    Partial Public Class _purchasetransaction
        Public Function FindVendorMatch(ByVal oVendor As _vendor) As Boolean
            Return oVendor.accountNumber = vendorAccountNumber
        End Function

        Public Function FindCustomer(ByVal oCompany As _company) As Boolean
            Return company IsNot Nothing AndAlso oCompany.id = company.id
        End Function
    End Class

    Partial Public Class _purchasedetail
        Public Function FindProcurementMatch(ByVal oProcurement As _unpostedprocurement) As Boolean
            Return oProcurement.id = id
        End Function
    End Class

    ''' <summary>
    ''' Expenses are an employee's, so their address is the PSA owner's own company: the one whose
    ''' identifier is the company the engine signs in with.
    ''' </summary>
    Private Function FindExpenseCompany(ByVal oCompany As _company) As Boolean
        Return String.Equals(oCompany.identifier, _WebRequestSettings.CompanyName, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
