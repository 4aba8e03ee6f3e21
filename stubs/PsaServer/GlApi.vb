' Stand-in for the VelriRen PSA GL 2.5 calls (GeneralLedger.aspx?method=...): the same records as the REST resources, answered as XML.
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq

Public Module GlApi

    Public Function Answer(store As PsaStore, method As String, params As Dictionary(Of String, String)) As String
        Select Case method
            Case "GetUnpostedInvoices"
                Dim table As New XElement("table", New XAttribute("name", "UnpostedInvoices"))
                For Each u In store.UnpostedInvoices()
                    table.Add(New XElement("row",
                        New XElement("Invoice_Number", CStr(u("invoiceNumber"))), New XElement("Date_Invoice", CStr(u("invoiceDate"))),
                        New XElement("GL_Entry_RecID", CStr(u("id"))), New XElement("GL_Amount", CStr(u("total"))),
                        New XElement("Company_Name", CStr(u("company")("name")))))
                Next
                Return New XElement("PsaData", table).ToString()
            Case "CreateBatch"
                Dim batch = RestApi.Export(store, New JObject From {
                    {"batchIdentifier", Param(params, "GLBatchID")}, {"thruDate", Param(params, "ThruDate")},
                    {"exportInvoicesFlag", Param(params, "InvoiceOption") = "True"}, {"exportExpensesFlag", Param(params, "ExpenseOption") = "True"},
                    {"exportProductsFlag", Param(params, "ExportInventory") = "True"}})
                Return "<?xml version=""1.0"" encoding=""utf-8""?>" & GLExport(store, batch).ToString(SaveOptions.DisableFormatting)
            Case "UpdateBatch"
                Dim ids = Param(params, "GLEntryRecIDList").Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(i) i.Trim()).ToList()
                If ids.Count = 0 Then Throw New PsaException(400, "InvalidObject", "GLEntryRecIDList must not be empty.")
                Dim posted = store.PostBatch(Param(params, "GLBatchID"), ids)
                Return New XElement("UpdateBatch", New XAttribute("GLBatchID", CStr(posted("id"))), New XAttribute("ProcessedRecordIds", String.Join(",", ids))).ToString()
            Case "UpdateInvoicePayment"
                Dim invoice = store.List("invoices").FirstOrDefault(Function(i) CStr(i("invoiceNumber")) = Param(params, "InvoiceNumber"))
                If invoice Is Nothing Then Throw New PsaException(404, "NotFound", $"Invoice {Param(params, "InvoiceNumber")} was not found.")
                Dim existing = store.List("payments").FirstOrDefault(Function(p) CStr(p("invoice")("id")) = CStr(invoice("id")) AndAlso CStr(p("type")) = "P")
                Dim payment = store.SavePayment(CStr(invoice("id")), If(existing Is Nothing, Nothing, CStr(existing("id"))),
                    New JObject From {{"amount", Param(params, "PaidAmount")}, {"type", "P"}, {"paymentDate", Param(params, "DatePaid")}})
                Return Element("InvoicePayment", payment).ToString()
            Case "GetInvoiceByInvoiceNumber"
                Dim invoice = store.List("invoices").FirstOrDefault(Function(i) CStr(i("invoiceNumber")) = Param(params, "invoiceNumber"))
                If invoice Is Nothing Then Throw New PsaException(404, "NotFound", $"Invoice {Param(params, "invoiceNumber")} was not found.")
                Return Element("Invoice", CType(invoice, JObject)).ToString()
        End Select
        Throw New PsaException(400, "InvalidObject", $"Unknown method '{method}'.")
    End Function

    Private Function Param(params As Dictionary(Of String, String), name As String) As String
        Dim value As String = Nothing
        If Not params.TryGetValue(name, value) Then Throw New PsaException(400, "InvalidObject", $"Parameter {name} is missing.")
        Return value
    End Function

    ''' <summary>The batch as the GLExport document the 2.5 CreateBatch returns.</summary>
    Private Function GLExport(store As PsaStore, batch As JObject) As XElement
        Dim s = CType(batch("exportSettings"), JObject)
        Dim root As New XElement("GLExport",
            New XAttribute("CogsOption", CStr(s("cogsFlag"))), New XAttribute("SalesTaxOption", CStr(s("salesTaxFlag"))),
            New XAttribute("SalesTaxGroupsOption", CStr(s("salesTaxGroupsFlag"))), New XAttribute("InventoryPostOption", CStr(s("inventoryPostFlag"))),
            New XAttribute("ExpenseAsBillOption", CStr(s("expenseAsBillFlag"))), New XAttribute("ExpenseSummaryOption", CStr(s("expenseSummaryFlag"))),
            New XAttribute("ExportInvoices", CStr(s("exportInvoices"))), New XAttribute("ExportExpenses", CStr(s("exportExpenses"))),
            New XAttribute("ExportInventory", CStr(s("exportInventory"))), New XAttribute("GLBatchID", CStr(s("glBatchID"))))
        root.Add(Section("Vendors", "Vendor", batch("vendors"), Nothing, Nothing))
        root.Add(Section("Customers", "Customer", batch("customers"), Nothing, Nothing))
        root.Add(Section("Transactions", "Transaction", batch("transactions"), "detail", "Detail"))
        root.Add(Section("Expenses", "Expense", batch("expenses"), "offset", "Offset"))
        root.Add(Section("ExpenseBills", "ExpenseTransaction", batch("expenseBills"), "detail", "ExpenseBillDetail"))
        root.Add(Section("PurchaseTransactions", "PurchaseTransaction", batch("purchaseTransactions"), "purchaseDetail", "PurchaseDetail"))
        ' A purchase is named by the supplier whose account it carries.
        For Each purchase In root.Element("PurchaseTransactions").Elements()
            Dim supplier = batch("vendors").FirstOrDefault(Function(v) CStr(v("accountNumber")) = CStr(purchase.Attribute("VendorAccountNumber")))
            purchase.SetAttributeValue("VendorName", If(supplier Is Nothing OrElse Not supplier("vendor").HasValues, "", CStr(supplier("vendor")("identifier"))))
        Next
        ' A vendor's contact names, from the contact it refers to (empty without one), as the 3.0 conversion looks them up.
        For Each pair In root.Element("Vendors").Elements().Zip(batch("vendors"), Function(e, v) New With {e, v})
            Dim contact = If(pair.v("contact").HasValues, store.List("contacts").FirstOrDefault(Function(c) CStr(c("id")) = CStr(pair.v("contact")("id"))), Nothing)
            pair.e.SetAttributeValue("LastName", If(contact Is Nothing, "", CStr(contact("lastName"))))
            pair.e.SetAttributeValue("FirstName", If(contact Is Nothing, "", CStr(contact("firstName"))))
        Next
        Return root
    End Function

    Private Function Section(name As String, itemName As String, items As JToken, childProperty As String, childName As String) As XElement
        Dim sectionElement As New XElement(name)
        For Each item As JObject In items
            Dim itemElement = Element(itemName, item)
            If childProperty IsNot Nothing AndAlso item(childProperty) IsNot Nothing Then
                For Each child In If(TypeOf item(childProperty) Is JArray, item(childProperty), New JArray(item(childProperty)))
                    itemElement.Add(Element(childName, CType(child, JObject)))
                Next
            End If
            sectionElement.Add(itemElement)
        Next
        Return sectionElement
    End Function

    ''' <summary>
    ''' The names that the 3.0 path's conversion into this document (WebRequestEngine_Class in the CW library) gives
    ''' a record's own values beside its properties' names, by element: name=path of the value in the record.
    ''' </summary>
    Private ReadOnly ConversionNames As New Dictionary(Of String, String()) From {
        {"Vendor", {"BillingTermsRecID=billingTerms.id"}},
        {"Customer", {"ContactName=contact.name", "ContactRecID=contact.id", "SiteName=site.name", "SiteRecID=site.id",
                      "BillingTermsRecID=billingTerms.id", "TaxCodeRecID=taxCode.id", "CurrencyRecID=currency.id"}},
        {"Transaction", {"BillingTermsRecID=billingTerms.id", "InvoiceRecID=id", "CurrencyRecID=currency.id"}},
        {"Detail", {"CurrencyRecID=currency.id", "TaxGroup=taxCode.name", "IsTaxable=taxableFlag", "Class=glClass",
                    "ItemRecID=item.id", "ProductRecID=product.id"}},
        {"Expense", {"CurrencyID=currency.symbol", "CurrencyRecID=currency.id", "ExpenseTypeRecID=expenseType.id"}},
        {"ExpenseTransaction", {"CurrencyID=currency.symbol", "CurrencyRecID=currency.id"}},
        {"ExpenseBillDetail", {"CurrencyID=currency.symbol", "CurrencyRecID=currency.id"}},
        {"PurchaseTransaction", {"CurrencyRecID=currency.id", "BillingTermsRecID=billingTerms.id"}},
        {"PurchaseDetail", {"CurrencyRecID=currency.id"}}}

    ''' <summary>One element whose attributes are the record's values: references give their name or identifier.</summary>
    Private Function Element(name As String, record As JObject) As XElement
        Dim result As New XElement(name)
        Dim add = Sub(attribute As String, value As String)
                      If result.Attribute(attribute) Is Nothing Then result.Add(New XAttribute(attribute, If(value, "")))
                  End Sub
        For Each pair In If(ConversionNames.ContainsKey(name), ConversionNames(name), New String() {})
            add(pair.Split("="c)(0), CStr(record.SelectToken(pair.Split("="c)(1))))
        Next
        For Each prop In record.Properties()
            Dim key = Char.ToUpper(prop.Name(0)) & prop.Name.Substring(1).Replace("Flag", "")
            Select Case prop.Value.Type
                Case JTokenType.Object
                    Dim o = CType(prop.Value, JObject)
                    Select Case prop.Name
                        Case "company" : add("CompanyName", CStr(o("identifier"))) : add("CompanyRecID", CStr(o("id")))
                        Case "member" : add("MemberID", CStr(o("identifier"))) : add("MemberRecID", CStr(o("id")))
                        Case "vendor" : add("VendorName", CStr(o("identifier")))
                        Case "currency" : add("CurrencyID", CStr(o("isoCode")))
                        Case "item" : add("ItemID", CStr(o("identifier")))
                        Case "project" : add("ProjectName", CStr(o("name")))
                        Case "offset"
                        Case Else : add(key, CStr(If(o("name"), o("identifier"))))
                    End Select
                Case JTokenType.Array
                    If prop.Name = "id" Then add("GLEntryRecID", String.Join(",", prop.Value.Select(Function(v) CStr(v))))
                    ' Tax levels as the 3.0 conversion names them: a line's, and a header's past level 1, carry the level number.
                    If prop.Name = "taxLevels" AndAlso {"Customer", "Transaction", "Detail"}.Contains(name) Then
                        If name <> "Customer" Then add("TaxLevels", CStr(prop.Value.Count()))
                        For Each level In prop.Value
                            Dim n = If(name = "Detail" OrElse CStr(level("taxLevel")) <> "1", CStr(level("taxLevel")), "")
                            add("TaxRate" & n, CStr(level("taxRate"))) : add("TaxCodeXref" & n, CStr(level("taxCodeXref")))
                            add("AgencyXref" & n, CStr(level("agencyXref"))) : add("TaxLevel" & n, CStr(level("taxLevel")))
                        Next
                    End If
                Case JTokenType.Null
                    Select Case prop.Name
                        Case "item" : add("ItemID", "")
                        Case "member" : add("MemberID", "") : add("MemberRecID", "")
                        Case "company" : add("CompanyName", "") : add("CompanyRecID", "")
                        Case "project" : add("ProjectName", "")
                        Case Else : add(key, "")
                    End Select
                Case Else
                    If prop.Name = "id" Then
                        add("GLEntryRecID", CStr(If(record("glEntryIds"), prop.Value)))
                    Else
                        add(key, CStr(prop.Value))
                    End If
            End Select
        Next
        If name = "Vendor" AndAlso record("member").HasValues AndAlso result.Attribute("VendorName") Is Nothing Then add("VendorName", CStr(record("member")("identifier")))
        Return result
    End Function

End Module
