' Builds a PSAInventory dataset from a GLExport purchase XML document. Each PurchaseTransactions
' child becomes a purchase header row, each of that header's children becomes a linked detail row,
' and each Vendors child becomes a vendor row. Headers are prefixed, truncated and given a default
' date before their detail lines are built, because every detail copies the header's document
' number and purchase date. Vendors are handled last so they can be matched to the finished
' purchase rows through the shared "VendorName-prefixedAccount" KeyName.
Imports System.Xml
Imports VelriRen.MyobLiveIntegration.CW.XmlHelper
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class WebRequestEngine

#Region " Private Members "

#End Region

#Region " Public Methods and Functions "

#Region " Methods and Functions to Convert Xml to DataSets "

    Private Function ConvertPurchaseXmlToDataSet(ByVal oXmlDoc As XmlDocument) As PSAInventory

        Dim oNodeGLExportDoc As XmlNode = oXmlDoc.SelectSingleNode("GLExport")
        Dim oNodePurchaseList As XmlNodeList = Nothing
        Dim oNodeVendorList As XmlNodeList = Nothing

        ' Each node list stays Nothing unless its key is present in the returned dictionary. So a
        ' missing PurchaseTransactions node yields an empty dataset at the early return.
        Dim odictNode As Dictionary(Of String, XmlNode) =
                    XmlHelper.Helper.ValidateRequiredNodes(oNodeGLExportDoc, {"Vendors", "PurchaseTransactions"}, Nothing)
        If odictNode.ContainsKey("Vendors") Then
            oNodeVendorList = odictNode("Vendors").ChildNodes
        End If
        If odictNode.ContainsKey("PurchaseTransactions") Then
            oNodePurchaseList = odictNode("PurchaseTransactions").ChildNodes
        End If

        'Create the DataSet
        Dim oPSAData As PSAInventory = New PSAInventory()


        If IsNothing(oNodePurchaseList) Then Return oPSAData 'Nodes unavailble for update
        'Loop through the xml and create new row(s) in the data table
        For Each oNodePurchase As XmlNode In oNodePurchaseList
            Dim oPurchaseRow As PSAInventory.PurchaseTransactionRow = oPSAData.PurchaseTransaction.NewPurchaseTransactionRow

            oPurchaseRow.IsValid = True
            oPurchaseRow.ErrorMessage = String.Empty
            Helper.FillDataRowFromNode(oPurchaseRow, oNodePurchase)
            Dim sVendorAccountNumber As String = $"{_SupplierCardPrefix}{oPurchaseRow.VendorAccountNumber}".ToString
            ' Example: prefix "S" plus account "ABCDEFGHIJKLMNO" gives 16 characters, so with the
            ' flag set the value becomes "SABCDEFGHIJKLMN" (15). A 15-character value is kept
            ' whole.
            If sVendorAccountNumber.Length >= 16 AndAlso _IsTruncateCardId Then
                oPurchaseRow.VendorAccountNumber = sVendorAccountNumber.Substring(0, 15)
                oPurchaseRow.IsCardIDTrancated = True
            Else
                oPurchaseRow.VendorAccountNumber = sVendorAccountNumber
                oPurchaseRow.IsCardIDTrancated = False
            End If
            Dim sDocument As String = oPurchaseRow.DocumentNumber
            ' Longer numbers are cut to 13 characters only when the flag is set. This must happen
            ' before the detail loop, which copies the header's document number onto each line.
            If sDocument.Length > 13 AndAlso _IsTruncatePurchaseNumber Then
                oPurchaseRow.DocumentNumber = sDocument.Substring(0, 13)
                oPurchaseRow.IsDocumentNumberTruncated = True
            Else
                oPurchaseRow.DocumentNumber = sDocument
                oPurchaseRow.IsDocumentNumberTruncated = False
            End If
            ' A missing purchase date falls back to DocumentDate. Each detail row later takes this
            ' date as its own DocumentDate.
            If oPurchaseRow("PurchaseDate") Is DBNull.Value Then
                oPurchaseRow.PurchaseDate = oPurchaseRow.DocumentDate
            End If

            oPurchaseRow.ID = Guid.NewGuid
            ' KeyName uses the untruncated prefixed account, the same format built for vendor rows
            ' below. That way matching still works when VendorAccountNumber was cut to 15
            ' characters.
            oPurchaseRow.KeyName = $"{oPurchaseRow.VendorName}-{sVendorAccountNumber}"
            ' Freight flags start False for each header and are set only by a "PF" detail line.
            oPurchaseRow.IsApplyFreight = False
            oPurchaseRow.IsFreightTaxable = False
            oPSAData.PurchaseTransaction.Rows.Add(oPurchaseRow)

            For Each oNodePurchaseDetail As XmlNode In oNodePurchase.ChildNodes
                Dim oPurchaseDetailRow As PSAInventory.PurchaseDetailRow = oPSAData.PurchaseDetail.NewPurchaseDetailRow
                oPurchaseDetailRow.IsValid = True
                XmlHelper.Helper.FillDataRowFromNode(oPurchaseDetailRow, oNodePurchaseDetail)
                oPurchaseDetailRow.DocumentNumber = oPurchaseRow.DocumentNumber
                ' The accounting package reads the row as filled from XML. That is before the
                ' account, job and item numbers are cleared and replaced from it.
                Dim AccountPackage As New PSAAccountingPackageClass(oPurchaseDetailRow)
                oPurchaseDetailRow.AccountNumber = String.Empty
                oPurchaseDetailRow.JobNumber = String.Empty
                oPurchaseDetailRow.ItemNumber = String.Empty
                oPurchaseDetailRow.AccountNumber = AccountPackage.AccountNumber


                Dim lJNC As New JobNumberColumns
                oPurchaseDetailRow.JobNumber = lJNC.BuildJobNumber(JobNumberFormat, ProjectNameDelimiter, oPurchaseRow, AccountPackage.JobNumber, _SupplierCardPrefix, JobNumberColumns.TransactionType.Purchase)

                Dim itemDisplay As New RecordItemDisplay(ItemID, oPurchaseDetailRow.ItemID, oPurchaseDetailRow.GLTypeID, oPurchaseDetailRow.Memo, AccountPackage, "0")
                Dim sItemNumber As String = itemDisplay.ItemNumber
                ' The card-ID option also caps item numbers at 30 characters. The header's
                ' truncation flag keeps the supplier account's state.
                If sItemNumber.Length > 30 AndAlso _IsTruncateCardId Then
                    oPurchaseDetailRow.ItemNumber = sItemNumber.Substring(0, 30)
                Else
                    oPurchaseDetailRow.ItemNumber = itemDisplay.ItemNumber
                End If
                ' The XML description is kept unless the item display yields non-empty text.
                If itemDisplay.Description <> String.Empty Then
                    oPurchaseDetailRow.Description = itemDisplay.Description
                End If

                ' Replaces carriage return and line feed w/ spaces
                oPurchaseDetailRow.Description = oPurchaseDetailRow.Description.Replace(vbCrLf, " ")
                ' Only the two-character CR+LF pair is replaced, so a lone CR or LF stays in the
                ' text.
                oPurchaseDetailRow.Memo = oPurchaseDetailRow.Memo.Replace(vbCrLf, " ")

                ' The 255-character cap is applied after line-break replacement. It only applies
                ' when the line-description option is on.
                If oPurchaseDetailRow.Description.Length > 255 AndAlso _IsTruncateDocumentLineDescription Then
                    oPurchaseDetailRow.Description = oPurchaseDetailRow.Description.Substring(0, 255)
                End If
                If oPurchaseDetailRow.Memo.Length > 255 AndAlso _IsTruncateDocumentLineDescription Then
                    oPurchaseDetailRow.Memo = oPurchaseDetailRow.Memo.Substring(0, 255)
                End If

                oPurchaseDetailRow.Location = String.Empty
                If IsUseLocation Then oPurchaseDetailRow.Location = PurchaseLocationID

                ' Quantity, cost and total are recalculated together and all three are written
                ' back. This keeps them consistent with each other.
                Dim objAdjustedCostQty As New AdjustingPurchaseQuantity(oPurchaseDetailRow.ItemID, oPurchaseDetailRow.Quantity,
                                                oPurchaseDetailRow.Cost, oPurchaseDetailRow.Total)
                oPurchaseDetailRow.Quantity = objAdjustedCostQty.Quantity
                oPurchaseDetailRow.Cost = objAdjustedCostQty.ItemCost
                oPurchaseDetailRow.Total = objAdjustedCostQty.Total
                oPurchaseDetailRow.DocumentDate = oPurchaseRow.PurchaseDate
                ' For a freight line, the header's FreightAmount takes this line's total, so with
                ' several "PF" lines the last one wins. IsFreightTaxable stays True once any
                ' taxable freight line is seen.
                If oPurchaseDetailRow.GLTypeID = "PF" Then
                    oPurchaseRow.FreightAmount = oPurchaseDetailRow.Total
                    oPurchaseRow.IsApplyFreight = True
                    If oPurchaseDetailRow.Taxable Then
                        oPurchaseRow.IsFreightTaxable = True
                    End If
                    oPurchaseDetailRow.Description = "Freight"
                End If
                ' The detail is linked to its header through the typed relation before it is added
                ' to the table.
                oPurchaseDetailRow.PurchaseTransactionRow = oPurchaseRow
                oPSAData.PurchaseDetail.Rows.Add(oPurchaseDetailRow)
            Next
        Next


        ' This loop runs after all purchases so that matching purchase rows already exist.
        For Each oNodeVendor As XmlNode In oNodeVendorList
            Dim oVendorRow As PSAInventory.VendorRow = oPSAData.Vendor.NewVendorRow
            Helper.FillDataRowFromNode(oVendorRow, oNodeVendor)
            oVendorRow.KeyName = $"{oVendorRow.VendorName}-{($"{_SupplierCardPrefix}{oVendorRow.AccountNumber}").ToString}"
            ' Vendors are de-duplicated by KeyName: the first one wins, and a later duplicate is
            ' neither added nor linked.
            Dim oExistingVendorRow = (From a In oPSAData.Vendor Where a.KeyName = oVendorRow.KeyName Select a).FirstOrDefault()
            If oExistingVendorRow Is Nothing Then
                For Each oExistingPSARow As DataRow In oPSAData.PurchaseTransaction.Rows
                    ' Only purchase rows that have no Vendor_PurchaseTransaction parent yet and
                    ' share this KeyName are passed to SetParentRow.
                    If oExistingPSARow.GetParentRows("Vendor_PurchaseTransaction").Count = 0 AndAlso oExistingPSARow("KeyName").ToString = oVendorRow.KeyName Then
                        oVendorRow.SetParentRow(oExistingPSARow)
                    End If
                Next
                oPSAData.Vendor.Rows.Add(oVendorRow)
            End If
        Next

        Return oPSAData
    End Function

#End Region

#End Region

End Class
