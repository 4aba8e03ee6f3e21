' Builds a single XML export document, rooted at GLExport, from an accounting batch supplied as
' JSON, and enriches it with data fetched through REST calls. The three option switches in the
' parameters decide which lists are fetched before the batch is parsed: unposted invoices,
' unposted expenses and unposted procurement. Company ids referenced anywhere in the batch are
' gathered so BuildCompanies can load their address records, which are then filled in from each
' company's default contact. The writer then emits Vendors, Customers, Transactions, Expenses,
' ExpenseBills and PurchaseTransactions in that fixed order, mixing explicit attributes with
' attributes copied from each record's public properties by reflection.
Imports VelriRen.MyobLiveIntegration.LoggerWriteXMLData
Imports System.Data
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports Newtonsoft.Json

Partial Public Class WebRequestEngine


    ''' <summary>
    ''' Returns the batch as XML text with every "Flag" substring removed. jsonbatchdoc holds the
    ''' batch to convert, and jsonbody is only forwarded to the three unposted-list calls; both are
    ''' ByRef, but neither is reassigned here. A failure inside any record section is rethrown with
    ''' that record's number, so one bad record aborts the whole conversion and no partial XML is
    ''' returned.
    ''' </summary>
    Function ConvertJSONtoXML_Batches(ByVal parameters As IDictionary, ByRef jsonbatchdoc As String, ByRef jsonbody As String) As String
        Dim invoiceoption As String
        Dim expenseoption As String
        Dim exportinventory As String
        Dim xmlbatch As String
        ' These lists stay Nothing until their option or lookup fills them. Later sections call
        ' Find on them directly, so each list must be loaded whenever the batch holds records that
        ' read it.
        Dim abatch As CWJSON_ACCOUNTINGBATCH = Nothing
        Dim myob_companyfiles As List(Of _company) = Nothing
        Dim unpostedexpenses As List(Of _unpostedexpense) = Nothing
        Dim cwinvoices As List(Of _invoice) = Nothing
        Dim cwprocurements As List(Of _unpostedprocurement) = Nothing
        Dim cwinvoiceexceptions As List(Of _unpostedinvoice) = Nothing

        ' Each option is read from the dictionary and turned into a string, so a Boolean True and
        ' the text "True" both enable the option. Any other value leaves it off.
        invoiceoption = parameters("InvoiceOption")
        expenseoption = parameters("ExpenseOption")
        exportinventory = parameters("ExportInventory")
        Try
            ' Shared by the vendor and customer sections: it holds the company id of the record
            ' being written, and the Find lambdas that look up that record's address read it.
            Dim intID As Integer

            'build batch XMl

            'Check meta data to make sure we dont include vendors, customers , transactions, expenses and procurement already batched
            ''''Check unposted expenses who are not already processed
            ''''exclude them from the batch

            Dim result As WebRequestResultBase

            ''Create Unposted expenses!

            If expenseoption = "True" Then
                LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: Convert JSON TO XML Batches")

                ' Unposted expenses are fetched before the batch is parsed because both the
                ' company-id gathering and the Expenses and ExpenseBills sections read this list.
                ' The new object created on this line is replaced at once by the call's result.
                Dim unexp As New WebRequestResultBase
                unexp = CallMessage_REST("finance/accounting/unpostedexpenses", "GET", Nothing, jsonbody, "")
                ' JsonDoc must hold a JSON array of unposted expenses. An empty array gives an
                ' empty list, after which every expense lookup returns Nothing.
                unpostedexpenses = JsonConvert.DeserializeObject(Of List(Of _unpostedexpense))(unexp.JsonDoc)
            End If
            If exportinventory = "True" Then
                Dim unprocure As New WebRequestResultBase
                ' With ExportInventory off this list stays Nothing. The purchase section calls
                ' Find on it for every purchase detail, so the option must be on whenever the
                ' batch holds purchase details.
                unprocure = CallMessage_REST("finance/accounting/unpostedprocurement", "GET", Nothing, jsonbody, "")
                cwprocurements = JsonConvert.DeserializeObject(Of List(Of _unpostedprocurement))(unprocure.JsonDoc)
            End If

            If invoiceoption = "True" Then 'or if deposits 
                Dim unposted As New WebRequestResultBase
                ' The invoice numbers in this list are later merged into the invoice criteria, so
                ' BuildInvoices also loads invoices that do not appear among the batch's own
                ' transactions.
                unposted = CallMessage_REST("finance/accounting/unpostedinvoices", "GET", Nothing, jsonbody, "")
                cwinvoiceexceptions = JsonConvert.DeserializeObject(Of List(Of _unpostedinvoice))(unposted.JsonDoc)
            End If
            ''''Check vendors
            ''''exclude them from the batch

            abatch = JsonConvert.DeserializeObject(Of CWJSON_ACCOUNTINGBATCH)(jsonbatchdoc)
            ''''create an invoice list

            Dim scompanies = New List(Of String)
            ' scompanies and stransactions are de-duplicated criteria lists kept in order of first
            ' appearance. A value is added only when it is not already present, and a missing
            ' company or document number is recorded as "0". Example: vendors whose companies are
            ' 12, 12 and none give the list "12", "0".
            Dim stransactions = New List(Of String)

            ' Company ids are collected from vendors, customers, transactions, batch expenses,
            ' unposted expenses and purchase transactions, so the company list holds the company
            ' of each of these records that every later address lookup searches.
            For Each ven In abatch.vendors
                If Not scompanies.Contains(If(ven.company Is Nothing, 0, ven.company.id)) Then
                    scompanies.Add(If(ven.company Is Nothing, 0, ven.company.id))
                End If
            Next
            For Each cust In abatch.customers
                If Not scompanies.Contains(If(cust.company Is Nothing, 0, cust.company.id)) Then
                    scompanies.Add(If(cust.company Is Nothing, 0, cust.company.id))
                End If
            Next
            For Each trans In abatch.transactions
                If Not scompanies.Contains(If(trans.company Is Nothing, 0, trans.company.id)) Then
                    scompanies.Add(If(trans.company Is Nothing, 0, trans.company.id))
                End If
                ' Document numbers of the batch transactions become invoice criteria. A
                ' transaction without a document number contributes "0" once.
                If Not stransactions.Contains(If(trans.documentNumber Is Nothing, 0, trans.documentNumber)) Then
                    stransactions.Add(If(trans.documentNumber Is Nothing, 0, trans.documentNumber))
                End If
            Next
            ' cwinvoices is built only inside this branch. The Transactions section calls Find on
            ' it for every transaction, so that section relies on InvoiceOption being on whenever
            ' the batch has transactions.
            If invoiceoption = "True" Then
                ''''Check unposted expenses who are not already processed
                ''''exclude them from the batch
                For Each cwit In cwinvoiceexceptions
                    ' Unposted invoice numbers that the batch transactions did not already supply
                    ' are appended, so each number reaches BuildInvoices exactly once.
                    If Not stransactions.Contains(If(cwit.invoiceNumber Is Nothing, 0, cwit.invoiceNumber)) Then
                        stransactions.Add(If(cwit.invoiceNumber Is Nothing, 0, cwit.invoiceNumber))
                    End If
                Next
                ' BuildInvoices receives the parameters and the combined number list. It returns
                ' the invoice records from which the Transactions section copies the tax code and
                ' customer PO.
                cwinvoices = BuildInvoices(parameters, stransactions)
            End If
            ' Companies of batch expenses are added unconditionally, whatever the expense option
            ' says.
            For Each cwe In abatch.expenses
                If Not scompanies.Contains(If(cwe.company Is Nothing, 0, cwe.company.id)) Then
                    scompanies.Add(If(cwe.company Is Nothing, 0, cwe.company.id))
                End If
            Next
            If expenseoption = "True" Then
                ' Companies of unposted expenses are added as well, since the ExpenseBills section
                ' looks up addresses for companies drawn from this list.
                For Each cwet In unpostedexpenses
                    If Not scompanies.Contains(If(cwet.company Is Nothing, 0, cwet.company.id)) Then
                        scompanies.Add(If(cwet.company Is Nothing, 0, cwet.company.id))
                    End If
                Next
            End If
            For Each cpt In abatch.purchaseTransactions
                If Not scompanies.Contains(If(cpt.company Is Nothing, 0, cpt.company.id)) Then
                    scompanies.Add(If(cpt.company Is Nothing, 0, cpt.company.id))
                End If
            Next

            LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: Get company list")

            ' BuildCompanies turns the gathered ids into full company records. Every address block
            ' below searches this one list, so a company missing from it produces empty address
            ' attributes rather than an error.
            myob_companyfiles = BuildCompanies(parameters, scompanies)

            ' need to take string of criteria do that all persons are not exported out.

            result = New WebRequestResultBase

            ' One contact variable is reused, first for enriching companies and then for the
            ' vendor name lookups.
            Dim cwcontact As _contact

            ' Companies with no invoice email address are filled in from their default contact. A
            ' Phone item of type Direct sets phoneNumber, a Phone item of type Cell sets
            ' MobileNumber, and each Email item sets invoiceToEmailAddress, so the last one wins.
            ' These writes change the shared company objects that the address blocks read later,
            ' so this loop must finish before any XML is written.
            For Each ccom In myob_companyfiles
                Try
                    ' Or evaluates both sides, but the second comparison still works when the
                    ' address is Nothing, because Visual Basic treats Nothing as equal to the
                    ' empty string.
                    If ccom.invoiceToEmailAddress Is Nothing Or ccom.invoiceToEmailAddress = "" Then
                        ' One call is made per company lacking an email. A missing default
                        ' contact, a failed call or unreadable contact JSON raises here, and the
                        ' empty catch moves on to the next company, which keeps whatever fields
                        ' were set before the error.
                        result = CallMessage_REST("company/contacts/" & ccom.defaultContact.id, "GET", Nothing, "", "")
                        cwcontact = Nothing
                        cwcontact = JsonConvert.DeserializeObject(Of _contact)(result.JsonDoc)
                        For Each comitem In cwcontact.communicationItems
                            Select Case comitem.communicationType
                                Case "Phone"
                                    Select Case comitem.type.name
                                        Case "Direct"
                                            ccom.phoneNumber = comitem.value
                                        Case "Cell"
                                            ccom.MobileNumber = comitem.value
                                        Case Else
                                    End Select
                                Case "Email"
                                    ccom.invoiceToEmailAddress = comitem.value
                                Case "Mobile"
                                Case Else
                            End Select
                        Next
                    End If
                Catch ex As Exception
                End Try
            Next

            LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: Get Members")


            ' These reflection variables and val are reused by every property-copy loop below, and
            ' each loop reassigns them first.
            Dim infoType As Type = Nothing
            Dim infos As System.Reflection.PropertyInfo() = Nothing
            Dim nfo As System.Reflection.PropertyInfo
            Dim val As String


            ' The XML builds up in sb through a StringWriter. Because a StringWriter reports
            ' UTF-16, the declaration written by WriteStartDocument names utf-16 as the encoding.
            Dim sb As New StringBuilder()

            ' Create an XmlWriter instance for generating classic XML.
            LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Create")
            Using stringWriter As New StringWriter(sb)
                ' xw is typed Object, so every writer call below is late bound. Ids, counts and
                ' Booleans passed as attribute values are converted to strings when each call is
                ' resolved at run time.
                Using xw As Object = XmlWriter.Create(stringWriter)

                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML GLExport")

                    ' The document has a single GLExport root. Its six child sections are opened
                    ' and closed in sequence, and the root is closed only after
                    ' PurchaseTransactions.
                    xw.WriteStartDocument()
                    xw.WriteStartElement("GLExport")
                    ' exportSettings must be present in the batch JSON. Without it this first
                    ' attribute raises, and the outer catch aborts the whole conversion.
                    xw.WriteAttributeString("CogsOption", abatch.exportSettings.cogsFlag)
                    xw.WriteAttributeString("SalesTaxOption", abatch.exportSettings.salesTaxFlag)
                    xw.WriteAttributeString("SalesTaxGroupsOption", abatch.exportSettings.salesTaxGroupsFlag)
                    xw.WriteAttributeString("InventoryPostOption", abatch.exportSettings.inventoryPostFlag)
                    xw.WriteAttributeString("ExpenseAsBillOption", abatch.exportSettings.expenseAsBillFlag)
                    xw.WriteAttributeString("ExpenseSummaryOption", abatch.exportSettings.expenseSummaryFlag)
                    xw.WriteAttributeString("ExportInvoices", abatch.exportSettings.exportInvoices)
                    xw.WriteAttributeString("ExportExpenses", abatch.exportSettings.exportExpenses)
                    xw.WriteAttributeString("ExportInventory", abatch.exportSettings.exportInventory)
                    xw.WriteAttributeString("SyncPayments", abatch.exportSettings.syncPayments)
                    xw.WriteAttributeString("GLBatchID", abatch.exportSettings.glBatchID)
                    xw.WriteAttributeString("LastPaymentSync", abatch.exportSettings.lastPaymentSync)
                    xw.WriteAttributeString("DropShipCogsOption", abatch.exportSettings.dropShipCogsFlag)
                    xw.WriteAttributeString("UomProductOption", abatch.exportSettings.UomProductFlag)

                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Vendors")

                    xw.WriteStartElement("Vendors")
                    For Each Vendor In abatch.vendors
                        Try

                            ' A writer accepts attributes only until the element's first child or
                            ' end tag is written, so each section writes all of a record's
                            ' attributes, explicit and reflected, before any nested element.
                            xw.WriteStartElement("Vendor")
                            xw.WriteAttributeString("MemberID", If(Vendor.member Is Nothing, "", Vendor.member.identifier))
                            xw.WriteAttributeString("MemberRecID", If(Vendor.member Is Nothing, "", Vendor.member.id))
                            ' VendorName falls back in order: the vendor's identifier, then the
                            ' member's identifier, then "".
                            xw.WriteAttributeString("VendorName", If(Vendor.vendor Is Nothing, If(Vendor.member Is Nothing, "", Vendor.member.identifier), Vendor.vendor.identifier))

                            ' The address lookup key follows the same fallback: the vendor id,
                            ' then the member id, then 0, matched against company ids in the
                            ' company list.
                            intID = If(Vendor.vendor Is Nothing, If(Vendor.member Is Nothing, 0, Vendor.member.id), Vendor.vendor.id)
                            Dim contactvendorlast As String = ""
                            Dim contactvendorfirst As String = ""
                            ' The contact's names come from one REST call per vendor that has a
                            ' contact. Without a contact, both name attributes are written empty.
                            If Not Vendor.contact Is Nothing Then
                                result = CallMessage_REST("company/contacts/" & Vendor.contact.id, "GET", Nothing, "", "")
                                cwcontact = Nothing
                                cwcontact = JsonConvert.DeserializeObject(Of _contact)(result.JsonDoc)
                                contactvendorlast = ReturnNullString(cwcontact.lastName)
                                contactvendorfirst = ReturnNullString(cwcontact.firstName)
                            End If
                            xw.WriteAttributeString("LastName", contactvendorlast)
                            xw.WriteAttributeString("FirstName", contactvendorfirst)

                            xw.WriteAttributeString("BillingTerms", If(Vendor.billingTerms Is Nothing, "", ReturnNullString(Vendor.billingTerms.name)))
                            ' Billing terms are written explicitly here, and the reflection loop
                            ' below leaves them out.
                            xw.WriteAttributeString("BillingTermsRecID", If(Vendor.billingTerms Is Nothing, "", ReturnNullString(Vendor.billingTerms.id.ToString())))

                            ' Every public property of the vendor record is copied as an attribute
                            ' whose name comes from UppercaseFirstLetter applied to the property
                            ' name.
                            infoType = Vendor.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    ' Contains is a substring test on this comma-separated text,
                                    ' so it skips not only "id" and "billingTerms" but also any
                                    ' property whose name occurs inside the text, such as "Terms".
                                    Dim exclude As String = "id,billingTerms,billingTermsRecID"
                                    If Not exclude.Contains(nfo.Name) Then
                                        ' Assigning the property value to a String converts it at
                                        ' run time. A value that cannot convert, such as a nested
                                        ' object, raises before the writer is called.
                                        val = nfo.GetValue(Vendor)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                    ' Unlike the other sections, a failed property here still
                                    ' produces an attribute with that name and an empty value.
                                    xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString).ToString, "")
                                End Try
                            Next

                            'Contact in myob is on vendor object ?? as city addressline1   state phone etc
                            'in CW on company object 
                            Dim drvendorlist = myob_companyfiles.Find(Function(comp) comp.id = intID)
                            ' Find returns the first company whose id equals intID, or Nothing, in
                            ' which case every address attribute is written empty so that each
                            ' Vendor element carries the same attribute set.
                            If Not drvendorlist Is Nothing Then
                                xw.WriteAttributeString("AddressLine1", If(drvendorlist.addressLine1 Is Nothing, "", drvendorlist.addressLine1))
                                xw.WriteAttributeString("AddressLine2", If(drvendorlist.addressLine2 Is Nothing, "", drvendorlist.addressLine2))
                                ' AddressLine3 joins city, state and zip as "C, S Z", so city C,
                                ' state S and zip Z give "C, S Z". It is written only when
                                ' addressLine1 is present; otherwise it is "".
                                xw.WriteAttributeString("AddressLine3", If(drvendorlist.addressLine1 Is Nothing, "", drvendorlist.city & ", " & drvendorlist.state & " " & drvendorlist.zip))
                                xw.WriteAttributeString("City", If(drvendorlist.city Is Nothing, "", drvendorlist.city))
                                xw.WriteAttributeString("State", If(drvendorlist.state Is Nothing, "", drvendorlist.state))
                                xw.WriteAttributeString("PostalCode", If(drvendorlist.zip Is Nothing, "", drvendorlist.zip))
                                ' Vendors and transactions take the country's name, while
                                ' customers take its identifier.
                                xw.WriteAttributeString("Country", If(drvendorlist.country Is Nothing, "", drvendorlist.country.name))
                                ' CountryCode is always written empty in every section.
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", If(drvendorlist.phoneNumber Is Nothing, "", drvendorlist.phoneNumber))
                                xw.WriteAttributeString("MobileNumber", If(drvendorlist.MobileNumber Is Nothing, "", drvendorlist.MobileNumber))
                                xw.WriteAttributeString("ContactEmailAddress", If(drvendorlist.invoiceToEmailAddress Is Nothing, "", drvendorlist.invoiceToEmailAddress))
                            Else
                                xw.WriteAttributeString("AddressLine1", "")
                                xw.WriteAttributeString("AddressLine2", "")
                                xw.WriteAttributeString("AddressLine3", "")
                                xw.WriteAttributeString("City", "")
                                xw.WriteAttributeString("State", "")
                                xw.WriteAttributeString("PostalCode", "")
                                xw.WriteAttributeString("Country", "")
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", "")
                                xw.WriteAttributeString("MobileNumber", "")
                                xw.WriteAttributeString("ContactEmailAddress", "")
                            End If

                        Catch ex As Exception
                            ' Any failure inside a vendor is rethrown with its account number, so
                            ' the end-element call below is reached only when the vendor
                            ' succeeded.
                            Throw New System.Exception(String.Format("CW Createbatch failed: Vendor {0}, Error:{1}", Vendor.accountNumber, ex.Message))
                        End Try

                        xw.WriteEndElement()
                    Next
                    xw.WriteEndElement()
                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Customers")

                    xw.WriteStartElement("Customers")

                    ' Each customer gets explicit company, contact, site, billing, tax and
                    ' currency attributes. Each of these is "" when its reference is missing.
                    For Each Customer In abatch.customers
                        Try
                            xw.WriteStartElement("Customer")
                            xw.WriteAttributeString("CompanyName", If(Customer.company Is Nothing, "", ReturnNullString(Customer.company.identifier)))
                            xw.WriteAttributeString("CompanyRecID", If(Customer.company Is Nothing, "", ReturnNullString(Customer.company.id.ToString)))
                            xw.WriteAttributeString("CompanyType", If(Customer.companyType Is Nothing, "", ReturnNullString(Customer.companyType.name)))
                            xw.WriteAttributeString("ContactName", If(Customer.contact Is Nothing, "", ReturnNullString(Customer.contact.name)))
                            xw.WriteAttributeString("ContactRecID", If(Customer.contact Is Nothing, "", ReturnNullString(Customer.contact.id.ToString)))
                            xw.WriteAttributeString("SiteName", If(Customer.site Is Nothing, "", ReturnNullString(Customer.site.name)))
                            xw.WriteAttributeString("SiteRecID", If(Customer.site Is Nothing, "", ReturnNullString(Customer.site.id.ToString())))
                            xw.WriteAttributeString("BillingTerms", If(Customer.billingTerms Is Nothing, "", ReturnNullString(Customer.billingTerms.name)))
                            xw.WriteAttributeString("BillingTermsRecID", If(Customer.billingTerms Is Nothing, "", ReturnNullString(Customer.billingTerms.id.ToString())))
                            xw.WriteAttributeString("TaxCode", If(Customer.taxCode Is Nothing, "", ReturnNullString(Customer.taxCode.name)))
                            xw.WriteAttributeString("TaxCodeRecID", If(Customer.taxCode Is Nothing, "", ReturnNullString(Customer.taxCode.id.ToString)))
                            xw.WriteAttributeString("CurrencyID", If(Customer.currency Is Nothing, "", ReturnNullString(Customer.currency.isoCode)))
                            xw.WriteAttributeString("CurrencyRecID", If(Customer.currency Is Nothing, "", ReturnNullString(Customer.currency.id.ToString())))

                            ' The company id is taken through ReturnNullString and assigned to the
                            ' Integer intID, so a customer without a company searches for id 0.
                            intID = If(Customer.company Is Nothing, 0, ReturnNullString(Customer.company.id.ToString))
                            Dim drcustlist = myob_companyfiles.Find(Function(comp) comp.id = intID)

                            If Not drcustlist Is Nothing Then
                                xw.WriteAttributeString("AddressLine1", If(drcustlist.addressLine1 Is Nothing, "", drcustlist.addressLine1))
                                xw.WriteAttributeString("AddressLine2", If(drcustlist.addressLine2 Is Nothing, "", drcustlist.addressLine2))
                                xw.WriteAttributeString("AddressLine3", If(drcustlist.addressLine1 Is Nothing, "", drcustlist.city & ", " & drcustlist.state & " " & drcustlist.zip))
                                xw.WriteAttributeString("City", If(drcustlist.city Is Nothing, "", drcustlist.city))
                                xw.WriteAttributeString("State", If(drcustlist.state Is Nothing, "", drcustlist.state))
                                xw.WriteAttributeString("PostalCode", If(drcustlist.zip Is Nothing, "", drcustlist.zip))
                                xw.WriteAttributeString("Country", If(drcustlist.country Is Nothing, "", drcustlist.country.identifier))
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", If(drcustlist.phoneNumber Is Nothing, "", drcustlist.phoneNumber))
                                xw.WriteAttributeString("MobileNumber", If(drcustlist.MobileNumber Is Nothing, "", drcustlist.MobileNumber))
                                xw.WriteAttributeString("ContactEmailAddress", If(drcustlist.invoiceToEmailAddress Is Nothing, "", drcustlist.invoiceToEmailAddress))
                            Else
                                xw.WriteAttributeString("AddressLine1", "")
                                xw.WriteAttributeString("AddressLine2", "")
                                xw.WriteAttributeString("AddressLine3", "")
                                xw.WriteAttributeString("City", "")
                                xw.WriteAttributeString("State", "")
                                xw.WriteAttributeString("PostalCode", "")
                                xw.WriteAttributeString("Country", "")
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", "")
                                xw.WriteAttributeString("MobileNumber", "")
                                xw.WriteAttributeString("ContactEmailAddress", "")
                            End If

                            'Import the tax levels

                            For Each taxlevl In Customer.taxLevels
                                ' Tax level 1 uses plain attribute names, and higher levels get
                                ' the level appended. Example: levels 1 and 2 give TaxRate,
                                ' TaxCodeXref, AgencyXref, TaxLevel, then TaxRate2, TaxCodeXref2,
                                ' AgencyXref2 and TaxLevel2. When the rate is missing, the
                                ' reference attributes are empty but TaxLevel is still written.
                                If taxlevl.taxRate Is Nothing Then
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxRate", "TaxRate" & taxlevl.taxLevel), "")
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxCodeXref", "TaxCodeXref" & taxlevl.taxLevel), "")
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "AgencyXref", "AgencyXref" & taxlevl.taxLevel), "")
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxLevel", "TaxLevel" & taxlevl.taxLevel), taxlevl.taxLevel)
                                Else
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxRate", "TaxRate" & taxlevl.taxLevel), taxlevl.taxRate)
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxCodeXref", "TaxCodeXref" & taxlevl.taxLevel), taxlevl.taxCodeXref)
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "AgencyXref", "AgencyXref" & taxlevl.taxLevel), taxlevl.agencyXref)
                                    xw.WriteAttributeString(If(taxlevl.taxLevel = 1, "TaxLevel", "TaxLevel" & taxlevl.taxLevel), taxlevl.taxLevel)
                                End If
                            Next

                            ' Here a property that fails to convert or write is silently skipped,
                            ' with no empty attribute in its place.
                            infoType = Customer.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    Dim exclude As String = "id,billingTerms,billingTermsRecID"
                                    If Not exclude.Contains(nfo.Name) Then
                                        val = nfo.GetValue(Customer)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            ' The end-element call sits inside the Try, so a failed customer never
                            ' closes its element. The failure is rethrown with the account number.
                            xw.WriteEndElement()
                        Catch ex As Exception
                            Throw New System.Exception(String.Format("CW Createbatch failed: Customer {0}, Error:{1}", Customer.accountNumber, ex.Message))
                        End Try
                    Next
                    xw.WriteEndElement()
                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Transactions")

                    xw.WriteStartElement("Transactions")

                    ' Each transaction becomes a Transaction element with Detail children. Every
                    ' Transaction attribute is written before the first Detail because of the
                    ' writer's attribute rule.
                    For Each Transaction In abatch.transactions
                        ''''' check invoice matches transaction
                        Try

                            ' The transaction's own FindInvoiceMatch method serves as the
                            ' predicate. Find returns the first matching invoice or Nothing.
                            Dim cwtrans = cwinvoices.Find(New Predicate(Of _invoice)(AddressOf Transaction.FindInvoiceMatch))

                            xw.WriteStartElement("Transaction")
                            ' Transactions must carry company, companyType and billingTerms, since
                            ' these are read without a Nothing check. A missing one aborts the
                            ' batch with the transaction's account number.
                            xw.WriteAttributeString("CompanyName", Transaction.company.identifier)
                            xw.WriteAttributeString("CompanyRecID", Transaction.company.id)
                            xw.WriteAttributeString("ProjectName", If(Transaction.project Is Nothing, "", Transaction.project.name))
                            If Not cwtrans Is Nothing Then
                                ' TaxCode and TaxGroup both receive the matched invoice's tax code
                                ' name. Both are empty when no invoice matched or the invoice has
                                ' no tax code.
                                xw.WriteAttributeString("TaxCode", If(cwtrans.taxCode Is Nothing, "", cwtrans.taxCode.name))
                                xw.WriteAttributeString("TaxGroup", If(cwtrans.taxCode Is Nothing, "", cwtrans.taxCode.name))
                                xw.WriteAttributeString("PONumber", cwtrans.customerPO)
                            Else
                                xw.WriteAttributeString("TaxCode", "")
                                xw.WriteAttributeString("TaxGroup", "")
                                xw.WriteAttributeString("PONumber", "")
                            End If

                            ' The billing address comes from the company list through the
                            ' transaction's FindInvoicedCompany predicate, which may select a
                            ' different company than CompanyRecID above.
                            Dim crmcompany = myob_companyfiles.Find(New Predicate(Of _company)(AddressOf Transaction.FindInvoicedCompany))

                            Dim cwtransbilledcompany As _company
                            cwtransbilledcompany = crmcompany
                            If Not cwtransbilledcompany Is Nothing Then
                                xw.WriteAttributeString("AddressLine1", If(cwtransbilledcompany.addressLine1 Is Nothing, "", cwtransbilledcompany.addressLine1))
                                xw.WriteAttributeString("AddressLine2", If(cwtransbilledcompany.addressLine2 Is Nothing, "", cwtransbilledcompany.addressLine2))
                                xw.WriteAttributeString("AddressLine3", If(cwtransbilledcompany.addressLine1 Is Nothing, "", cwtransbilledcompany.city & ", " & cwtransbilledcompany.state & " " & cwtransbilledcompany.zip))
                                xw.WriteAttributeString("City", If(cwtransbilledcompany.city Is Nothing, "", cwtransbilledcompany.city))
                                xw.WriteAttributeString("State", If(cwtransbilledcompany.state Is Nothing, "", cwtransbilledcompany.state))
                                xw.WriteAttributeString("PostalCode", If(cwtransbilledcompany.zip Is Nothing, "", cwtransbilledcompany.zip))
                                xw.WriteAttributeString("Country", If(cwtransbilledcompany.country Is Nothing, "", cwtransbilledcompany.country.name))
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", cwtransbilledcompany.phoneNumber)

                                ' Custom fields are flattened to caption=value pairs, each
                                ' followed by "~". Example: captions Region and Tier with values
                                ' North and 2 give "Region=North~Tier=2~", with the trailing
                                ' separator kept.
                                Dim customfields As String = ""
                                If Not cwtransbilledcompany.customFields Is Nothing Then
                                    For Each fld As _customfields In cwtransbilledcompany.customFields
                                        customfields = customfields & fld.caption & "=" & fld.value & "~"
                                    Next
                                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: Custom fields found:" & customfields)
                                End If
                                xw.WriteAttributeString("CustomFields", customfields)
                            Else
                                xw.WriteAttributeString("AddressLine1", "")
                                xw.WriteAttributeString("AddressLine2", "")
                                xw.WriteAttributeString("AddressLine3", "")
                                xw.WriteAttributeString("City", "")
                                xw.WriteAttributeString("State", "")
                                xw.WriteAttributeString("PostalCode", "")
                                xw.WriteAttributeString("Country", "")
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", "")
                                xw.WriteAttributeString("CustomFields", "")
                            End If
                            xw.WriteAttributeString("CompanyType", Transaction.companyType.name)
                            xw.WriteAttributeString("BillingTerms", Transaction.billingTerms.name)
                            xw.WriteAttributeString("BillingTermsRecID", Transaction.billingTerms.id)
                            If Transaction.shipCompanyType Is Nothing Then
                                xw.WriteAttributeString("ShipCompanyType", "")
                                xw.WriteAttributeString("ShipCompanyTypeRecID", "")
                            Else
                                xw.WriteAttributeString("ShipCompanyType", Transaction.shipCompanyType.name)
                                xw.WriteAttributeString("ShipCompanyTypeRecID", Transaction.shipCompanyType.id)
                            End If
                            ' TaxLevels records how many tax levels follow, so a reader knows how
                            ' many suffixed attributes to expect.
                            xw.WriteAttributeString("TaxLevels", Transaction.taxLevels.Count)
                            xw.WriteAttributeString("InvoiceRecID", Transaction.id)
                            xw.WriteAttributeString("GLEntryRecID", Transaction.glEntryIds)

                            ' A transaction without a currency gets a fixed currency id and record
                            ' id instead of an empty pair.
                            If Transaction.currency Is Nothing Then
                                xw.WriteAttributeString("CurrencyID", "Z-US$")
                                xw.WriteAttributeString("CurrencyRecID", "7")
                            Else
                                xw.WriteAttributeString("CurrencyID", Transaction.currency.isoCode)
                                xw.WriteAttributeString("CurrencyRecID", Transaction.currency.id)
                            End If

                            ' The exclusion text adds the ship company type names, which were
                            ' written explicitly above. As with vendors, matching is by substring.
                            infoType = Transaction.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    Dim exclude As String = "id,billingTerms,billingTermsRecID,shipCompanyType,shipCompanyTypeRecID"
                                    If Not exclude.Contains(nfo.Name) Then

                                        val = nfo.GetValue(Transaction)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception

                                End Try
                            Next

                            ' Transaction-level tax attributes use the same level-1-unsuffixed
                            ' naming as customers and are written after the reflected properties,
                            ' still before any Detail child.
                            For Each txl In Transaction.taxLevels
                                If txl.taxRate Is Nothing Then
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxRate", "TaxRate" & txl.taxLevel), "")
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxCodeXref", "TaxCodeXref" & txl.taxLevel), "")
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "AgencyXref", "AgencyXref" & txl.taxLevel), "")
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxLevel", "TaxLevel" & txl.taxLevel), txl.taxLevel)
                                Else
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxRate", "TaxRate" & txl.taxLevel), txl.taxRate)
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxCodeXref", "TaxCodeXref" & txl.taxLevel), txl.taxCodeXref)
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "AgencyXref", "AgencyXref" & txl.taxLevel), txl.agencyXref)
                                    xw.WriteAttributeString(If(txl.taxLevel = 1, "TaxLevel", "TaxLevel" & txl.taxLevel), txl.taxLevel)
                                End If
                            Next

                            ' Each GL detail line becomes a Detail child. Its failures are wrapped
                            ' with the detail's account number and then wrapped again by the
                            ' transaction catch, giving a message such as "CW Createbatch failed:
                            ' Tramsaction A, Error:CW Createbatch failed: TransactionDetail B,
                            ' Error:...".
                            For Each txdetail As _transactiondetail In Transaction.detail
                                Try
                                    xw.WriteStartElement("Detail")
                                    xw.WriteAttributeString("GLEntryRecID", txdetail.id)
                                    ' Whether the fixed currency pair is used depends on the
                                    ' transaction's currency, while the written values otherwise
                                    ' come from the detail's own currency.
                                    If Transaction.currency Is Nothing Then
                                        xw.WriteAttributeString("CurrencyID", "Z-US$")
                                        xw.WriteAttributeString("CurrencyRecID", "7")
                                    Else
                                        xw.WriteAttributeString("CurrencyID", txdetail.currency.isoCode)
                                        xw.WriteAttributeString("CurrencyRecID", txdetail.currency.id)
                                    End If

                                    If Not cwtrans Is Nothing Then

                                        ' Every detail repeats the matched invoice's tax code, so
                                        ' all lines of one transaction carry the same TaxCode and
                                        ' TaxGroup.
                                        xw.WriteAttributeString("TaxCode", If(cwtrans.taxCode Is Nothing, "", cwtrans.taxCode.name))
                                        xw.WriteAttributeString("TaxGroup", If(cwtrans.taxCode Is Nothing, "", cwtrans.taxCode.name))
                                    Else
                                        xw.WriteAttributeString("TaxCode", "")
                                        xw.WriteAttributeString("TaxGroup", "")
                                    End If


                                    ' IsTaxable and Class are written under explicit names. The
                                    ' reflection loop below also emits the same properties under
                                    ' their own names.
                                    xw.WriteAttributeString("IsTaxable", txdetail.taxableFlag)
                                    xw.WriteAttributeString("Class", txdetail.glClass)
                                    infoType = txdetail.GetType()
                                    infos = infoType.GetProperties()

                                    For Each nfo In infos
                                        Try
                                            ' Unlike the header loops, this exclusion compares
                                            ' whole names, so only the properties named exactly id
                                            ' and taxCode are skipped.
                                            If nfo.Name <> "id" And nfo.Name <> "taxCode" Then
                                                val = nfo.GetValue(txdetail)
                                                xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next

                                    xw.WriteAttributeString("ItemRecID", If(txdetail.item Is Nothing, "", txdetail.item.id))
                                    xw.WriteAttributeString("ItemID", If(txdetail.item Is Nothing, "", txdetail.item.identifier))
                                    xw.WriteAttributeString("ProductRecID", If(txdetail.product Is Nothing, "", txdetail.product.id))

                                    ' Detail tax attributes always carry the level number,
                                    ' including level 1: one level with number 1 gives TaxRate1,
                                    ' TaxCodeXref1, AgencyXref1 and TaxLevel1.
                                    xw.WriteAttributeString("TaxLevels", txdetail.taxLevels.Count)
                                    For Each dtxl In txdetail.taxLevels
                                        If dtxl.taxRate Is Nothing Then
                                            xw.WriteAttributeString(String.Concat("TaxRate", dtxl.taxLevel), "")
                                            xw.WriteAttributeString(String.Concat("TaxCodeXref", dtxl.taxLevel), "")
                                            xw.WriteAttributeString(String.Concat("AgencyXref", dtxl.taxLevel), "")
                                            xw.WriteAttributeString(String.Concat("TaxLevel", dtxl.taxLevel), dtxl.taxLevel)
                                        Else
                                            xw.WriteAttributeString(String.Concat("TaxRate", dtxl.taxLevel), dtxl.taxRate)
                                            xw.WriteAttributeString(String.Concat("TaxCodeXref", dtxl.taxLevel), dtxl.taxCodeXref)
                                            xw.WriteAttributeString(String.Concat("AgencyXref", dtxl.taxLevel), dtxl.agencyXref)
                                            xw.WriteAttributeString(String.Concat("TaxLevel", dtxl.taxLevel), dtxl.taxLevel)
                                        End If
                                    Next
                                    xw.WriteEndElement()
                                Catch ex As Exception
                                    Throw New System.Exception(String.Format("CW Createbatch failed: TransactionDetail {0}, Error:{1}", txdetail.accountNumber, ex.Message))
                                End Try
                            Next
                            xw.WriteEndElement()
                        Catch ex As Exception
                            Throw New System.Exception(String.Format("CW Createbatch failed: Tramsaction {0}, Error:{1}", Transaction.accountNumber, ex.Message))
                        End Try
                    Next
                    xw.WriteEndElement()

                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Expenses")

                    ' Each batch expense is matched to its unposted expense for currency and
                    ' expense type, then written with its address and a nested Offset element.
                    xw.WriteStartElement("Expenses")

                    For Each cwexpense In abatch.expenses
                        Try
                            ' The match is read without a Nothing check, so every batch expense
                            ' needs a counterpart in the unposted expense list, which exists only
                            ' when ExpenseOption is on.
                            Dim cwunpostedexpense = unpostedexpenses.Find(New Predicate(Of _unpostedexpense)(AddressOf cwexpense.FindExpenseMatch))

                            xw.WriteStartElement("Expense")
                            xw.WriteAttributeString("GLEntryRecID", cwexpense.id)
                            xw.WriteAttributeString("MemberID", If(cwexpense.member Is Nothing, "", cwexpense.member.identifier))
                            xw.WriteAttributeString("MemberRecID", If(cwexpense.member Is Nothing, "", cwexpense.member.id))
                            ' For expenses, CurrencyID takes the currency symbol, whereas
                            ' transactions and purchases use the ISO code.
                            xw.WriteAttributeString("CurrencyID", If(cwunpostedexpense.currency Is Nothing, "", ReturnNullString(cwunpostedexpense.currency.symbol)))
                            xw.WriteAttributeString("CurrencyRecID", If(cwunpostedexpense.currency Is Nothing, "", ReturnNullString(cwunpostedexpense.currency.id)))
                            xw.WriteAttributeString("ExpenseType", cwunpostedexpense.expenseType.name)
                            xw.WriteAttributeString("ExpenseTypeRecID", cwunpostedexpense.expenseType.id)
                            xw.WriteAttributeString("CompanyName", If(cwexpense.company Is Nothing, "", ReturnNullString(cwexpense.company.identifier)))
                            xw.WriteAttributeString("CompanyRecID", If(cwexpense.company Is Nothing, "", ReturnNullString(cwexpense.company.id)))

                            Dim cwexpensebilledcompany As _company

                            ' This predicate is a member of the engine itself rather than of the
                            ' expense, and Find returns the first company it accepts or Nothing.
                            Dim searchexpensecompany As New Predicate(Of _company)(AddressOf FindExpenseCompany)
                            cwexpensebilledcompany = myob_companyfiles.Find(searchexpensecompany)

                            If Not cwexpensebilledcompany Is Nothing Then
                                xw.WriteAttributeString("AddressLine1", If(cwexpensebilledcompany.addressLine1 Is Nothing, "", cwexpensebilledcompany.addressLine1))
                                xw.WriteAttributeString("AddressLine2", If(cwexpensebilledcompany.addressLine2 Is Nothing, "", cwexpensebilledcompany.addressLine2))
                                xw.WriteAttributeString("AddressLine3", If(cwexpensebilledcompany.addressLine1 Is Nothing, "", cwexpensebilledcompany.city & ", " & cwexpensebilledcompany.state & " " & cwexpensebilledcompany.zip))
                                xw.WriteAttributeString("City", If(cwexpensebilledcompany.city Is Nothing, "", cwexpensebilledcompany.city))
                                xw.WriteAttributeString("State", If(cwexpensebilledcompany.state Is Nothing, "", cwexpensebilledcompany.state))
                                xw.WriteAttributeString("PostalCode", If(cwexpensebilledcompany.zip Is Nothing, "", cwexpensebilledcompany.zip))
                                xw.WriteAttributeString("Country", If(cwexpensebilledcompany.country Is Nothing, "", cwexpensebilledcompany.country.name))
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", If(cwexpensebilledcompany.phoneNumber Is Nothing, "", cwexpensebilledcompany.phoneNumber))
                                xw.WriteAttributeString("MobileNumber", If(cwexpensebilledcompany.MobileNumber Is Nothing, "", cwexpensebilledcompany.MobileNumber))
                                xw.WriteAttributeString("ContactEmailAddress", If(cwexpensebilledcompany.invoiceToEmailAddress Is Nothing, "", cwexpensebilledcompany.invoiceToEmailAddress))
                            Else
                                xw.WriteAttributeString("AddressLine1", "")
                                xw.WriteAttributeString("AddressLine2", "")
                                xw.WriteAttributeString("AddressLine3", "")
                                xw.WriteAttributeString("City", "")
                                xw.WriteAttributeString("State", "")
                                xw.WriteAttributeString("PostalCode", "")
                                xw.WriteAttributeString("Country", "")
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", "")
                                xw.WriteAttributeString("MobileNumber", "")
                                xw.WriteAttributeString("ContactEmailAddress", "")
                            End If

                            ' CompanyAdvance is always written empty.
                            xw.WriteAttributeString("CompanyAdvance", "")

                            infoType = cwexpense.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    ' Only the property named id is skipped, so a property whose
                                    ' name matches an explicit attribute above is also passed to
                                    ' the writer.
                                    If nfo.Name <> "id" Then
                                        val = nfo.GetValue(cwexpense)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            ' Offset is opened only after every Expense attribute is written,
                            ' because attributes cannot follow a child element. It closes before
                            ' its parent Expense.
                            xw.WriteStartElement("Offset")
                            xw.WriteAttributeString("GLEntryRecID", cwexpense.offset.id)
                            ' Whether the offset member values are empty depends on the expense's
                            ' own member, while the written values come from the offset's member.
                            xw.WriteAttributeString("MemberID", If(cwexpense.member Is Nothing, "", cwexpense.offset.member.identifier))
                            xw.WriteAttributeString("MemberRecID", If(cwexpense.member Is Nothing, "", cwexpense.offset.member.id))
                            xw.WriteAttributeString("ProjectName", If(cwexpense.project Is Nothing, "", cwexpense.project.name))

                            infoType = cwexpense.offset.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    If nfo.Name <> "id" Then
                                        val = nfo.GetValue(cwexpense.offset)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            ' The first call closes Offset and the second closes Expense,
                            ' restoring the nesting before the next expense.
                            xw.WriteEndElement()
                            xw.WriteEndElement()
                        Catch ex As Exception
                            Throw New System.Exception(String.Format("CW Createbatch failed: Expenses {0}, Error:{1}", cwexpense.accountNumber, ex.Message))
                        End Try
                    Next
                    xw.WriteEndElement()
                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Expenses")

                    ' Expense bills are written as ExpenseTransaction elements, each holding
                    ' ExpenseBillDetail children.
                    xw.WriteStartElement("ExpenseBills")

                    For Each cwexpensebill In abatch.expenseBills
                        Try
                            Dim cwSourceExpense As _unpostedexpense

                            ' A bill without a matching unposted expense is skipped entirely.
                            ' Continue For runs before any element is opened, so no element is
                            ' left unclosed.
                            cwSourceExpense = unpostedexpenses.Find(New Predicate(Of _unpostedexpense)(AddressOf cwexpensebill.FindExpenseBillMatch))

                            If cwSourceExpense Is Nothing Then
                                Continue For
                            End If

                            ' These fields are set on the batch object before the reflection loop,
                            ' so the copied attributes carry the derived values. documentDate
                            ' keeps the first ten characters of dateExpense, the date part of a
                            ' timestamp, so dateExpense must be at least ten characters long.
                            ' documentNumber joins the bill id and the member identifier: id 345
                            ' and identifier ABC give "345ABC".
                            cwexpensebill.documentDate = cwSourceExpense.dateExpense.Substring(0, 10)
                            cwexpensebill.apAccountNumber = cwSourceExpense.creditAccount
                            cwexpensebill.documentNumber = String.Concat(cwexpensebill.id.ToString(), cwSourceExpense.member.identifier)

                            xw.WriteStartElement("ExpenseTransaction")
                            xw.WriteAttributeString("GLEntryRecID", cwexpensebill.id)
                            xw.WriteAttributeString("MemberID", If(cwexpensebill.member Is Nothing, "", cwexpensebill.member.identifier))
                            xw.WriteAttributeString("MemberRecID", If(cwexpensebill.member Is Nothing, "", cwexpensebill.member.id))
                            xw.WriteAttributeString("CurrencyID", If(cwexpensebill.currency Is Nothing, "", ReturnNullString(cwexpensebill.currency.symbol)))
                            xw.WriteAttributeString("CurrencyRecID", If(cwexpensebill.currency Is Nothing, "", ReturnNullString(cwexpensebill.currency.id)))
                            ' Expense type attributes are empty at the bill level and filled per
                            ' detail.
                            xw.WriteAttributeString("ExpenseType", "")
                            xw.WriteAttributeString("ExpenseTypeRecID", "")

                            infoType = cwexpensebill.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    If nfo.Name <> "id" Then
                                        val = nfo.GetValue(cwexpensebill)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            ' A detail with no id, or with ids that match no unposted expense, is
                            ' skipped before its element opens, so the bill can end up with fewer
                            ' details than the batch holds.
                            For Each cwexpensebilldetail As _expensebilldetail In cwexpensebill.detail
                                Dim cwSourceExpenseBillDetail As _unpostedexpense = Nothing

                                If cwexpensebilldetail.id Is Nothing Then
                                Else
                                    cwSourceExpenseBillDetail = unpostedexpenses.Find(New Predicate(Of _unpostedexpense)(AddressOf cwexpensebilldetail.FindExpenseBillDetailMatch))
                                End If

                                If cwSourceExpenseBillDetail Is Nothing Then
                                    Continue For
                                End If

                                xw.WriteStartElement("ExpenseBillDetail")

                                ' The detail's id is a collection written as one comma-joined
                                ' attribute: ids 101 and 102 give "101,102".
                                xw.WriteAttributeString("GLEntryRecID", String.Join(",", cwexpensebilldetail.id.ToArray()))
                                xw.WriteAttributeString("CurrencyID", If(cwSourceExpenseBillDetail.currency Is Nothing, "", ReturnNullString(cwSourceExpenseBillDetail.currency.symbol)))
                                xw.WriteAttributeString("CurrencyRecID", If(cwSourceExpenseBillDetail.currency Is Nothing, "", ReturnNullString(cwSourceExpenseBillDetail.currency.id)))
                                xw.WriteAttributeString("ExpenseType", cwSourceExpenseBillDetail.expenseType.name)
                                xw.WriteAttributeString("ExpenseTypeRecID", cwSourceExpenseBillDetail.expenseType.id)
                                xw.WriteAttributeString("CompanyName", If(cwSourceExpenseBillDetail.company Is Nothing, "", ReturnNullString(cwSourceExpenseBillDetail.company.identifier)))
                                xw.WriteAttributeString("CompanyRecID", If(cwSourceExpenseBillDetail.company Is Nothing, "", ReturnNullString(cwSourceExpenseBillDetail.company.id)))


                                ' glTypeId, documentDate and memo are copied onto the detail
                                ' before its reflection loop runs, so they appear among the
                                ' reflected attributes. Moving these assignments after the loop
                                ' would drop them from the XML.
                                cwexpensebilldetail.glTypeId = cwSourceExpenseBillDetail.glType

                                Dim cwexpensebillcompany As _company
                                ' The company comes from the detail's own FindInvoicedCompany
                                ' predicate over the shared company list.
                                Dim searchcontact = New Predicate(Of _company)(AddressOf cwexpensebilldetail.FindInvoicedCompany)
                                cwexpensebillcompany = myob_companyfiles.Find(searchcontact)

                                If Not cwexpensebillcompany Is Nothing Then
                                    xw.WriteAttributeString("AddressLine1", If(cwexpensebillcompany.addressLine1 Is Nothing, "", cwexpensebillcompany.addressLine1))
                                    xw.WriteAttributeString("AddressLine2", If(cwexpensebillcompany.addressLine2 Is Nothing, "", cwexpensebillcompany.addressLine2))
                                    xw.WriteAttributeString("AddressLine3", If(cwexpensebillcompany.addressLine1 Is Nothing, "", cwexpensebillcompany.city & ", " & cwexpensebillcompany.state & " " & cwexpensebillcompany.zip))
                                    xw.WriteAttributeString("City", If(cwexpensebillcompany.city Is Nothing, "", cwexpensebillcompany.city))
                                    xw.WriteAttributeString("State", If(cwexpensebillcompany.state Is Nothing, "", cwexpensebillcompany.state))
                                    xw.WriteAttributeString("PostalCode", If(cwexpensebillcompany.zip Is Nothing, "", cwexpensebillcompany.zip))
                                    xw.WriteAttributeString("Country", If(cwexpensebillcompany.country Is Nothing, "", cwexpensebillcompany.country.name))
                                    xw.WriteAttributeString("CountryCode", "")
                                    xw.WriteAttributeString("PhoneNumber", If(cwexpensebillcompany.phoneNumber Is Nothing, "", cwexpensebillcompany.phoneNumber))
                                    xw.WriteAttributeString("MobileNumber", If(cwexpensebillcompany.MobileNumber Is Nothing, "", cwexpensebillcompany.MobileNumber))
                                    xw.WriteAttributeString("ContactEmailAddress", If(cwexpensebillcompany.invoiceToEmailAddress Is Nothing, "", cwexpensebillcompany.invoiceToEmailAddress))
                                Else
                                    xw.WriteAttributeString("AddressLine1", "")
                                    xw.WriteAttributeString("AddressLine2", "")
                                    xw.WriteAttributeString("AddressLine3", "")
                                    xw.WriteAttributeString("City", "")
                                    xw.WriteAttributeString("State", "")
                                    xw.WriteAttributeString("PostalCode", "")
                                    xw.WriteAttributeString("Country", "")
                                    xw.WriteAttributeString("CountryCode", "")
                                    xw.WriteAttributeString("PhoneNumber", "")
                                    xw.WriteAttributeString("MobileNumber", "")
                                    xw.WriteAttributeString("ContactEmailAddress", "")
                                End If

                                ' As with the bill, the unposted expense's dateExpense must hold
                                ' at least ten characters. The memo becomes the expense type name,
                                ' or "" when there is none.
                                cwexpensebilldetail.documentDate = cwSourceExpenseBillDetail.dateExpense.Substring(0, 10)
                                cwexpensebilldetail.memo = If(cwSourceExpenseBillDetail.expenseType Is Nothing, "", cwSourceExpenseBillDetail.expenseType.name)

                                xw.WriteAttributeString("ProjectName", If(cwSourceExpenseBillDetail.project Is Nothing, "", cwSourceExpenseBillDetail.project.name))

                                infoType = cwexpensebilldetail.GetType()
                                infos = infoType.GetProperties()

                                For Each nfo In infos
                                    Try
                                        If nfo.Name <> "id" Then
                                            val = nfo.GetValue(cwexpensebilldetail)
                                            xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                                xw.WriteEndElement()
                            Next
                            xw.WriteEndElement()
                        Catch ex As Exception
                            ' Failures are reported with apAccountNumber, which already holds the
                            ' source expense's credit account once the bill has been matched.
                            Throw New System.Exception(String.Format("CW Createbatch failed: ExpensesBills {0}, Error:{1}", cwexpensebill.apAccountNumber, ex.Message))
                        End Try
                    Next
                    xw.WriteEndElement()

                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: XML Purchases")

                    ' Purchase transactions are written with vendor, address and billing
                    ' attributes, followed by PurchaseDetail and PurchaseDetailTaxRow children.
                    xw.WriteStartElement("PurchaseTransactions")

                    For Each purchasetransaction In abatch.purchaseTransactions
                        Try
                            xw.WriteStartElement("PurchaseTransaction")
                            'summarised only at this stage of the process
                            'vendor lookup to get the member ID keys and consolidate
                            ' check the key Indicator member ID or vendor*
                            xw.WriteAttributeString("CurrencyID", If(purchasetransaction.currency Is Nothing, "", ReturnNullString(purchasetransaction.currency.isoCode)))
                            ' Currency attributes fall back to "" when missing, unlike
                            ' transactions, which fall back to a fixed pair.
                            xw.WriteAttributeString("CurrencyRecID", If(purchasetransaction.currency Is Nothing, "", ReturnNullString(purchasetransaction.currency.id.ToString)))

                            ' does the supplleir have a key ?
                            If purchasetransaction.vendorAccountNumber = "" Then
                                ' An empty vendor account number writes an empty VendorName
                                ' without searching the vendor list.
                                xw.WriteAttributeString("VendorName", "")
                            Else
                                ' The vendor is searched among this batch's vendors only, and the
                                ' result is read without a Nothing check, so every non-empty
                                ' vendorAccountNumber needs a matching vendor in the batch.
                                Dim cwpurchasevendor = abatch.vendors.Find(New Predicate(Of _vendor)(AddressOf purchasetransaction.FindVendorMatch))
                                xw.WriteAttributeString("VendorName", If(cwpurchasevendor.vendor Is Nothing, "", ReturnNullString(cwpurchasevendor.vendor.identifier)))

                            End If
                            ' The address comes from the purchase transaction's FindCustomer
                            ' predicate over the shared company list.
                            Dim crmcompany = myob_companyfiles.Find(New Predicate(Of _company)(AddressOf purchasetransaction.FindCustomer))
                            Dim cwtransbilledcompany As _company
                            cwtransbilledcompany = crmcompany
                            If Not cwtransbilledcompany Is Nothing Then
                                xw.WriteAttributeString("AddressLine1", If(cwtransbilledcompany.addressLine1 Is Nothing, "", cwtransbilledcompany.addressLine1))
                                xw.WriteAttributeString("AddressLine2", If(cwtransbilledcompany.addressLine2 Is Nothing, "", cwtransbilledcompany.addressLine2))
                                xw.WriteAttributeString("AddressLine3", If(cwtransbilledcompany.addressLine1 Is Nothing, "", cwtransbilledcompany.city & ", " & cwtransbilledcompany.state & " " & cwtransbilledcompany.zip))
                                xw.WriteAttributeString("City", If(cwtransbilledcompany.city Is Nothing, "", cwtransbilledcompany.city))
                                xw.WriteAttributeString("State", If(cwtransbilledcompany.state Is Nothing, "", cwtransbilledcompany.state))
                                xw.WriteAttributeString("PostalCode", If(cwtransbilledcompany.zip Is Nothing, "", cwtransbilledcompany.zip))
                                xw.WriteAttributeString("Country", If(cwtransbilledcompany.country Is Nothing, "", cwtransbilledcompany.country.name))
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", cwtransbilledcompany.phoneNumber)
                            Else
                                xw.WriteAttributeString("AddressLine1", "")
                                xw.WriteAttributeString("AddressLine2", "")
                                xw.WriteAttributeString("AddressLine3", "")
                                xw.WriteAttributeString("City", "")
                                xw.WriteAttributeString("State", "")
                                xw.WriteAttributeString("PostalCode", "")
                                xw.WriteAttributeString("Country", "")
                                xw.WriteAttributeString("CountryCode", "")
                                xw.WriteAttributeString("PhoneNumber", "")
                            End If
                            ' billingTerms is read without a Nothing check, so every purchase
                            ' transaction must carry billing terms.
                            xw.WriteAttributeString("BillingTerms", purchasetransaction.billingTerms.name)
                            xw.WriteAttributeString("BillingTermsRecID", purchasetransaction.billingTerms.id)
                            xw.WriteAttributeString("ShipToCompanyName", If(purchasetransaction.shipToCompany Is Nothing, "", purchasetransaction.shipToCompany.name))
                            xw.WriteAttributeString("ShipToCompanyRecID", If(purchasetransaction.shipToCompany Is Nothing, "", purchasetransaction.shipToCompany.identifier))
                            xw.WriteAttributeString("ShipToCompanyTypeRecID", If(purchasetransaction.shipToCompanyType Is Nothing, "", purchasetransaction.shipToCompanyType.id))
                            xw.WriteAttributeString("ShipToContactRecID", If(purchasetransaction.shipToContact Is Nothing, "", purchasetransaction.shipToContact.id))
                            ' The ship-to address attributes from this one onward are always
                            ' written empty.
                            xw.WriteAttributeString("ShipToCompanyAddressRecID", "")
                            xw.WriteAttributeString("ShipToAddressLine1", "")
                            xw.WriteAttributeString("ShipToAddressLine2", "")
                            xw.WriteAttributeString("ShipToAddressLine3", "")
                            xw.WriteAttributeString("ShipToCity", "")
                            xw.WriteAttributeString("ShipToState", "")
                            xw.WriteAttributeString("ShipToPostalCode", "")
                            xw.WriteAttributeString("ShipToCountryCode", "")
                            xw.WriteAttributeString("ShipToCountry", "")
                            xw.WriteAttributeString("ShipToPhoneNumber", "")
                            xw.WriteAttributeString("ShipToTaxCodeRecID", "")

                            infoType = purchasetransaction.GetType()
                            infos = infoType.GetProperties()

                            For Each nfo In infos
                                Try
                                    If nfo.Name <> "id" Then
                                        val = nfo.GetValue(purchasetransaction)
                                        xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            ' A purchase detail is written only if it matches an unposted
                            ' procurement record. Unmatched details are logged and left out, while
                            ' the transaction itself is still written.
                            For Each purchasedetail In purchasetransaction.purchaseDetail
                                Dim cwProcurement As _unpostedprocurement

                                ' The detail's FindProcurementMatch method selects the first
                                ' matching procurement, or Nothing.
                                cwProcurement = cwprocurements.Find(New Predicate(Of _unpostedprocurement)(AddressOf purchasedetail.FindProcurementMatch))

                                If Not cwProcurement Is Nothing Then

                                    xw.WriteStartElement("PurchaseDetail")
                                    xw.WriteAttributeString("GLEntryRecID", purchasedetail.id)
                                    xw.WriteAttributeString("CurrencyID", If(purchasedetail.currency Is Nothing, "", ReturnNullString(purchasedetail.currency.isoCode)))
                                    xw.WriteAttributeString("CurrencyRecID", If(purchasedetail.currency Is Nothing, "", ReturnNullString(purchasedetail.currency.id.ToString)))
                                    xw.WriteAttributeString("ItemID", If(purchasedetail.item Is Nothing, "", ReturnNullString(purchasedetail.item.identifier.ToString)))

                                    infoType = purchasedetail.GetType()
                                    infos = infoType.GetProperties()

                                    For Each nfo In infos
                                        Try
                                            If nfo.Name <> "id" Then
                                                val = nfo.GetValue(purchasedetail)
                                                xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next

                                    xw.WriteEndElement()
                                Else
                                    LoggerWriteXMLData.Debug("XML Purchase details not found may already be batched:" & purchasedetail.id)
                                End If
                            Next

                            ' Tax rows are written for each purchase tax entry without any
                            ' procurement match, so a transaction whose details were all skipped
                            ' can still carry tax rows.
                            For Each purchasedtax In purchasetransaction.purchaseDetailTax
                                xw.WriteStartElement("PurchaseDetailTaxRow")
                                xw.WriteAttributeString("GLEntryRecID", purchasedtax.id)
                                xw.WriteAttributeString("CurrencyID", If(purchasedtax.currency Is Nothing, "", ReturnNullString(purchasedtax.currency.isoCode)))
                                xw.WriteAttributeString("CurrencyRecID", If(purchasedtax.currency Is Nothing, "", ReturnNullString(purchasedtax.currency.id.ToString)))
                                xw.WriteAttributeString("ItemID", If(purchasedtax.item Is Nothing, "", ReturnNullString(purchasedtax.item.identifier.ToString)))
                                ' Description is written empty before the reflection loop.
                                xw.WriteAttributeString("Description", "")

                                infoType = purchasedtax.GetType()
                                infos = infoType.GetProperties()

                                For Each nfo In infos
                                    Try
                                        If nfo.Name <> "id" Then
                                            val = nfo.GetValue(purchasedtax)
                                            xw.WriteAttributeString(UppercaseFirstLetter(nfo.Name.ToString), val)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next

                                xw.WriteEndElement()
                            Next

                            xw.WriteEndElement()
                        Catch ex As Exception
                            ' Purchase failures are reported with the document number instead of
                            ' an account number.
                            Throw New Exception(String.Format("CW Createbatch failed: PurchaseTransaction {0}, Error:{1}", purchasetransaction.documentNumber, ex.Message))
                        End Try
                    Next
                    ' The first call closes PurchaseTransactions and the second closes the
                    ' GLExport root. WriteEndDocument then closes anything still open.
                    xw.WriteEndElement()
                    xw.WriteEndElement()
                    xw.WriteEndDocument()
                    ' Flush and Close push any buffered output into the StringWriter, so sb holds
                    ' the complete document before it is read below.
                    xw.Flush()
                    xw.Close()
                End Using
            End Using
            ' Replace acts on the whole text, not only on names: an attribute named ExampleFlag
            ' becomes Example, and a value such as NoFlag becomes No.
            xmlbatch = sb.ToString.Replace("Flag", "")
            Return xmlbatch
        Catch ex As Exception
            ' Any failure from the steps above, including a wrapped record error, is passed to the
            ' caller, and no XML is returned.
            Throw ex
        End Try
    End Function
End Class
