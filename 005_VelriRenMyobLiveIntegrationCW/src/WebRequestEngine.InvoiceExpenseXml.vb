' Turns a GLExport XML document into typed data sets: one for invoices and one for expenses. The
' invoice path works in two passes. The first pass builds a transaction row per transaction node
' and a detail row per child node, applying truncation, account, job and item derivation,
' duplicate-company detection and payment-term checks, and records a per-transaction summary in an
' array. The second pass uses that summary to attach one customer row to each added transaction
' through a shared KeyName. The expense path reads ExpenseAsBillOption to choose between the
' ExpenseBills and Expenses nodes, builds rows for the chosen shape, then links vendor rows by
' MemberID. Both paths copy node data into rows with FillDataRowFromNode and read instance
' settings such as _IsTruncateCardId, JobNumberFormat and ProjectNameDelimiter.
Imports System.Xml
Imports VelriRen.MyobLiveIntegration.CW.XmlHelper

Partial Public Class WebRequestEngine

#Region " Convert XML"
    ''' <summary>
    ''' Builds a PSAInvoice from the GLExport root; filter is passed straight to
    ''' ValidateRequiredNodes. When no Transactions node comes back, the result is an empty data set
    ''' with no rows.
    ''' </summary>
    Private Function ConvertInvoiceXmlToDataSet(ByVal oXmlDoc As XmlDocument, Optional ByVal filter As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))) = Nothing) As PSAInvoice

        Dim oDocNode As XmlNode = oXmlDoc.SelectSingleNode("GLExport")
        Dim oCustomerList, oTransactionList As XmlNodeList
        Dim keyNodeName As String = String.Empty

        oCustomerList = Nothing
        oTransactionList = Nothing

        Dim docNodes = {"Customers", "Transactions"}

        ' The returned dictionary holds only the nodes found, keyed by name, so a missing
        ' Customers or Transactions node leaves its list as Nothing.
        Dim mcolNodes = XmlHelper.Helper.ValidateRequiredNodes(oDocNode, docNodes, filter)
        If mcolNodes.ContainsKey("Customers") Then
            oCustomerList = mcolNodes("Customers").ChildNodes
        End If

        If mcolNodes.ContainsKey("Transactions") Then
            oTransactionList = mcolNodes("Transactions").ChildNodes
        End If

        ' Transactions are matched to customers by comparing the transaction's CompanyName column
        ' with the CompanyName attribute of each customer node.
        keyNodeName = "CompanyName"

        Dim psaInvoiceDataSet As New PSAInvoice
        If IsNothing(oTransactionList) Then Return psaInvoiceDataSet
        Dim oTransaction As XmlNode
        Dim transactionCount As Integer = oTransactionList.Count
        ' VB array bounds are upper bounds, so this allocates transactionCount+1 by 2 by 2 by 2
        ' slots. For example, 3 transactions give first-index values 0 to 3. Per transaction only
        ' (i,0,0,0) document number, (i,1,0,0) customer key, (i,1,1,0) isDuplicate and (i,1,1,1)
        ' duplicateCount are written.
        Dim transactionSummaryArray(transactionCount, 1, 1, 1) As String
        Dim indexOfTransaction As Integer = 0
        For Each oTransaction In oTransactionList
            Dim isInvoiceLinesExists As Boolean = False
            Dim insertedRowCount = 0
            ' The row stays detached until the end of this iteration and is added to the table
            ' only if at least one detail line was kept.
            Dim oPSATransactionRow As PSAInvoice.TransactionRow = psaInvoiceDataSet.Transaction.NewTransactionRow

            FillDataRowFromNode(oPSATransactionRow, oTransaction)
            oPSATransactionRow.ID = System.Guid.NewGuid()
            ' The DBNull check comes first because the typed SalesTax accessor throws on a null
            ' column. A non-zero sales tax forces the header to taxable, and line taxability below
            ' depends on that.
            If (Not oPSATransactionRow.Item("SalesTax") Is DBNull.Value) AndAlso (Not oPSATransactionRow.SalesTax = 0) AndAlso (Not oPSATransactionRow.Taxable) Then
                oPSATransactionRow.Taxable = True
            End If

            Dim originalCardId As String = oPSATransactionRow.CompanyAccountNumber
            Dim cardId = originalCardId
            ' cardId keeps the untruncated value for the customer matching below. With truncation
            ' on, an 18-character card id is cut to its first 15 characters and flagged; ids of 15
            ' characters or fewer are left as they are.
            If originalCardId.Length > 15 AndAlso _IsTruncateCardId Then
                oPSATransactionRow.CompanyAccountNumber = originalCardId.Substring(0, 15)
                oPSATransactionRow.IsCardIDTrancated = True
            Else
                oPSATransactionRow.CompanyAccountNumber = originalCardId
                oPSATransactionRow.IsCardIDTrancated = False
            End If

            Dim originalInvoiceNumber As String = oPSATransactionRow.DocumentNumber

            ' The 13-character limit is applied before the summary array is written, so the second
            ' pass looks up transactions by the truncated number.
            If originalInvoiceNumber.Length > 13 AndAlso _IsTruncateInvoiceNumber Then
                oPSATransactionRow.DocumentNumber = originalInvoiceNumber.Substring(0, 13)
                oPSATransactionRow.IsDocumentNumberTruncated = True
            Else
                oPSATransactionRow.DocumentNumber = originalInvoiceNumber
                oPSATransactionRow.IsDocumentNumberTruncated = False
            End If

            Dim oChildNode As XmlNode
            For Each oChildNode In oTransaction.ChildNodes
                Dim oPSATransactionDetailRow As PSAInvoice.TransactionDetailRow = psaInvoiceDataSet.TransactionDetail.NewTransactionDetailRow
                FillDataRowFromNode(oPSATransactionDetailRow, oChildNode)
                ' The accounting helper is built from the row as filled from XML. The three number
                ' columns are then blanked and rewritten, so values read from the XML never remain
                ' in them.
                Dim lineAccount As New PSAAccountingPackageClass(oPSATransactionDetailRow)
                oPSATransactionDetailRow.AccountNumber = String.Empty
                oPSATransactionDetailRow.JobNumber = String.Empty
                oPSATransactionDetailRow.ItemNumber = String.Empty

                oPSATransactionDetailRow.AccountNumber = lineAccount.AccountNumber

                Dim jobnumbers As New JobNumberColumns
                ' Invoice job numbers are built from the header row with an empty prefix, whereas
                ' the expense code passes the detail row and _SupplierCardPrefix.
                oPSATransactionDetailRow.JobNumber = jobnumbers.BuildJobNumber(JobNumberFormat,
                                                                               ProjectNameDelimiter,
                                                                               oPSATransactionRow,
                                                                               lineAccount.JobNumber,
                                                                               String.Empty,
                                                                               JobNumberColumns.TransactionType.Invoice)
                ' RecordItemDisplay derives the item number and description from the item id, GL
                ' type, memo, account data and the InvoiceSummaryOnly setting.
                Dim obj As New RecordItemDisplay(ItemID,
                                                 oPSATransactionDetailRow.ItemID,
                                                 oPSATransactionDetailRow.GLTypeID,
                                                 oPSATransactionDetailRow.Memo,
                                                 lineAccount,
                                                 InvoiceSummaryOnly)

                Dim reserveItemNumberValue As String = obj.ItemNumber
                ' Item numbers over 30 characters are cut only when _IsTruncateCardId is on. Both
                ' branches recompute IsCardIDTrancated from the original card id, giving the same
                ' value as set above.
                If reserveItemNumberValue.Length > 30 AndAlso _IsTruncateCardId Then
                    oPSATransactionDetailRow.ItemNumber = reserveItemNumberValue.Substring(0, 30)
                    oPSATransactionRow.IsCardIDTrancated = (originalCardId.Length > 15 AndAlso _IsTruncateCardId)
                Else
                    oPSATransactionDetailRow.ItemNumber = obj.ItemNumber
                    oPSATransactionRow.IsCardIDTrancated = (originalCardId.Length > 15 AndAlso _IsTruncateCardId)
                End If

                ' An empty description from RecordItemDisplay leaves the description read from the
                ' XML in place.
                If Not obj.Description = String.Empty Then
                    oPSATransactionDetailRow.Description = obj.Description
                End If

                ' New lines are removed before the 255-character checks, so the limits apply to
                ' the flattened text.
                oPSATransactionDetailRow.Description = XmlHelper.Helper.RemoveNewLines(oPSATransactionDetailRow.Description)
                oPSATransactionDetailRow.Memo = XmlHelper.Helper.RemoveNewLines(oPSATransactionDetailRow.Memo)

                'Truncate decsription and memo
                '----------------------------------
                If oPSATransactionDetailRow.Description.Length > 255 AndAlso _IsTruncateDocumentLineDescription Then
                    oPSATransactionDetailRow.Description = oPSATransactionDetailRow.Description.Substring(0, 255)
                End If

                If oPSATransactionDetailRow.Memo.Length > 255 AndAlso _IsTruncateDocumentLineDescription Then
                    oPSATransactionDetailRow.Memo = oPSATransactionDetailRow.Memo.Substring(0, 255)
                End If

                oPSATransactionDetailRow.Location = String.Empty
                If IsUseLocation Then
                    oPSATransactionDetailRow.Location = SaleLocationID
                End If

                ' A line is taxable only when its item is taxable and the header is taxable
                ' (possibly forced above by a non-zero sales tax).
                oPSATransactionDetailRow.Taxable = (oPSATransactionDetailRow.ItemTaxable And oPSATransactionRow.Taxable)
                ' The parent link is set while the detail row is still detached; the header itself
                ' is added to its table later.
                oPSATransactionDetailRow.SetParentRow(oPSATransactionRow)

                ' The adjusting class may change quantity, price and total together, so all three
                ' are written back from it.
                Dim adjustInvoiceQuantity As New AdjustingInvoiceQuantity(oPSATransactionDetailRow.ItemID,
                                                     oPSATransactionDetailRow.Quantity,
                                                     oPSATransactionDetailRow.ItemPrice,
                                                     oPSATransactionDetailRow.Total)
                oPSATransactionDetailRow.Quantity = adjustInvoiceQuantity.Quantity

                oPSATransactionDetailRow.ItemPrice = adjustInvoiceQuantity.ItemPrice

                oPSATransactionDetailRow.Total = adjustInvoiceQuantity.Total

                ' Only lines that are GLTypeID "RE" with a zero Total are dropped. An RE line with
                ' Total 5 is kept, and any non-RE line is kept even at zero. insertedRowCount
                ' counts the lines kept.
                If Not oPSATransactionDetailRow.GLTypeID = "RE" OrElse Not (oPSATransactionDetailRow.Total = 0) Then
                    insertedRowCount += 1
                    psaInvoiceDataSet.TransactionDetail.Rows.Add(oPSATransactionDetailRow)
                End If
            Next

            ' Scans the customer nodes for this transaction's company name. The first match sets
            ' isExist and the key to the plain name; a later match sets isDuplicate and
            ' duplicateCount.
            Dim isDuplicate As Boolean = False
            Dim oDistinctCustomerNode As XmlNode
            Dim isExist As Boolean = False
            Dim isPreviousExist As Boolean = False

            Dim previousCompanyName As String = String.Empty
            Dim duplicateCount As Boolean = False
            For Each oDistinctCustomerNode In oCustomerList
                Dim accountNumberNode As String = oPSATransactionRow.Item(keyNodeName).ToString
                If accountNumberNode = oDistinctCustomerNode.Attributes(keyNodeName).Value Then
                    If isExist Then
                        isDuplicate = True
                        duplicateCount = True
                    Else
                        isExist = True
                        previousCompanyName = oPSATransactionRow.Item(keyNodeName).ToString
                    End If

                    ' On a duplicate with a card id, the flags reset and the list is rescanned
                    ' matching both company name and the AccountNumber attribute against the
                    ' original card id, making the key "Name-cardId". Example: nodes Acme/C1 and
                    ' Acme/C2 with card id C2 end with key "Acme-C2", isDuplicate False and
                    ' duplicateCount True. Two nodes matching both values set
                    ' hasDuplicateCustomer.
                    If isDuplicate AndAlso Not String.IsNullOrEmpty(cardId) Then
                        isDuplicate = False
                        isExist = False
                        isPreviousExist = False
                        Dim customerCompanyName As String = oPSATransactionRow.Item(keyNodeName).ToString
                        For Each oDistinctCustomerNode2 As XmlNode In oCustomerList
                            Dim accountNumberNode2 As String = String.Empty
                            ' Customer nodes without an AccountNumber attribute cannot match on
                            ' card id and are passed over.
                            If oDistinctCustomerNode2.Attributes("AccountNumber") Is Nothing Then
                                Continue For
                            Else
                                accountNumberNode2 = oDistinctCustomerNode2.Attributes("AccountNumber").Value
                            End If
                            If oDistinctCustomerNode2.Attributes(keyNodeName).Value = customerCompanyName AndAlso cardId = accountNumberNode2 Then
                                previousCompanyName = customerCompanyName & "-" & cardId
                                If isExist Then
                                    isDuplicate = True
                                    oPSATransactionRow.Item("hasDuplicateCustomer") = True
                                Else
                                    isExist = True
                                End If
                            End If
                            If isPreviousExist Then
                                Exit For
                            End If
                        Next
                        ' Setting this after the rescan ends the outer scan, so the rescan result
                        ' is final for the transaction.
                        isPreviousExist = True
                    End If
                End If

                If isPreviousExist Then
                    Exit For
                End If
            Next

            ' Runs only when payment terms are enabled and the mapping list has entries.
            ' BillingTerms is compared case-insensitively with each entry's first element, either
            ' as given or with "days" removed; for example, "30 days" matches "30 days" or "30".
            ' String.Replace is case-sensitive here, so "Days" is not removed.
            If _IsUsePaymentTerm Then
                If Not _PaymentTermMappingLists Is Nothing AndAlso _PaymentTermMappingLists.Count > 0 Then
                    Dim paymentTermExists As Boolean = False
                    For Each paymentTermRow As String() In _PaymentTermMappingLists
                        If oPSATransactionRow.BillingTerms.Trim.Equals(paymentTermRow(0).Trim, StringComparison.CurrentCultureIgnoreCase) _
                            Or oPSATransactionRow.BillingTerms.Trim.Equals(paymentTermRow(0).Trim.Replace("days", String.Empty).Trim, StringComparison.CurrentCultureIgnoreCase) Then
                            paymentTermExists = True
                            Exit For
                        End If
                    Next
                    ' An unmatched term marks the transaction invalid and flags the reason. A
                    ' match only clears the flag and leaves IsValid as filled.
                    If Not paymentTermExists Then
                        oPSATransactionRow.IsValid = False
                        oPSATransactionRow.IsPaymentTermNotFound = True
                    Else
                        oPSATransactionRow.IsPaymentTermNotFound = False
                    End If
                End If
            End If

            ' A transaction whose lines were all dropped is not added, but its summary entry below
            ' is still written.
            If insertedRowCount <> 0 Then
                psaInvoiceDataSet.Transaction.Rows.Add(oPSATransactionRow)
            End If

            ' Summary entries follow XML order, one per transaction node. The boolean flags are
            ' stored as "True"/"False" strings, which is why the second pass compares lowercase
            ' text.
            transactionSummaryArray(indexOfTransaction, 0, 0, 0) = oPSATransactionRow.DocumentNumber
            transactionSummaryArray(indexOfTransaction, 1, 0, 0) = previousCompanyName
            transactionSummaryArray(indexOfTransaction, 1, 1, 0) = Convert.ToString(isDuplicate)
            transactionSummaryArray(indexOfTransaction, 1, 1, 1) = Convert.ToString(duplicateCount)
            indexOfTransaction += 1
        Next


        ' index counts added transaction rows and is appended to the key to make KeyName unique
        ' per transaction; for example, "Acme" at index 2 becomes "Acme2".
        Dim index As Integer = 0

        For Each transactionRow As DataRow In psaInvoiceDataSet.Transaction.Rows
            Dim documentNumber As String = transactionRow.Item("DocumentNumber")
            Dim summaryIndex As Integer = 0
            Dim previousCompanyName As String = String.Empty
            Dim isDuplicate As String = String.Empty
            Dim duplicateCount As String = String.Empty

            Dim oNewCustomerRow As PSAInvoice.CustomerRow = psaInvoiceDataSet.Customer.NewCustomerRow
            Dim tempArray(1, 1, 1, 1) As String

            ' Linear search over the filled summary entries; the first entry with the same
            ' document number wins.
            For summaryIndex = 0 To indexOfTransaction - 1
                If transactionSummaryArray(summaryIndex, 0, 0, 0) = documentNumber Then
                    previousCompanyName = transactionSummaryArray(summaryIndex, 1, 0, 0)
                    isDuplicate = transactionSummaryArray(summaryIndex, 1, 1, 0)
                    duplicateCount = transactionSummaryArray(summaryIndex, 1, 1, 1)
                    Exit For
                End If
            Next

            ' A fresh customer row is created for each node, and only the first node whose key
            ' matches is added to the table.
            For Each customerRow As XmlNode In oCustomerList
                oNewCustomerRow = psaInvoiceDataSet.Customer.NewCustomerRow
                FillDataRowFromNode(oNewCustomerRow, customerRow)

                ' A null mobile number is replaced with an empty string so later readers of the
                ' typed column do not meet DBNull.
                If oNewCustomerRow.IsMobileNumberNull() Then
                    oNewCustomerRow.MobileNumber = String.Empty
                End If

                Dim customerNumber = String.Empty

                ' Rebuilds each customer's key the way the first pass built the transaction's key:
                ' "CompanyName-AccountNumber" when either duplicate flag was stored as true,
                ' otherwise the plain company name.
                If isDuplicate.ToLower = "true" Or (duplicateCount.ToLower = "true" AndAlso Not IsNothing(oNewCustomerRow.AccountNumber)) Then
                    customerNumber = oNewCustomerRow.CompanyName & "-" & oNewCustomerRow.AccountNumber
                Else
                    customerNumber = oNewCustomerRow.CompanyName
                End If

                ' The matching customer becomes the child of this transaction, and both rows get
                ' the same indexed KeyName. A transaction with no matching customer gets no
                ' customer row.
                If customerNumber = previousCompanyName Then
                    previousCompanyName = previousCompanyName & Convert.ToString(index)
                    oNewCustomerRow.SetParentRow(transactionRow)
                    transactionRow.Item("KeyName") = previousCompanyName
                    oNewCustomerRow.Item("KeyName") = previousCompanyName
                    psaInvoiceDataSet.Customer.Rows.Add(oNewCustomerRow)
                    Exit For
                End If
            Next

            index += 1
        Next

        Return psaInvoiceDataSet
    End Function

    ''' <summary>
    ''' Builds a PSAExpense from the GLExport root. The ExpenseAsBillOption read from
    ''' ConvertGLExportXmlToDataSet decides whether ExpenseBills or Expenses nodes are read and
    ''' which tables are filled.
    ''' </summary>
    Private Function ConvertExpensesXmlToDataSet(ByVal oXmlDoc As XmlDocument) As PSAExpense
        Dim oGLExportNode As XmlNode = oXmlDoc.SelectSingleNode("GLExport")
        Dim oVendorList, mcolTransactionList As XmlNodeList
        Dim keyNodeName As String = String.Empty

        Dim mcolNodes As Dictionary(Of String, XmlNode)

        oVendorList = Nothing
        mcolTransactionList = Nothing

        Dim psaGLExportInfo = ConvertGLExportXmlToDataSet(oXmlDoc)

        Dim keyNodes() As String = {"Vendors", "ExpenseBills", "Expenses"}

        ' Unlike the invoice path, no filter is passed; missing nodes simply leave their list as
        ' Nothing.
        mcolNodes = XmlHelper.Helper.ValidateRequiredNodes(oGLExportNode, keyNodes)

        If mcolNodes.ContainsKey("Vendors") Then
            oVendorList = mcolNodes("Vendors").ChildNodes
        End If

        If psaGLExportInfo.ExpenseAsBillOption Then
            If mcolNodes.ContainsKey("ExpenseBills") Then
                mcolTransactionList = mcolNodes("ExpenseBills").ChildNodes
            End If
        Else
            If mcolNodes.ContainsKey("Expenses") Then
                mcolTransactionList = mcolNodes("Expenses").ChildNodes
            End If
        End If
        ' Vendors are linked to transaction rows by the MemberID column and the MemberID attribute
        ' of each vendor node.
        keyNodeName = "MemberID"
        Dim purchaseInvoiceClassDataSet As New PSAExpense()

        ' With neither list present, the result is an empty data set.
        If IsNothing(mcolTransactionList) Then Return purchaseInvoiceClassDataSet

        Dim oTransactionNode As XmlNode

        For Each oTransactionNode In mcolTransactionList
            ' In bill mode, each node becomes an ExpenseTransaction row with one ExpenseDetail row
            ' per child node.
            If psaGLExportInfo.ExpenseAsBillOption Then
                Dim oPSAExpenseTransactionRow As PSAExpense.ExpenseTransactionRow = purchaseInvoiceClassDataSet.ExpenseTransaction.NewExpenseTransactionRow
                oPSAExpenseTransactionRow.ID = System.Guid.NewGuid()

                FillDataRowFromNode(oPSAExpenseTransactionRow, oTransactionNode)

                'truncate
                Dim reservedValue As String = oPSAExpenseTransactionRow.VendorNumber

                ' A length of 16 or more equals "over 15". The cut value goes to
                ' VendorTruncatedNumber while VendorNumber keeps the original.
                If reservedValue.Length >= 16 AndAlso _IsTruncateCardId Then
                    oPSAExpenseTransactionRow.VendorTruncatedNumber = reservedValue.Substring(0, 15)
                    oPSAExpenseTransactionRow.IsCardIDTruncated = True
                Else
                    oPSAExpenseTransactionRow.VendorTruncatedNumber = reservedValue
                    oPSAExpenseTransactionRow.IsCardIDTruncated = False
                End If

                Dim originalInvoiceNumber As String = oPSAExpenseTransactionRow.DocumentNumber

                ' Document numbers are always cut to 8 characters, with no setting involved; for
                ' example, "ABCDEFGHIJ" becomes "ABCDEFGH".
                If originalInvoiceNumber.Length > 8 Then
                    oPSAExpenseTransactionRow.DocumentNumber = originalInvoiceNumber.Substring(0, 8)
                Else
                    oPSAExpenseTransactionRow.DocumentNumber = originalInvoiceNumber
                End If

                Dim oChildNode As XmlNode

                For Each oChildNode In oTransactionNode.ChildNodes
                    Dim oPSAExpenseDetailRow As PSAExpense.ExpenseDetailRow = purchaseInvoiceClassDataSet.ExpenseDetail.NewExpenseDetailRow
                    FillDataRowFromNode(oPSAExpenseDetailRow, oChildNode)
                    ' Details copy the header's final document and vendor numbers, so those must
                    ' be set on the header before this loop.
                    oPSAExpenseDetailRow.DocumentNumber = oPSAExpenseTransactionRow.DocumentNumber
                    oPSAExpenseDetailRow.VendorTruncatedNumber = oPSAExpenseTransactionRow.VendorTruncatedNumber
                    ' Line descriptions take the form "Memo - CompanyName".
                    oPSAExpenseDetailRow.Description = String.Format("{0} - {1}", oPSAExpenseDetailRow.Memo, oPSAExpenseDetailRow.CompanyName)
                    Dim lineAccount As New PSAAccountingPackageClass(oPSAExpenseDetailRow)
                    oPSAExpenseDetailRow.AccountNumber = String.Empty
                    oPSAExpenseDetailRow.JobNumber = String.Empty

                    oPSAExpenseDetailRow.AccountNumber = lineAccount.AccountNumber

                    Dim jobnumbers As New JobNumberColumns
                    ' Expense job numbers are built from the detail row itself with the supplier
                    ' card prefix.
                    oPSAExpenseDetailRow.JobNumber = jobnumbers.BuildJobNumber(JobNumberFormat,
                                                                               ProjectNameDelimiter,
                                                                               oPSAExpenseDetailRow,
                                                                               lineAccount.JobNumber,
                                                                               _SupplierCardPrefix,
                                                                               JobNumberColumns.TransactionType.Expense)
                    oPSAExpenseDetailRow.SetParentRow(oPSAExpenseTransactionRow)
                    purchaseInvoiceClassDataSet.ExpenseDetail.Rows.Add(oPSAExpenseDetailRow)
                Next

                ' The header is added after its details, which already point to it through
                ' SetParentRow.
                purchaseInvoiceClassDataSet.ExpenseTransaction.Rows.Add(oPSAExpenseTransactionRow)
            Else

                ' In non-bill mode, each node yields an Expense row plus an ExpenseTransaction row
                ' that shares its ID. Each child node adds an Offset row under the Expense and an
                ' ExpenseDetail row under the ExpenseTransaction.
                Dim oPSAExpenseRow As PSAExpense.ExpenseRow = purchaseInvoiceClassDataSet.Expense.NewExpenseRow
                oPSAExpenseRow.ID = System.Guid.NewGuid()

                FillDataRowFromNode(oPSAExpenseRow, oTransactionNode)

                'Truncate CardId
                '---------------------
                Dim reservedValue As String = oPSAExpenseRow.VendorNumber
                If reservedValue.Length >= 16 AndAlso _IsTruncateCardId Then
                    oPSAExpenseRow.VendorTruncatedNumber = reservedValue.Substring(0, 15)
                    oPSAExpenseRow.IsCardIDTruncated = True
                Else
                    oPSAExpenseRow.VendorTruncatedNumber = reservedValue
                    oPSAExpenseRow.IsCardIDTruncated = False
                End If

                'Concat DocumentNumber
                '--------------------
                oPSAExpenseRow.DocumentNumber = String.Empty
                ' The document number joins GLEntryRecID and MemberID before the 8-character cut;
                ' for example, "12345" and "abcd" give "12345abc".
                oPSAExpenseRow.DocumentNumber = String.Format("{0}{1}", oPSAExpenseRow.GLEntryRecID, oPSAExpenseRow.MemberID)

                'Truncate DocumentNumber
                '-------------------
                Dim originalInvoiceNumber As String = oPSAExpenseRow.DocumentNumber
                If originalInvoiceNumber.Length > 8 Then
                    oPSAExpenseRow.DocumentNumber = originalInvoiceNumber.Substring(0, 8)
                Else
                    oPSAExpenseRow.DocumentNumber = originalInvoiceNumber
                End If

                'Rename Memo
                '-----------
                'The memo reads Expenses for StartDate - EndDate
                oPSAExpenseRow.Memo = String.Format("Expenses for {0} - {1}", oPSAExpenseRow.PeriodStartDate, oPSAExpenseRow.PeriodEndDate)

                Dim oDeductionRow As PSAExpense.ExpenseTransactionRow = purchaseInvoiceClassDataSet.ExpenseTransaction.NewExpenseTransactionRow

                oDeductionRow.ID = oPSAExpenseRow.ID

                ' The row is filled from the same node and then overwritten with the expense row's
                ' derived values, so both rows carry the same document number, vendor and totals.
                FillDataRowFromNode(oDeductionRow, oTransactionNode)
                oDeductionRow.Memo = oPSAExpenseRow.Memo
                oDeductionRow.MemberID = oPSAExpenseRow.MemberID

                oDeductionRow.VendorNumber = oPSAExpenseRow.VendorNumber
                oDeductionRow.DocumentType = oPSAExpenseRow.DocumentType
                oDeductionRow.DocumentDate = oPSAExpenseRow.DocumentDate
                oDeductionRow.APAccountNumber = oPSAExpenseRow.APAccountNumber
                oDeductionRow.Total = oPSAExpenseRow.Total
                oDeductionRow.CurrencyID = oPSAExpenseRow.CurrencyID
                oDeductionRow.VendorTruncatedNumber = oPSAExpenseRow.VendorTruncatedNumber
                oDeductionRow.IsCardIDTruncated = oPSAExpenseRow.IsCardIDTruncated

                oDeductionRow.DocumentNumber = oPSAExpenseRow.DocumentNumber

                For Each oChildNode As XmlNode In oTransactionNode.ChildNodes
                    Dim oOffSetRow As PSAExpense.OffsetRow = purchaseInvoiceClassDataSet.Offset.NewOffsetRow
                    FillDataRowFromNode(oOffSetRow, oChildNode)

                    oOffSetRow.DocumentNumber = oPSAExpenseRow.DocumentNumber
                    oOffSetRow.VendorTruncatedNumber = oPSAExpenseRow.VendorTruncatedNumber
                    ' Offset descriptions take the form "ExpenseType Description - CompanyName"
                    ' and reuse the period memo.
                    oOffSetRow.Description = String.Format("{0} {1} - {2}", oPSAExpenseRow.ExpenseType, oOffSetRow.Description, oPSAExpenseRow.CompanyName)
                    oOffSetRow.Memo = oPSAExpenseRow.Memo

                    ' As with invoices, account and job columns are blanked and then set from the
                    ' accounting helper.
                    Dim lineAccount As New PSAAccountingPackageClass(oOffSetRow)
                    oOffSetRow.AccountNumber = String.Empty
                    oOffSetRow.JobNumber = String.Empty
                    oOffSetRow.AccountNumber = lineAccount.AccountNumber

                    Dim jobnumbers As New JobNumberColumns
                    oOffSetRow.JobNumber = jobnumbers.BuildJobNumber(JobNumberFormat,
                                                                               ProjectNameDelimiter,
                                                                               oOffSetRow,
                                                                               lineAccount.JobNumber,
                                                                               _SupplierCardPrefix,
                                                                               JobNumberColumns.TransactionType.Expense)

                    oOffSetRow.SetParentRow(oPSAExpenseRow)
                    purchaseInvoiceClassDataSet.Offset.Rows.Add(oOffSetRow)

                    Dim oExpenseDetailRow = purchaseInvoiceClassDataSet.ExpenseDetail.NewExpenseDetailRow
                    FillDataRowFromNode(oExpenseDetailRow, oChildNode)

                    oExpenseDetailRow.DocumentNumber = oOffSetRow.DocumentNumber
                    oExpenseDetailRow.VendorTruncatedNumber = oOffSetRow.VendorTruncatedNumber
                    oExpenseDetailRow.Description = oOffSetRow.Description
                    oExpenseDetailRow.AccountNumber = oOffSetRow.AccountNumber
                    oExpenseDetailRow.JobNumber = oOffSetRow.JobNumber
                    oExpenseDetailRow.GLTypeID = oOffSetRow.GLTypeID
                    oExpenseDetailRow.Memo = oOffSetRow.Memo
                    ' Every detail line takes the whole expense Total from the deduction row, not
                    ' an amount from its own child node.
                    oExpenseDetailRow.Total = oDeductionRow.Total
                    oExpenseDetailRow.CompanyName = oPSAExpenseRow.CompanyName
                    oExpenseDetailRow.CompanyAdvance = oPSAExpenseRow.CompanyAdvance
                    oExpenseDetailRow.CompanyAccountNumber = oPSAExpenseRow.CompanyAccountNumber
                    ' Both source record ids are kept, joined by a comma; for example,
                    ' "12345,678".
                    oExpenseDetailRow.GLEntryRecID = String.Format("{0},{1}", oPSAExpenseRow.GLEntryRecID, oOffSetRow.GLEntryRecID)
                    oExpenseDetailRow.SetParentRow(oDeductionRow)
                    purchaseInvoiceClassDataSet.ExpenseDetail.Rows.Add(oExpenseDetailRow)
                Next

                ' Parent rows are added after all their children are linked.
                purchaseInvoiceClassDataSet.Expense.Rows.Add(oPSAExpenseRow)
                purchaseInvoiceClassDataSet.ExpenseTransaction.Rows.Add(oDeductionRow)
            End If
        Next

        Dim oVendorNode As XmlNode
        ' Each vendor node becomes a vendor row. It is made a child of every transaction row with
        ' the same MemberID, and that row takes its VendorName.
        For Each oVendorNode In oVendorList
            Dim oPSAVendorRow As PSAExpense.VendorRow = purchaseInvoiceClassDataSet.Vendor.NewVendorRow()
            FillDataRowFromNode(oPSAVendorRow, oVendorNode)

            If psaGLExportInfo.ExpenseAsBillOption Then
                'For Expense Bill
                For Each oTransactionRow As PSAExpense.ExpenseTransactionRow In purchaseInvoiceClassDataSet.ExpenseTransaction.Rows
                    If oTransactionRow(keyNodeName).ToString = oVendorNode.Attributes(keyNodeName).Value Then
                        oPSAVendorRow.SetParentRow(oTransactionRow)
                        oTransactionRow.VendorName = oPSAVendorRow.VendorName
                    End If
                Next
            Else
                'For Expense
                For Each oTransactionRow As PSAExpense.ExpenseRow In purchaseInvoiceClassDataSet.Expense.Rows
                    If oTransactionRow(keyNodeName).ToString = oVendorNode.Attributes(keyNodeName).Value Then
                        oPSAVendorRow.SetParentRow(oTransactionRow)
                        oTransactionRow.VendorName = oPSAVendorRow.VendorName
                    End If
                Next

                'This is for the expense offset transactions
                For Each oTransactionRow As PSAExpense.ExpenseTransactionRow In purchaseInvoiceClassDataSet.ExpenseTransaction.Rows
                    If oTransactionRow(keyNodeName).ToString = oVendorNode.Attributes(keyNodeName).Value Then
                        oPSAVendorRow.SetParentRow(oTransactionRow)
                        oTransactionRow.VendorName = oPSAVendorRow.VendorName
                    End If
                Next
            End If
            ' The vendor row is added whether or not any transaction matched it.
            purchaseInvoiceClassDataSet.Vendor.Rows.Add(oPSAVendorRow)
        Next

        If psaGLExportInfo.ExpenseAsBillOption Then
            For Each gltransactionRow As PSAExpense.ExpenseTransactionRow In purchaseInvoiceClassDataSet.ExpenseTransaction.Rows
                Dim documentNumber As String = ""
            Next
        Else
            For Each expenseRecord As PSAExpense.ExpenseRow In purchaseInvoiceClassDataSet.Expense.Rows
                Dim documentNumber As String = ""
            Next
        End If

        ' Tables left empty by the chosen mode are returned as they are.
        Return purchaseInvoiceClassDataSet
    End Function
#End Region

End Class
