' Stand-in for the VelriRen PSA REST 3.0 resources WebRequestEngine uses: unposted documents, accounting export and batches, invoices and their payments, companies, contacts and members.
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Public Module RestApi

    Public Function Answer(store As PsaStore, method As String, resource As String, query As Dictionary(Of String, String), body As String) As JToken
        Dim conditions As String = Nothing
        query.TryGetValue("conditions", conditions)
        Dim m As Match
        Select Case True
            Case method = "GET" AndAlso resource = "finance/accounting/unpostedinvoices"
                Return New JArray(store.UnpostedInvoices())
            Case method = "GET" AndAlso resource = "finance/accounting/unpostedexpenses"
                Return New JArray(store.Unposted("unpostedExpenses"))
            Case method = "GET" AndAlso resource = "finance/accounting/unpostedprocurement"
                Return New JArray(store.Unposted("unpostedProcurement"))
            Case method = "POST" AndAlso resource = "finance/accounting/export"
                Return Export(store, ParseBody(body))
            Case method = "POST" AndAlso resource = "finance/accounting/batches"
                Dim batch = ParseBody(body)
                Dim ids = If(TryCast(batch("processedRecordIds"), JArray), New JArray).Select(Function(i) CStr(i)).ToList()
                If ids.Count = 0 Then Throw New PsaException(400, "InvalidObject", "processedRecordIds must not be empty.")
                Return store.PostBatch(CStr(batch("batchIdentifier")), ids)
            Case method = "GET" AndAlso resource = "finance/invoices"
                Return New JArray(Filter(store.List("invoices"), conditions))
            Case method = "GET" AndAlso resource = "company/companies"
                Return New JArray(Filter(store.List("companies"), conditions))
            Case method = "GET" AndAlso resource = "system/members"
                Return New JArray(Filter(store.List("members"), conditions))
        End Select
        m = Regex.Match(resource, "^company/contacts/(\w+)$")
        If method = "GET" AndAlso m.Success Then
            Dim contact = store.List("contacts").FirstOrDefault(Function(c) CStr(c("id")) = m.Groups(1).Value)
            If contact Is Nothing Then Throw New PsaException(404, "NotFound", $"Contact {m.Groups(1).Value} was not found.")
            Return contact
        End If
        m = Regex.Match(resource, "^finance/invoices/(\w+)/payments(?:/(\w+))?$")
        If m.Success Then
            Dim invoiceId = m.Groups(1).Value
            store.Invoice(invoiceId)
            Select Case method
                Case "GET"
                    Return New JArray(Filter(New JArray(store.List("payments").Where(Function(p) CStr(p("invoice")("id")) = invoiceId)), conditions))
                Case "POST"
                    Return store.SavePayment(invoiceId, Nothing, ParseBody(body))
                Case "PUT"
                    If Not m.Groups(2).Success Then Exit Select
                    Return store.SavePayment(invoiceId, m.Groups(2).Value, ParseBody(body))
            End Select
        End If
        Throw New PsaException(404, "NotFound", $"No such resource {method} {resource}.")
    End Function

    Private Function ParseBody(body As String) As JObject
        Try
            Return CType(PsaStore.Parse(body), JObject)
        Catch ex As Newtonsoft.Json.JsonException
            Throw New PsaException(400, "InvalidObject", "The request body is not valid JSON: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The conditions the engine sends: field in (a,b), field="x", field=x and field&lt;=[date],
    ''' joined by "and". No conditions returns everything.
    ''' </summary>
    Public Function Filter(items As JArray, conditions As String) As IEnumerable(Of JToken)
        Dim result As IEnumerable(Of JToken) = items
        If String.IsNullOrWhiteSpace(conditions) Then Return result
        For Each part In Regex.Split(conditions, "\s+and\s+", RegexOptions.IgnoreCase)
            Dim m = Regex.Match(part, "^\s*(\w+)\s+in\s+\(([^)]*)\)\s*$", RegexOptions.IgnoreCase)
            If m.Success Then
                Dim field = m.Groups(1).Value
                Dim values = m.Groups(2).Value.Split(","c).Select(Function(v) v.Trim().Trim(""""c)).ToList()
                result = result.Where(Function(i) values.Contains(FieldText(i, field)))
                Continue For
            End If
            m = Regex.Match(part, "^\s*(\w+)\s*(<=|>=|=)\s*(?:""([^""]*)""|\[([^\]]*)\]|(\S+))\s*$")
            If Not m.Success Then Throw New PsaException(400, "InvalidObject", $"Cannot read the condition '{part}'.")
            Dim name = m.Groups(1).Value, op = m.Groups(2).Value
            Dim value = m.Groups(3).Value & m.Groups(4).Value & m.Groups(5).Value
            Select Case op
                Case "="
                    result = result.Where(Function(i) String.Equals(FieldText(i, name), value, StringComparison.OrdinalIgnoreCase))
                Case "<="
                    result = result.Where(Function(i) String.CompareOrdinal(FieldText(i, name), value) <= 0)
                Case ">="
                    result = result.Where(Function(i) String.CompareOrdinal(FieldText(i, name), value) >= 0)
            End Select
        Next
        Return result.ToList()
    End Function

    Private Function FieldText(item As JToken, field As String) As String
        Dim prop = CType(item, JObject).Properties().FirstOrDefault(Function(p) String.Equals(p.Name, field, StringComparison.OrdinalIgnoreCase))
        Return If(prop Is Nothing, Nothing, CStr(prop.Value))
    End Function

    ''' <summary>
    ''' Creates the accounting batch: the unposted documents up to thruDate for the kinds asked
    ''' for, with the customers and vendors they name. The batch is kept under its identifier.
    ''' </summary>
    Public Function Export(store As PsaStore, request As JObject) As JObject
        Dim identifier = CStr(request("batchIdentifier"))
        If String.IsNullOrEmpty(identifier) Then Throw New PsaException(400, "InvalidObject", "batchIdentifier is required.")
        Dim thru = Left(CStr(request("thruDate")), 10)
        Dim invoices = CBool(request("exportInvoicesFlag")), expenses = CBool(request("exportExpensesFlag")), products = CBool(request("exportProductsFlag"))
        Dim settings = CType(store.ExportSettings.DeepClone(), JObject)
        settings("glBatchID") = identifier
        settings("exportInvoices") = invoices.ToString()
        settings("exportExpenses") = expenses.ToString()
        settings("exportInventory") = products.ToString()
        Dim asBill = CStr(settings("expenseAsBillFlag")) = "True"

        Dim inRange = Function(r As JObject) String.CompareOrdinal(Left(CStr(r("documentDate")), 10), thru) <= 0
        Dim transactions = If(invoices, store.Unposted("transactions").Where(inRange).ToList(), New List(Of JObject))
        Dim expenseList = If(expenses AndAlso Not asBill, store.Unposted("expenses").Where(inRange).ToList(), New List(Of JObject))
        Dim bills = If(expenses AndAlso asBill, store.Unposted("expenseBills").Where(inRange).ToList(), New List(Of JObject))
        Dim purchases = If(products, store.Unposted("purchaseTransactions").Where(inRange).ToList(), New List(Of JObject))

        Dim companyIds = transactions.Select(Function(t) CStr(t("company")("id"))).ToList()
        Dim memberIds = expenseList.Concat(bills).Select(Function(e) CStr(e("member")("id"))).ToList()
        Dim vendorAccounts = purchases.Select(Function(p) CStr(p("vendorAccountNumber"))).ToList()

        Dim batch As New JObject From {
            {"exportSettings", settings},
            {"vendors", New JArray(store.List("vendors").Where(Function(v) (v("member") IsNot Nothing AndAlso v("member").HasValues AndAlso memberIds.Contains(CStr(v("member")("id")))) OrElse vendorAccounts.Contains(CStr(v("accountNumber")))))},
            {"customers", New JArray(store.List("customers").Where(Function(c) companyIds.Contains(CStr(c("company")("id")))))},
            {"transactions", New JArray(transactions)},
            {"expenses", New JArray(expenseList)},
            {"expenseBills", New JArray(bills)},
            {"purchaseTransactions", New JArray(purchases)},
            {"adjustmentTransactions", New JArray()},
            {"inventoryTransfers", New JArray()}}
        store.KeepExportBatch(identifier, batch)
        Return batch
    End Function

End Module
