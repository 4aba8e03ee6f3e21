' Grid and control-state helpers for the main form, which works in one of two directions chosen by
' the module combo: Velriren-to-MYOB, with invoice, expense and inventory purchase grids, or
' MYOB-to-Velriren, with one invoice payments grid. DisplayModuleTabs sets the shared _ScreenMode
' field and the visible tabs. FormatResultsAfterRetrieving and DisableSuccessExportGridRow branch
' on that field, so the mode must be set before they run. Loaded rows are marked Pending and
' invalid ones are highlighted, while rows whose ExportStatus reads Success are locked.
' GetInvoiceGLEntryRecIDMyobLive matches an export result's success records back to grid rows and
' collects GL entry record IDs per document. The two Enable methods toggle groups of controls, and
' the remaining helpers load embedded icons and fill the export option combos.
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.CW
Imports VelriRen.MyobLiveIntegration.BLL.DTO
Imports VelriRen.MyobLiveIntegration.BLL.Enums
Imports VelriRen.MyobLiveIntegration.GUI.frmSettings
Imports System.IO
Imports System.Net.Mail
Imports VelriRen.MyobLiveIntegration.DTO
Imports VelriRen.MyobLiveIntegration.BLL.Helper
Imports VelriRen.MyobLiveIntegration.BLL.Constants.SessionValues
Imports VelriRen.MyobLiveIntegration.BLL.Constants.Paths
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports System.IO.Path

Imports Cyvorix.Framework.DefaultExceptionHandler
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Methods"

    ''' <summary>
    ''' Locks the rows whose ExportStatus cell reads "Success" in the grids of the current
    ''' _ScreenMode and leaves every other row as it is. Header data cells and every child detail
    ''' row become NoEdit, while the status text and status button cells get ActivateOnly instead,
    ''' so they can still be activated though not edited. Nothing here re-enables a row, so a row
    ''' locked earlier stays locked even if its status later changes.
    ''' </summary>
    Private Sub DisableSuccessExportGridRow()

        Select Case _ScreenMode
            Case ScreenModeEnum.VelrirenToMYOB

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows

                    ' The comparison is exact and case-sensitive, so "success" or "Success " with
                    ' a trailing space would leave the row editable.
                    If row.Cells("ExportStatus").Value.ToString = "Success" Then

                        row.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("CompanyName").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("CompanyAccountNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Total").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("ExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        row.Cells("btnExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

                        ' Setting Activation on each child row covers every detail cell without
                        ' naming the detail columns one by one.
                        For Each childRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("Transaction_TransactionDetail").Rows
                            childRow.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Next
                    End If
                Next

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows

                    If row.Cells("ExportStatus").Value.ToString() = "Success" Then

                        row.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorName").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorTruncatedNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Memo").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Total").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("ExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        row.Cells("btnExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

                        For Each childRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                            childRow.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Next
                    End If
                Next

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows

                    If row.Cells("ExportStatus").Value.ToString() = "Success" Then

                        row.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorName").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorAccountNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("PackingSlip").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("PurchaseDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorInvoiceNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("VendorInvoiceDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("DocumentDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Total").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("ExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        row.Cells("btnExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

                        For Each childRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                            childRow.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Next
                    End If
                Next

            ' Payment rows lock only header cells, and no child rows are touched; Credit and
            ' TotalToApply are locked along with the amounts.
            Case ScreenModeEnum.MYOBToVelriren
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows
                    If row.Cells("ExportStatus").Value.ToString = "Success" Then
                        row.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Company").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("InvoiceNumber").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Date").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Total").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("LastPaymentDate").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("TotalPaid").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("Outstanding").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("ExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        row.Cells("btnExportStatus").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        row.Cells("Credit").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        row.Cells("TotalToApply").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Builds three maps from document key to GL entry record IDs for the rows the export succeeded
    ''' on. Each ByRef dictionary is replaced with a new one, so whatever the caller passed is
    ''' discarded and the caller receives the fresh maps. Rows with Exclude set are skipped. A
    ''' success record matches a row when its Tag equals the row's ID text and its TableName is one
    ''' of those accepted for that grid.
    ''' </summary>
    Private Sub GetInvoiceGLEntryRecIDMyobLive(oMyobResult As ExportResult, ByRef invDictionary As Dictionary(Of String, List(Of String)), ByRef expDictionary As Dictionary(Of String, List(Of String)), ByRef purDictionary As Dictionary(Of String, List(Of String)))

        ' Only the heading line is logged; the collected IDs are not written to the log.
        Dim _log As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _log.Info("-----------GetInvoiceGLEntryRecID----------")

        invDictionary = New Dictionary(Of String, List(Of String))

        For Each invRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows

            If (Not Convert.ToBoolean(invRow.Cells("Exclude").Value)) Then

                Dim ListGLEntryRecordId As List(Of String) = New List(Of String)
                Dim HasExportedItemInvoiceTransaction As Boolean = False

                ' For a matched invoice, only the header's GLEntryRecID is taken, once per
                ' matching success record. Two matching records would therefore add the same ID
                ' twice.
                For Each oRes As ExportResultItem In oMyobResult.SuccessRecords
                    If (oRes.TableName = "ItemInvoice") Or (oRes.TableName = "ServiceInvoice") Or (oRes.TableName = "ItemOrder") OrElse (oRes.TableName = "ServiceOrder") Then
                        If (oRes.Tag = invRow.Cells("ID").Value.ToString()) Then

                            ListGLEntryRecordId.Add(invRow.Cells("GLEntryRecID").Value.ToString())

                            HasExportedItemInvoiceTransaction = True
                        End If
                    End If
                Next

                ' An invoice with no matching success record still yields IDs when every detail
                ' row's GLTypeID is "ST". hasST starts True, so a row with no detail rows also
                ' passes and contributes only its header ID. For example, details ST and ST give
                ' the header ID plus both detail IDs, while ST and X give nothing, and the row is
                ' left out of the map.
                If Not HasExportedItemInvoiceTransaction Then
                    Dim hasST As Boolean = True
                    For Each invTransDetailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In invRow.ChildBands("Transaction_TransactionDetail").Rows
                        ' And evaluates both sides, so each detail row's GLTypeID cell is read
                        ' even after hasST has become False.
                        hasST = hasST And invTransDetailRow.Cells("GLTypeID").Value.ToString = "ST"
                    Next

                    If hasST Then
                        ListGLEntryRecordId.Add(invRow.Cells("GLEntryRecID").Value.ToString)
                        For Each InvTransDetailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In invRow.ChildBands("Transaction_TransactionDetail").Rows
                            ListGLEntryRecordId.Add(InvTransDetailRow.Cells("GLEntryRecID").Value.ToString())
                        Next
                        HasExportedItemInvoiceTransaction = True
                    End If
                End If
                ' A repeated document number adds the later row's IDs to the list already stored
                ' for that number.
                Try
                    ' A row that gathered no IDs gets no entry, so a key appears only when it has
                    ' at least one ID. Any exception while reading the key or adding to the map is
                    ' caught and ignored. That drops this row's IDs and lets the remaining rows be
                    ' processed.
                    If ListGLEntryRecordId.Count > 0 Then
                        Dim docKey As String = invRow.Cells("DocumentNumber").Value.ToString()
                        If invDictionary.ContainsKey(docKey) Then
                            invDictionary(docKey).AddRange(ListGLEntryRecordId)
                        Else
                            invDictionary.Add(docKey, ListGLEntryRecordId)
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If
        Next

        expDictionary = New Dictionary(Of String, List(Of String))

        For Each expRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows

            If (Not Convert.ToBoolean(expRow.Cells("Exclude").Value)) Then

                Dim ListGLEntryRecordId As List(Of String) = New List(Of String)

                For Each oRes As ExportResultItem In oMyobResult.SuccessRecords
                    ' Expenses take only the detail rows' GLEntryRecIDs and no header ID, and only
                    ' ServiceBill and ServicePurchaseOrder records count. Each matching success
                    ' record appends the full detail list again. A matched row with no detail rows
                    ' adds nothing and so gets no entry.
                    If (oRes.TableName = "ServiceBill" OrElse oRes.TableName = "ServicePurchaseOrder") Then
                        If (oRes.Tag = expRow.Cells("ID").Value.ToString()) Then

                            For Each expTransDetailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In expRow.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                                ListGLEntryRecordId.Add(expTransDetailRow.Cells("GLEntryRecID").Value.ToString())
                            Next
                        End If
                    End If
                Next

                Try
                    ' Keyed by document number alone, as with invoices: a repeated number merges
                    ' lists, and an exception here is ignored for this row only.
                    If ListGLEntryRecordId.Count > 0 Then
                        Dim docKey As String = expRow.Cells("DocumentNumber").Value.ToString()
                        If expDictionary.ContainsKey(docKey) Then
                            expDictionary(docKey).AddRange(ListGLEntryRecordId)
                        Else
                            expDictionary.Add(docKey, ListGLEntryRecordId)
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If
        Next

        purDictionary = New Dictionary(Of String, List(Of String))

        For Each purRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows

            If (Not Convert.ToBoolean(purRow.Cells("Exclude").Value)) Then

                Dim ListGLEntryRecordId As List(Of String) = New List(Of String)

                For Each oRes As ExportResultItem In oMyobResult.SuccessRecords
                    ' Purchases accept ServiceBill and ServicePurchaseOrder as well as the item
                    ' types. A record with one of those names whose Tag equals a purchase row's ID
                    ' therefore matches here too, in addition to any expense row with the same ID.
                    If (oRes.TableName = "ItemBill" Or oRes.TableName = "ServiceBill" Or oRes.TableName = "ItemPurchaseOrder" OrElse oRes.TableName = "ServicePurchaseOrder") Then
                        If (oRes.Tag = purRow.Cells("ID").Value.ToString()) Then
                            For Each purTransDetailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In purRow.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                                ListGLEntryRecordId.Add(purTransDetailRow.Cells("GLEntryRecID").Value.ToString())
                            Next
                        End If
                    End If
                Next

                Try
                    If ListGLEntryRecordId.Count > 0 Then
                        ' Purchases are keyed by document number and packing slip, for example
                        ' "1001" and "A" give "1001&A". Two rows sharing both values share
                        ' one entry holding both rows' IDs, as with the other grids.
                        Dim docKey As String = purRow.Cells("DocumentNumber").Value.ToString() & "&" & purRow.Cells("PackingSlip").Value.ToString()
                        If purDictionary.ContainsKey(docKey) Then
                            purDictionary(docKey).AddRange(ListGLEntryRecordId)
                        Else
                            purDictionary.Add(docKey, ListGLEntryRecordId)
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If
        Next

    End Sub

    ''' <summary>
    ''' Switches the form between the two directions from cboModule's index. Index 0 selects
    ''' Velriren-to-MYOB with the three export tabs, and 1 selects MYOB-to-Velriren with only the
    ''' payments tab. Any other index, such as -1 with nothing selected, changes neither _ScreenMode
    ''' nor visibility. The mode set here decides which grids the formatting and locking methods
    ''' walk.
    ''' </summary>
    Private Sub DisplayModuleTabs()

        ugbVelrirenToMYOB.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2000

        ugbMYOBToVelriren.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2000

        ' Both group boxes are placed at the same spot, so whichever one is visible fills the same
        ' area; the cases below show only one at a time.
        ugbMYOBToVelriren.Location = ugbVelrirenToMYOB.Location

        Select Case cboModule.SelectedIndex

            Case 0

                _ScreenMode = ScreenModeEnum.VelrirenToMYOB
                utcMain.Tabs(TabKeyInvoices).Visible = True
                utcMain.Tabs("UnpostedExpenses").Visible = True
                utcMain.Tabs(TabKeyInventory).Visible = True
                ugbVelrirenToMYOB.Visible = True
                utcMain.Tabs("InvoicePayments").Visible = False
                ugbMYOBToVelriren.Visible = False

            Case 1

                _ScreenMode = ScreenModeEnum.MYOBToVelriren
                utcMain.Tabs("InvoicePayments").Visible = True
                ugbMYOBToVelriren.Visible = True
                utcMain.Tabs(TabKeyInvoices).Visible = False
                utcMain.Tabs("UnpostedExpenses").Visible = False
                utcMain.Tabs(TabKeyInventory).Visible = False
                ugbVelrirenToMYOB.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Turns the retrieval filters, the tab control and the action buttons on or off together.
    ''' Whatever oEnabled is, each of the four tabs is passed through SetTabStatus with its display
    ''' text and 0, both when disabling and when re-enabling.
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
        btnTimer.Enabled = oEnabled

        Me.SetTabStatus(utcMain.Tabs(TabKeyInvoices), TabTextInvoices, 0)
        Me.SetTabStatus(utcMain.Tabs("UnpostedExpenses"), "Unposted Expenses", 0)
        Me.SetTabStatus(utcMain.Tabs(TabKeyInventory), TabTextInventory, 0)
        Me.SetTabStatus(utcMain.Tabs("InvoicePayments"), "Invoice Payments", 0)
    End Sub

    ''' <summary>
    ''' Narrower than EnableRetrieveDataControls: it leaves the module combo, the date pickers and
    ''' the include check boxes alone and does not touch tab status. It does toggle ToolStrip1,
    ''' which the retrieval version leaves as is.
    ''' </summary>
    Private Sub EnableExportControls(ByVal oEnabled As Boolean)
        btnSearch.Enabled = oEnabled
        btnExport.Enabled = oEnabled
        utcMain.Enabled = oEnabled
        btnExpandAll.Enabled = oEnabled
        btnCollapseAll.Enabled = oEnabled
        btnExcludeAll.Enabled = oEnabled
        btnExcludeNone.Enabled = oEnabled
        btnTimer.Enabled = oEnabled
        ToolStrip1.Enabled = oEnabled

    End Sub

#Region "Progress Bar"

    Friend Sub ProgressHandler(ByVal sender As Object, ByVal e As Cyvorix.Framework.ProgressProxy.ProgressUpdateEventArgs)

    End Sub


#End Region

    ''' <summary>
    ''' Prepares the loaded rows for review. An invalid header row is expanded, colored as an error
    ''' and given the Failed image on its status button. Every header row, valid or not, then gets
    ''' ExportStatus Pending, the status that DisableSuccessExportGridRow compares against Success.
    ''' </summary>
    Private Sub FormatResultsAfterRetrieving()

        Select Case _ScreenMode

            Case ScreenModeEnum.VelrirenToMYOB

                'makes error transaction expand
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
                    ' ListObject is assigned to a DataRowView, so each grid must be bound to
                    ' DataView rows carrying an IsValid column for this conversion and lookup to
                    ' succeed.
                    Dim drv As DataRowView = row.ListObject
                    If Not Convert.ToBoolean(drv.Item("IsValid")) Then
                        row.Expanded = True
                        row.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                        row.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    ' An invalid detail row is colored on its own and also sets its parent's
                    ' status button cell value, but it does not expand the parent. Only an invalid
                    ' header triggers expansion, so a valid header with a bad detail stays
                    ' collapsed.
                    For Each detailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("Transaction_TransactionDetail").Rows
                        Dim detailDrv As DataRowView = detailRow.ListObject
                        If Not Convert.ToBoolean(detailDrv.Item("IsValid")) Then
                            detailRow.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                            row.Cells("btnExportStatus").Value = "`"

                        End If
                    Next

                    ' Set after the detail checks, so it applies to every header row regardless of
                    ' validity.
                    row.Cells("ExportStatus").Value = "Pending"

                Next

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows

                    Dim drv As DataRowView = row.ListObject
                    If Not Convert.ToBoolean(drv.Item("IsValid")) Then
                        row.Expanded = True
                        row.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                        row.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    For Each detailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                        Dim detailDrv As DataRowView = detailRow.ListObject
                        If Not Convert.ToBoolean(detailDrv.Item("IsValid")) Then
                            detailRow.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                            row.Cells("btnExportStatus").Value = "`"

                        End If
                    Next

                    row.Cells("ExportStatus").Value = "Pending"

                Next

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
                    Dim drv As DataRowView = row.ListObject
                    If Not Convert.ToBoolean(drv.Item("IsValid")) Then
                        row.Expanded = True
                        row.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                        row.Cells("btnExportStatus").ButtonAppearance.Image = _ApplicationImageList.Images("Failed")
                    End If
                    For Each detailRow As Infragistics.Win.UltraWinGrid.UltraGridRow In row.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                        Dim detailDrv As DataRowView = detailRow.ListObject
                        If Not Convert.ToBoolean(detailDrv.Item("IsValid")) Then
                            detailRow.Appearance.BackColor = BLL.Constants.GridRowColorIndictor.ErrorRow
                            row.Cells("btnExportStatus").Value = "`"

                        End If
                    Next
                    row.Cells("ExportStatus").Value = "Pending"
                Next

            ' Payment rows get no validity check or coloring here; each is only reset to Pending.
            Case ScreenModeEnum.MYOBToVelriren

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows

                    row.Cells("ExportStatus").Value = "Pending"

                Next

        End Select

    End Sub

    ''' <summary>
    ''' The resource name is the form's namespace plus the given name. For example, "Failed.png"
    ''' becomes "VelriRen.MyobLiveIntegration.GUI.Failed.png". A name not embedded in the assembly
    ''' gives a Nothing stream, and Image.FromStream then throws.
    ''' </summary>
    Private Function GetIcon(ByVal iconName As String) As Image
        Dim oImage As Image = Nothing
        Using memStream As Stream = Me.GetType().Assembly.GetManifestResourceStream(GetType(frmMain).Namespace & "." & iconName)
            ' Image.FromStream needs its stream kept open for the image's lifetime. The image is
            ' therefore copied into a new Bitmap before both Using blocks dispose the stream and
            ' the decoded image, which leaves the returned Bitmap independent of them.
            Using oStreamImage As Image = Image.FromStream(memStream)
                oImage = New Bitmap(oStreamImage)
            End Using
        End Using

        Return oImage
    End Function

    ''' <summary>
    ''' Fills the three export option combos with pairs of enum value and display text, then selects
    ''' the configured choice in each. Items are cleared first, so calling this again does not
    ''' duplicate entries. When the configured value leaves a combo's Value as Nothing, the first
    ''' listed option is chosen, for example ItemSales for invoices.
    ''' </summary>
    Private Sub PopulateInvoiceExportOption()

        cboInvoiceExportOptions.Items.Clear()
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ItemSales, "Item Sales")
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ServiceSales, "Service Sales")
        cboInvoiceExportOptions.Value = Helper.Configuration.ExportInvoiceAs
        If cboInvoiceExportOptions.Value Is Nothing Then
            cboInvoiceExportOptions.Value = InvoiceExportOptions.ItemSales
        End If

        cboExpenseExportOptions.Items.Clear()
        ' Expenses offer a single option, so the fallback and the only entry are the same value.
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

#End Region

End Class
