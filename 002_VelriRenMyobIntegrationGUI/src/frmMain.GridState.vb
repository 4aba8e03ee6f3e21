' Prepares and updates the main form's grids and controls for a two-way exchange between VelriRen
' and MYOB. DisplayModuleTabs sets _ScreenMode from cboModule, and FormatResultsAfterRetrieving
' and DisableSuccessExportGridRow branch on it: invoice, expense and inventory grids in one
' direction, the invoice payment grid in the other. FormatResultsAfterRetrieving highlights
' invalid rows and resets every row's ExportStatus to "Pending". DisableSuccessExportGridRow locks
' rows whose status reads "Success". GetGLEntryRecID matches the success records in a
' MyobResultObject back to grid rows by ID and collects their GLEntryRecID values. The Populate
' methods fill the export option combos from Helper.Configuration and fall back to fixed defaults.
Imports VelriRen.MyobIntegration.WebRequests
Imports VelriRen.MyobIntegration.WebRequests.Enums

Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.BLL.Constants
Imports VelriRen.MyobIntegration.BLL.Helper
Imports VelriRen.MyobIntegration.Data.Model
Imports VelriRen.MyobIntegration.Data.Validation
Imports VelriRen.MyobIntegration.Data.SqlDb.SqlDbModel
Imports Cyvorix.Framework.MyobDb.ReadModel
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Locks every grid row whose ExportStatus cell reads exactly "Success", so a document that
    ''' already went through cannot be edited or included again. The method only ever locks cells.
    ''' It never restores editing on rows whose status has changed since.
    ''' </summary>
    Private Sub DisableSuccessExportGridRow()

        ' Only the two modes below are handled. Any other _ScreenMode value leaves all grids
        ' untouched.
        Select Case _ScreenMode

            Case ScreenModeEnum.VelrirenToMYOB

                ' Invoices
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
                    ' The comparison is case-sensitive and uses the cell's ToString, so "success"
                    ' or a status with trailing text does not lock the row.
                    If oInvoice.Cells("ExportStatus").Value.ToString() = "Success" Then     ' Do not export already exported invoice
                        ' Locking Exclude as well as the data cells stops the user from changing
                        ' whether an exported invoice is excluded.
                        oInvoice.Cells("Exclude").Activation = Activation.NoEdit
                        oInvoice.Cells("CompanyName").Activation = Activation.NoEdit
                        oInvoice.Cells("CompanyAccountNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("DocumentNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("DocumentDate").Activation = Activation.NoEdit
                        oInvoice.Cells("Total").Activation = Activation.NoEdit
                        ' The two status cells get ActivateOnly instead of NoEdit, unlike the data
                        ' cells above them.
                        oInvoice.Cells("ExportStatus").Activation = Activation.ActivateOnly
                        oInvoice.Cells("btnExportStatus").Activation = Activation.ActivateOnly

                        ' Child rows are locked as whole rows through the row's Activation rather
                        ' than cell by cell, so every detail column is covered.
                        For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("Transaction_TransactionDetail").Rows
                            oInvoiceDetail.Activation = Activation.NoEdit
                        Next
                    End If
                Next

                ' Expense
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
                    ' Same locking as for invoices, with the expense columns and the
                    ' ExpenseTransaction_ExpenseDetail child band.
                    If oInvoice.Cells("ExportStatus").Value.ToString() = "Success" Then
                        oInvoice.Cells("Exclude").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorName").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorTruncatedNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("DocumentNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("Memo").Activation = Activation.NoEdit
                        oInvoice.Cells("DocumentDate").Activation = Activation.NoEdit
                        oInvoice.Cells("Total").Activation = Activation.NoEdit
                        oInvoice.Cells("ExportStatus").Activation = Activation.ActivateOnly
                        oInvoice.Cells("btnExportStatus").Activation = Activation.ActivateOnly

                        For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                            oInvoiceDetail.Activation = Activation.NoEdit
                        Next
                    End If
                Next

                ' Inventory 
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
                    ' Inventory rows lock their purchase-specific columns (vendor invoice fields,
                    ' PackingSlip) plus the PurchaseTransaction_PurchaseDetail child rows.
                    If oInvoice.Cells("ExportStatus").Value.ToString() = "Success" Then     ' Do not export already exported invoice
                        oInvoice.Cells("Exclude").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorName").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorAccountNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("DocumentNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("PurchaseDate").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorInvoiceNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("VendorInvoiceDate").Activation = Activation.NoEdit
                        oInvoice.Cells("Total").Activation = Activation.NoEdit
                        oInvoice.Cells("PackingSlip").Activation = Activation.NoEdit
                        oInvoice.Cells("ExportStatus").Activation = Activation.ActivateOnly
                        oInvoice.Cells("btnExportStatus").Activation = Activation.ActivateOnly

                        For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                            oInvoiceDetail.Activation = Activation.NoEdit
                        Next
                    End If
                Next

            ' The payments grid has no child band loop here, and Credit and TotalToApply are also
            ' locked.
            Case ScreenModeEnum.MYOBToVelriren

                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows
                    If oInvoice.Cells("ExportStatus").Value.ToString() = "Success" Then     ' Do not export already exported invoice
                        oInvoice.Cells("Exclude").Activation = Activation.NoEdit
                        oInvoice.Cells("Company").Activation = Activation.NoEdit
                        oInvoice.Cells("InvoiceNumber").Activation = Activation.NoEdit
                        oInvoice.Cells("Date").Activation = Activation.NoEdit
                        oInvoice.Cells("Total").Activation = Activation.NoEdit
                        oInvoice.Cells("LastPaymentDate").Activation = Activation.NoEdit
                        oInvoice.Cells("TotalPaid").Activation = Activation.NoEdit
                        oInvoice.Cells("Outstanding").Activation = Activation.NoEdit
                        oInvoice.Cells("ExportStatus").Activation = Activation.ActivateOnly
                        oInvoice.Cells("btnExportStatus").Activation = Activation.ActivateOnly
                        oInvoice.Cells("Credit").Activation = Activation.NoEdit
                        oInvoice.Cells("TotalToApply").Activation = Activation.NoEdit
                    End If
                Next

        End Select


    End Sub

    ''' <summary>
    ''' Gets the GL Entry Record ID for Invoices and Expenses
    ''' </summary>
    ''' <param name="oMyobResult"></param>
    ''' <param name="oGLEntryRecIDList"></param>
    ''' <remarks></remarks>
    Private Sub GetGLEntryRecID(ByVal oMyobResult As Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject, ByRef oGLEntryRecIDList As List(Of String))
        Dim idsAdded As Boolean
        ' Starts each tax check at True and is ANDed with every detail row. A single non-"ST" row
        ' makes it False.
        Dim blnOnlyTax As Boolean
        ' Only rows not marked Exclude are considered. Convert.ToBoolean must succeed on the
        ' Exclude cell value for each invoice row.
        For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
            If Not Convert.ToBoolean(oInvoice.Cells("Exclude").Value) Then
                ' idsAdded becomes True once a matching success record has been
                ' found. It is reset for each invoice, and while it is False the GLTypeID check
                ' below runs.
                idsAdded = False
                ' Only success records from the item sales or service sales tables can match an
                ' invoice.
                For Each item As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oMyobResult.SuccessRecords
                    If item.Table.TableName = MyobConstants.ItemSalesTable.TableName OrElse item.Table.TableName = MyobConstants.ServiceSalesTable.TableName Then
                        ' String.Equals on two strings is an exact, case-sensitive ordinal match
                        ' between the record's Tag and the row's ID. If two success records carry
                        ' the same tag, the IDs are appended once for each match, so the list can
                        ' hold duplicates.
                        If String.Equals(item.Tag.ToString(), oInvoice.Cells("ID").Value.ToString()) Then
                            ' For invoices, the header's GLEntryRecID is added first, followed by
                            ' the GLEntryRecID of each detail row.
                            oGLEntryRecIDList.Add(oInvoice.Cells("GLEntryRecID").Value.ToString())
                            For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("Transaction_TransactionDetail").Rows
                                oGLEntryRecIDList.Add(oInvoiceDetail.Cells("GLEntryRecID").Value.ToString())
                            Next
                            idsAdded = True
                        End If
                    End If
                Next

                ' An unmatched invoice is still collected when all its detail rows are "ST".
                ' Example: details "ST","ST" keep blnOnlyTax True and the header plus both details
                ' are added. Details "ST","IN" turn it False and nothing is added. An invoice with
                ' no detail rows leaves blnOnlyTax True, so its header ID is added.
                If Not idsAdded Then
                    blnOnlyTax = True
                    For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("Transaction_TransactionDetail").Rows
                        ' And (not AndAlso) evaluates every detail row. Each GLTypeID cell's value
                        ' is converted with ToString.
                        blnOnlyTax = blnOnlyTax And oInvoiceDetail.Cells("GLTypeID").Value.ToString() = "ST"
                    Next
                    If blnOnlyTax Then
                        oGLEntryRecIDList.Add(oInvoice.Cells("GLEntryRecID").Value.ToString())
                        For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("Transaction_TransactionDetail").Rows
                            oGLEntryRecIDList.Add(oInvoiceDetail.Cells("GLEntryRecID").Value.ToString())
                        Next
                        idsAdded = True
                    End If
                End If
            End If
        Next

        ' For expenses, only detail-row GLEntryRecID values are collected, never the header's.
        ' There is no tax-only fallback.
        For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
            If Not Convert.ToBoolean(oInvoice.Cells("Exclude").Value) Then

                For Each item As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oMyobResult.SuccessRecords
                    If item.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                        If String.Equals(item.Tag.ToString(), oInvoice.Cells("ID").Value.ToString()) Then
                            For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                                oGLEntryRecIDList.Add(oInvoiceDetail.Cells("GLEntryRecID").Value.ToString())
                            Next
                        End If
                    End If
                Next

            End If
        Next

        For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
            If Not Convert.ToBoolean(oInvoice.Cells("Exclude").Value) Then

                For Each item As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oMyobResult.SuccessRecords
                    ' Inventory rows match success records from either the item purchases or the
                    ' service purchase table. Like expenses, only detail-row IDs are added.
                    If item.Table.TableName = MyobConstants.ItemPurchasesTable.TableName OrElse item.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                        If String.Equals(item.Tag.ToString(), oInvoice.Cells("ID").Value.ToString()) Then
                            For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                                oGLEntryRecIDList.Add(oInvoiceDetail.Cells("GLEntryRecID").Value.ToString())
                            Next
                        End If
                    End If
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' The MYOB-to-VelriRen group box is moved onto the VelriRen-to-MYOB box's position, so the two
    ''' occupy the same spot and the visibility switch below decides which one shows.
    ''' </summary>
    Private Sub DisplayModuleTabs()
        ugbVelrirenToMYOB.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
        ugbMYOBToVelriren.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
        ugbMYOBToVelriren.Location = ugbVelrirenToMYOB.Location

        ' Index 0 and 1 are the only handled selections. Any other index, such as -1 when nothing
        ' is selected, leaves _ScreenMode and all tab visibility as they were.
        Select Case cboModule.SelectedIndex

            Case 0  ' VelriRen to MYOB

                ' Show VelriRen to MYOB tabs
                _ScreenMode = ScreenModeEnum.VelrirenToMYOB

                ' Invoices and Inventory tabs are looked up by the TabKey constants, while the
                ' other two tabs use literal keys. These keys must match the tab keys in utcMain.
                utcMain.Tabs(TabKeyInvoices).Visible = True
                utcMain.Tabs("UnpostedExpenses").Visible = True
                utcMain.Tabs(TabKeyInventory).Visible = True
                ugbVelrirenToMYOB.Visible = True

                ' Hide MYOB to VelriRen tabs
                utcMain.Tabs("InvoicePayments").Visible = False
                ugbMYOBToVelriren.Visible = False

            Case 1  ' MYOB to VelriRen

                ' Show MYOB to VelriRen tabs
                _ScreenMode = ScreenModeEnum.MYOBToVelriren

                ' The payment tab and group box are shown before the other direction's tabs are
                ' hidden.
                utcMain.Tabs("InvoicePayments").Visible = True
                ugbMYOBToVelriren.Visible = True

                ' Hide VelriRen to MYOB tabs
                utcMain.Tabs(TabKeyInvoices).Visible = False
                utcMain.Tabs("UnpostedExpenses").Visible = False
                utcMain.Tabs(TabKeyInventory).Visible = False
                ugbVelrirenToMYOB.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Turns the retrieval inputs and the grid and export buttons on or off together, including the
    ''' module selector, date pickers and include checkboxes.
    ''' </summary>
    Private Sub EnableRetrieveDataControls(ByVal oEnabled As Boolean)

        cboModule.Enabled = oEnabled
        dteThruDate.Enabled = oEnabled
        chkIncludeInvoices.Enabled = oEnabled
        chkIncludeExpenses.Enabled = oEnabled
        chkIncludeInventory.Enabled = oEnabled
        dteInvoiceDateFrom.Enabled = oEnabled
        dteInvoiceDateTo.Enabled = oEnabled
        btnSearch.Enabled = oEnabled
        btnExport.Enabled = oEnabled
        utcMain.Enabled = oEnabled
        btnExpandAll.Enabled = oEnabled
        btnCollapseAll.Enabled = oEnabled
        btnExcludeAll.Enabled = oEnabled
        btnExcludeNone.Enabled = oEnabled

        ' SetTabStatus is called with 0 for all four tabs on every call, whether controls are
        ' being enabled or disabled.
        SetTabStatus(utcMain.Tabs(TabKeyInvoices), TabTextInvoices, 0)
        SetTabStatus(utcMain.Tabs("UnpostedExpenses"), "Unposted Expenses", 0)
        SetTabStatus(utcMain.Tabs(TabKeyInventory), TabTextInventory, 0)
        SetTabStatus(utcMain.Tabs("InvoicePayments"), "Invoice Payments", 0)
    End Sub

    ''' <summary>
    ''' A narrower switch than EnableRetrieveDataControls. It leaves the module selector, date
    ''' pickers and include checkboxes as they are and does not call SetTabStatus.
    ''' </summary>
    Private Sub EnableExportControls(ByVal oEnabled As Boolean)

        btnSearch.Enabled = oEnabled
        btnExport.Enabled = oEnabled
        utcMain.Enabled = oEnabled
        btnExpandAll.Enabled = oEnabled
        btnCollapseAll.Enabled = oEnabled
        btnExcludeAll.Enabled = oEnabled
        btnExcludeNone.Enabled = oEnabled
    End Sub

    Friend Sub ProgressHandler(sender As Object, e As ProgressUpdateEventArgs)

    End Sub

    ''' <summary>
    ''' Marks validation results on freshly loaded grids. A parent whose own IsValid is false is
    ''' expanded, coloured as an error and given the "Failed" image. Invalid detail rows are
    ''' coloured individually.
    ''' </summary>
    Private Sub FormatResultsAfterRetrieving()
        Select Case _ScreenMode

            Case ScreenModeEnum.VelrirenToMYOB

                ' Invoices
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
                    ' ListObject is cast to a DataRowView, so the grid must be bound to a
                    ' DataView-backed source with an IsValid column on each band.
                    Dim oInvoiceForm As System.Data.DataRowView = oInvoice.ListObject
                    If Not Convert.ToBoolean(oInvoiceForm("IsValid")) Then
                        oInvoice.Expanded = True
                        oInvoice.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                        oInvoice.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("Transaction_TransactionDetail").Rows
                        Dim oInvoiceGridRow As System.Data.DataRowView = oInvoiceDetail.ListObject
                        If Not Convert.ToBoolean(oInvoiceGridRow("IsValid")) Then
                            oInvoiceDetail.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                            ' An invalid detail row also writes a fixed value into its parent's
                            ' btnExportStatus cell, even when the parent itself is valid.
                            oInvoice.Cells("btnExportStatus").Value = "`"
                        End If
                    Next

                    ' Every row is set to "Pending" whatever it held before, so right after this
                    ' runs no row matches the "Success" check in DisableSuccessExportGridRow.
                    oInvoice.Cells("ExportStatus").Value = "Pending"
                Next

                ' Expenses
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
                    Dim oInvoiceForm As System.Data.DataRowView = oInvoice.ListObject
                    If Not Convert.ToBoolean(oInvoiceForm("IsValid")) Then
                        oInvoice.Expanded = True
                        oInvoice.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                        oInvoice.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                        Dim oInvoiceGridRow As System.Data.DataRowView = oInvoiceDetail.ListObject
                        If Not Convert.ToBoolean(oInvoiceGridRow("IsValid")) Then
                            oInvoiceDetail.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                            oInvoice.Cells("btnExportStatus").Value = "`"
                        End If
                    Next

                    oInvoice.Cells("ExportStatus").Value = "Pending"
                Next

                ' Inventory
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
                    Dim oInvoiceForm As System.Data.DataRowView = oInvoice.ListObject
                    If Not Convert.ToBoolean(oInvoiceForm("IsValid")) Then
                        oInvoice.Expanded = True
                        oInvoice.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                        oInvoice.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    For Each oInvoiceDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In oInvoice.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                        Dim oInvoiceGridRow As System.Data.DataRowView = oInvoiceDetail.ListObject
                        If Not Convert.ToBoolean(oInvoiceGridRow("IsValid")) Then
                            oInvoiceDetail.Appearance.BackColor = GridRowColorIndictor.ErrorRow
                            oInvoice.Cells("btnExportStatus").Value = "`"
                        End If
                    Next

                    oInvoice.Cells("ExportStatus").Value = "Pending"
                Next

            Case ScreenModeEnum.MYOBToVelriren

                ' Payment rows get no IsValid check or colouring. Only their status is reset to
                ' "Pending".
                For Each oInvoice As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows
                    oInvoice.Cells("ExportStatus").Value = "Pending"
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Loads an embedded resource named after frmMain's namespace plus a dot plus iconName. For
    ''' example, "Failed.png" is looked up as that namespace followed by ".Failed.png", so the name
    ''' must include any resource folder path and extension.
    ''' </summary>
    Private Function GetIcon(ByVal iconName As String) As Image
        Dim oResultImage As Image = Nothing

        Using manifestResourceStream As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream(GetType(frmMain).Namespace & "." & iconName)
            Using oStreamImage As Image = Image.FromStream(manifestResourceStream)
                ' Copying into a new Bitmap lets both Using blocks dispose the stream and the
                ' stream-based image. GDI+ requires the stream to stay open for an image created
                ' with Image.FromStream, and the copy has no such tie.
                oResultImage = New Bitmap(oStreamImage)
            End Using
        End Using

        Return oResultImage
    End Function

    ''' <summary>
    ''' Each combo is cleared before its items are added, so repeated calls do not duplicate
    ''' entries. The saved configuration value is then applied, with a default when the combo's
    ''' Value stays Nothing.
    ''' </summary>
    Private Sub PopulateInvoiceExportOption()

        'Item Sales
        cboInvoiceExportOptions.Items.Clear()
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ItemSales, "Item Sales")
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ServiceSales, "Service Sales")

        ' The configured value is applied before the Nothing check, so the default applies only
        ' when the configuration leaves the combo without a Value.
        cboInvoiceExportOptions.Value = Helper.Configuration.ExportInvoiceAs

        If cboInvoiceExportOptions.Value Is Nothing Then
            cboInvoiceExportOptions.Value = InvoiceExportOptions.ItemSales
        End If


        cboExpenseExportOptions.Items.Clear()
        ' Expenses offer only one option, so the fallback and the only item are the same value.
        cboExpenseExportOptions.Items.Add(ExpenseExportOptions.ServicePurchases, "Service Purchases")

        cboExpenseExportOptions.Value = Helper.Configuration.ExportExpenseAs

        If cboExpenseExportOptions.Value Is Nothing Then
            cboExpenseExportOptions.Value = ExpenseExportOptions.ServicePurchases
        End If


        cboPurchaseExportOptions.Items.Clear()
        cboPurchaseExportOptions.Items.Add(PurchaseExportOptions.ItemPurchases, "Item Purchases")
        cboPurchaseExportOptions.Items.Add(PurchaseExportOptions.ServicePurchases, "Service Purchases")

        cboPurchaseExportOptions.Value = Helper.Configuration.ExportInventoryAS

        If cboPurchaseExportOptions.Value Is Nothing Then
            cboPurchaseExportOptions.Value = PurchaseExportOptions.ItemPurchases
        End If
    End Sub

    ''' <summary>
    ''' Fills the document-status combos for sales, expenses and purchases from the SaleStatus and
    ''' PurchaseStatus constants. It uses the same pattern: clear, add, apply the configuration,
    ''' then default when Value is Nothing.
    ''' </summary>
    Private Sub PopulateExportSales()

        'Sales
        cboExportSales.Items.Clear()
        cboExportSales.Items.Add(SaleStatus.QuoteValue, SaleStatus.QuoteText)
        cboExportSales.Items.Add(SaleStatus.OrderValue, SaleStatus.OrderText)
        cboExportSales.Items.Add(SaleStatus.InvoiceValue, SaleStatus.InvoiceText)

        cboExportSales.Value = Helper.Configuration.ExportSalesAS

        If cboExportSales.Value Is Nothing Then
            cboExportSales.Value = SaleStatus.InvoiceValue
        End If


        cboExportExpenses.Items.Clear()
        cboExportExpenses.Items.Add(PurchaseStatus.QuoteValue, PurchaseStatus.QuoteText)
        cboExportExpenses.Items.Add(PurchaseStatus.OrderValue, PurchaseStatus.OrderText)
        cboExportExpenses.Items.Add(PurchaseStatus.BillValue, PurchaseStatus.BillText)

        cboExportExpenses.Value = Helper.Configuration.ExportServicePurchaseExpensesAs

        If cboExportExpenses.Value Is Nothing Then
            ' Expenses fall back to the Bill status when the configuration gives no value.
            cboExportExpenses.Value = PurchaseStatus.BillValue
        End If


        cboExportPurchases.Items.Clear()
        cboExportPurchases.Items.Add(PurchaseStatus.QuoteValue, PurchaseStatus.QuoteText)
        cboExportPurchases.Items.Add(PurchaseStatus.OrderValue, PurchaseStatus.OrderText)
        cboExportPurchases.Items.Add(PurchaseStatus.BillValue, PurchaseStatus.BillText)

        cboExportPurchases.Value = Helper.Configuration.ExportPurchasesAS

        If cboExportPurchases.Value Is Nothing Then
            ' Purchases fall back to the Quote status, unlike expenses, which fall back to Bill,
            ' even though both combos offer the same three items.
            cboExportPurchases.Value = PurchaseStatus.QuoteValue
        End If
    End Sub


End Class
