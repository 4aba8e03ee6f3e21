' Part of the main form: it holds the form's shared state, keeps a per-grid "amount for export"
' label in step with the invoice, expense and inventory grids, and tallies how many rows a MYOB
' export passed or failed. A cell change in a grid may flip the Exclude flag on a matching row and
' then always calls UpdateTotalAmountExport, which formats each sum through FormatToCurrency.
' After an export, CalculateTotalAmountsExportedMyobLive matches the result records to grid rows
' by ID. The rest wires update-notification events on programUpdater and reloads the whole screen
' when the user picks another saved configuration, which is also written back as the last one
' used.
#Region "Imports"

Imports VelriRen.MyobLiveIntegration
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.LicenseValidator
Imports System.Data.SqlClient
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.ImprovedDialog
Imports VelriRen.MyobLiveIntegration.BLL.FormHandlers
Imports Infragistics.Win

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

    ''' <summary>
    ''' Form-level handler object, created once with the form.
    ''' </summary>
    Private _MyHandler As MainHandler = New MainHandler()
    ''' <summary>
    ''' Stays False until loading is done; tsCboConfigurationSelection_SelectedIndexChanged does
    ''' nothing while it is False.
    ''' </summary>
    Private _isLoaded As Boolean = False

    Private _IsFormLoad As Boolean = True
    Private _MYOBImportLog As String = ""
    Private _HTMLLog As String = ""
    ''' <summary>
    ''' These three flags are all set back to True before RefreshMainGUI runs after a configuration
    ''' change.
    ''' </summary>
    Private _IsCalledFromInvoiceExportAs As Boolean = True
    Private _IsCalledFromExpenseExportAs As Boolean = True
    Private _IsCalledFromInventoryExportAs As Boolean = True

    Private _IsExportRunning As Boolean = False

    ''' <summary>
    ''' Name of the configuration in use; it starts as "Default" and is replaced by the combo box
    ''' value when the user picks another one.
    ''' </summary>
    Private _configname As String = "Default"
    Private _combinedInvoicesNumber As String = ""
    Private _ApplicationImageList As New ImageList()

    Private _ClickFromConfigurationForm As Boolean = False
    Private _FormPopulating As Boolean = False
    ''' <summary>
    ''' Public so callers can set the mode before showing the form; it starts as Normal.
    ''' </summary>
    Public Property FormMode As MainFormModeEnum = MainFormModeEnum.Normal
    Private _LogPath As String = String.Empty

#End Region

#Region "Controls"

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs only when invoices are included: it flips the Exclude flag on the first grid row whose
    ''' DocumentNumber equals the edited row's, then stops scanning. The total is refreshed even
    ''' when invoices are not included.
    ''' </summary>
    Private Sub grdInvoices_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInvoices.CellChange
        'Handle multiline
        If chkIncludeInvoices.Checked Then
            For Each row As UltraWinGrid.UltraGridRow In grdInvoices.Rows
                ' Values are compared as strings, so the first row in grid order with the same
                ' document number is the one that changes.
                If row.Cells("DocumentNumber").Value.ToString() = e.Cell.Row.Cells("DocumentNumber").Value.ToString() Then
                    If Convert.ToBoolean(row.Cells("Exclude").Value) Then
                        row.Cells("Exclude").Value = False
                    Else
                        row.Cells("Exclude").Value = True
                    End If
                    Exit For
                End If
            Next
        End If
        UpdateTotalAmountExport()
    End Sub
    ''' <summary>
    ''' Same toggle as the invoice grid, keyed on DocumentNumber for expense rows and gated by
    ''' chkIncludeExpenses.
    ''' </summary>
    Private Sub grdExpenses_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdExpenses.CellChange
        'Handle multiline
        If chkIncludeExpenses.Checked Then
            For Each row As UltraWinGrid.UltraGridRow In grdExpenses.Rows
                If row.Cells("DocumentNumber").Value.ToString() = e.Cell.Row.Cells("DocumentNumber").Value.ToString() Then
                    If Convert.ToBoolean(row.Cells("Exclude").Value) Then
                        row.Cells("Exclude").Value = False
                    Else
                        row.Cells("Exclude").Value = True
                    End If
                    Exit For
                End If
            Next
        End If
        UpdateTotalAmountExport()
    End Sub
    ''' <summary>
    ''' Inventory rows must match on both DocumentNumber and Total before the first such row has its
    ''' Exclude flag flipped.
    ''' </summary>
    Private Sub grdInventory_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInventory.CellChange
        'Handle multiline
        If chkIncludeInventory.Checked Then
            For Each row As UltraWinGrid.UltraGridRow In grdInventory.Rows
                If row.Cells("DocumentNumber").Value.ToString() = e.Cell.Row.Cells("DocumentNumber").Value.ToString() AndAlso row.Cells("Total").Value.ToString() = e.Cell.Row.Cells("Total").Value.ToString() Then
                    If Convert.ToBoolean(row.Cells("Exclude").Value) Then
                        row.Cells("Exclude").Value = False
                    Else
                        row.Cells("Exclude").Value = True
                    End If
                    Exit For
                End If
            Next
        End If
        UpdateTotalAmountExport()
    End Sub
    ''' <summary>
    ''' Works out each included grid's exportable sum and writes it to that grid's label. A grid
    ''' whose checkbox is cleared keeps its label text unchanged.
    ''' </summary>
    Private Sub UpdateTotalAmountExport()
        Dim totalAmountExport As Double = 0.0

        If chkIncludeInvoices.Checked Then
            ' Reset for each grid so one grid's sum never carries into another's label.
            totalAmountExport = 0.0
            For Each row As UltraWinGrid.UltraGridRow In grdInvoices.Rows
                ' A row counts only if its Exclude cell can be edited, it is not excluded, IsValid
                ' is true and ExportStatus is not "Success". Example: totals 100, 50 and 25, where
                ' the 50 row is excluded and the 25 row has already exported, give 100, shown as
                ' "$100.00".
                If row.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Convert.ToBoolean(row.Cells("IsValid").Value) AndAlso Not Convert.ToString(row.Cells("ExportStatus").Value) = "Success" Then
                    totalAmountExport += Convert.ToDouble(row.Cells("Total").Value)
                End If
            Next row
            lblInvoiceTotalAmountForExport.Text = FormatToCurrency(totalAmountExport, 2)
        End If

        If chkIncludeExpenses.Checked Then
            totalAmountExport = 0.0
            For Each row As UltraWinGrid.UltraGridRow In grdExpenses.Rows
                If row.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Convert.ToBoolean(row.Cells("IsValid").Value) AndAlso Not Convert.ToString(row.Cells("ExportStatus").Value) = "Success" Then
                    totalAmountExport += Convert.ToDouble(row.Cells("Total").Value)
                End If
            Next row
            lblExpenseTotalAmountForExport.Text = FormatToCurrency(totalAmountExport, 2)
        End If

        If chkIncludeInventory.Checked Then
            totalAmountExport = 0.0
            For Each row As UltraWinGrid.UltraGridRow In grdInventory.Rows
                If row.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Convert.ToBoolean(row.Cells("IsValid").Value) AndAlso Not Convert.ToString(row.Cells("ExportStatus").Value) = "Success" Then
                    totalAmountExport += Convert.ToDouble(row.Cells("Total").Value)
                End If
            Next row
            lblPurchaseTotalAmountForExport.Text = FormatToCurrency(totalAmountExport, 2)
        End If
    End Sub
    ''' <summary>
    ''' Builds pass and fail counts and amounts for each grid from one export result. Rows marked
    ''' Exclude are skipped, and a record matches a row when its Tag equals the row's ID cell as
    ''' text.
    ''' </summary>
    Private Function CalculateTotalAmountsExportedMyobLive(ByVal myobResult As ExportResult) As ExportSummaryAmounts
        Dim summaryAmounts As New ExportSummaryAmounts
        For Each row As UltraWinGrid.UltraGridRow In grdInvoices.Rows
            Dim outResultInvoice As New System.Text.StringBuilder()
            If Not (Convert.ToBoolean(row.Cells("Exclude").Value)) Then
                Dim oResultInvoice As New System.Text.StringBuilder()
                ' The tag is compared with the parent row's ID, so every detail row checks the
                ' same records. The loop leaves after the first detail row that finds a match, and
                ' a row with no detail rows is never counted.
                For Each innerPurchaseRow As UltraWinGrid.UltraGridRow In row.ChildBands("Transaction_TransactionDetail").Rows
                    Dim isSummary As Boolean = False
                    Dim myTable As DataRowView = innerPurchaseRow.ListObject
                    Dim myRow As PSAInvoice.TransactionDetailRow = myTable.Row
                    Dim sbResult As New System.Text.StringBuilder()
                    For Each processResult As ExportResultItem In myobResult.ErrorRecords
                        If processResult.TableName.Equals("ItemInvoice", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ItemOrder", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServiceInvoice", StringComparison.OrdinalIgnoreCase) _
                        OrElse processResult.TableName.Equals("ServiceOrder", StringComparison.OrdinalIgnoreCase) Then
                            ' This error loop has no Exit For, so each matching error record adds
                            ' one more failure and the row's Total again.
                            If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                summaryAmounts.InvoiceNumberOfFail += 1
                                summaryAmounts.InvoiceTotalAmountFail += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                isSummary = True
                                For Each myobError As MYOB.AccountRight.SDK.Error In processResult.Errors
                                    ' Builds one log entry per SDK error, prefixed "MYOBEXPORTERR"
                                    ' and the error code and ending in "~~". It uses this detail
                                    ' row's document and item numbers.
                                    sbResult.AppendLine("MYOBEXPORTERR" & myobError.ErrorCode & "::" & myRow.DocumentNumber & ":: Invoice No." & myRow.DocumentNumber & ", Item No. " & myRow.ItemNumber & ", " & myobError.Message & "~~")
                                Next
                            End If
                        End If
                    Next
                    ' A newline is added for every detail row checked, including those that had no
                    ' errors.
                    summaryAmounts.InvoiceLog += sbResult.ToString & System.Environment.NewLine
                    ' A row is checked against the success records only when no error record
                    ' matched it.
                    If Not (isSummary) Then
                        For Each processResult As ExportResultItem In myobResult.SuccessRecords
                            If processResult.TableName.Equals("ItemInvoice", StringComparison.OrdinalIgnoreCase) _
                            Or processResult.TableName.Equals("ItemOrder", StringComparison.OrdinalIgnoreCase) _
                            Or processResult.TableName.Equals("ServiceInvoice", StringComparison.OrdinalIgnoreCase) _
                            OrElse processResult.TableName.Equals("ServiceOrder", StringComparison.OrdinalIgnoreCase) Then
                                If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                    summaryAmounts.InvoiceNumberOfSuccess += 1
                                    summaryAmounts.InvoiceTotalAmountSuccess += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                    isSummary = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    If isSummary Then
                        Exit For
                    End If
                Next
            End If
        Next row

        ' Expense rows count as failed only on ServiceBill error records, but as passed on
        ' ServiceBill or ServicePurchaseOrder success records. The error search stops at its first
        ' match.
        For Each row As UltraWinGrid.UltraGridRow In grdExpenses.Rows
            Dim outResultExpense As New System.Text.StringBuilder()
            If Not (Convert.ToBoolean(row.Cells("Exclude").Value)) Then
                Dim oResultExpense As New System.Text.StringBuilder()
                For Each innerPurchaseRow As UltraWinGrid.UltraGridRow In row.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                    Dim isSummary As Boolean = False
                    For Each processResult As ExportResultItem In myobResult.ErrorRecords
                        If processResult.TableName.Equals("ServiceBill", StringComparison.OrdinalIgnoreCase) Then
                            If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                summaryAmounts.ExpenseNumberOfFail += 1
                                summaryAmounts.ExpenseTotalAmountFail += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                isSummary = True
                                Exit For
                            End If
                        End If
                    Next
                    ' Leaves the detail loop at once after a failure, so a failed row is not
                    ' checked against the success records.
                    If isSummary Then
                        Exit For
                    End If
                    For Each processResult As ExportResultItem In myobResult.SuccessRecords
                        If processResult.TableName.Equals("ServiceBill", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServicePurchaseOrder", StringComparison.OrdinalIgnoreCase) Then
                            If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                summaryAmounts.ExpenseNumberOfSuccess += 1
                                summaryAmounts.ExpenseTotalAmountSuccess += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                isSummary = True
                                Exit For
                            End If
                        End If
                    Next
                    If isSummary Then
                        Exit For
                    End If
                Next

            End If
        Next row

        ' Purchase rows match the same four bill and purchase-order table names for both failures
        ' and successes, and each search stops at its first match.
        For Each row As UltraWinGrid.UltraGridRow In grdInventory.Rows
            Dim outResultPurchase As New System.Text.StringBuilder()
            If Not (Convert.ToBoolean(row.Cells("Exclude").Value)) Then
                Dim oResultPurchase As New System.Text.StringBuilder()
                For Each innerPurchaseRow As UltraWinGrid.UltraGridRow In row.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                    Dim isSummary As Boolean = False
                    For Each processResult As ExportResultItem In myobResult.ErrorRecords
                        If processResult.TableName.Equals("ItemBill", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ItemPurchaseOrder", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServiceBill", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServicePurchaseOrder", StringComparison.OrdinalIgnoreCase) Then
                            If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                summaryAmounts.PurchaseNumberOfFail += 1
                                summaryAmounts.PurchaseTotalAmountFail += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                isSummary = True
                                Exit For
                            End If
                        End If
                    Next
                    If isSummary Then
                        Exit For
                    End If
                    For Each processResult As ExportResultItem In myobResult.SuccessRecords
                        If processResult.TableName.Equals("ItemBill", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ItemPurchaseOrder", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServiceBill", StringComparison.OrdinalIgnoreCase) _
                        Or processResult.TableName.Equals("ServicePurchaseOrder", StringComparison.OrdinalIgnoreCase) Then
                            If processResult.Tag.Equals(row.Cells("ID").Value.ToString()) Then
                                summaryAmounts.PurchaseNumberOfSuccess += 1
                                summaryAmounts.PurchaseTotalAmountSuccess += Convert.ToDouble(row.Cells("Total").Value.ToString())
                                isSummary = True
                                Exit For
                            End If
                        End If
                    Next
                    If isSummary Then
                        Exit For
                    End If
                Next

            End If
        Next row

        Return summaryAmounts
    End Function
    ''' <summary>
    ''' Formats an amount as en-US currency with the given number of decimals; a negative decimal
    ''' count is treated as 0. For example, 1234.5 with 2 gives "$1,234.50".
    ''' </summary>
    Private Function FormatToCurrency(ByVal amountVal As Double, ByVal decimalPoint As Integer) As String
        Dim isMinus As Boolean = False
        Dim returnValue As String = String.Empty
        ' A CultureInfo built with New can be changed, so CurrencyDecimalDigits can be set below.
        ' Passing False ignores the user's regional overrides.
        Dim nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat
        If decimalPoint < 0 Then decimalPoint = 0
        nfi.CurrencyDecimalDigits = decimalPoint
        ' Negative amounts get a minus sign put in front of the text that ToString produces.
        If amountVal < 0 Then isMinus = True
        returnValue = amountVal.ToString("C", nfi)
        If isMinus Then
            returnValue = "-" & returnValue
        End If
        Return returnValue
    End Function

#Region "Program Updater"
    Private Sub btnSoftwareUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoftwareUpdates.Click
        InvokeUpdateScreen()
    End Sub

    ''' <summary>
    ''' Opens the update screen as a modal dialog over this form, using the same programUpdater
    ''' object.
    ''' </summary>
    Private Sub InvokeUpdateScreen()
        Dim frmSoft As New frmSoftwareUpdates(programUpdater)
        frmSoft.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Hooks both updater events, then looks at the step the updater has already reached. If an
    ''' update is already available, downloaded or ready, the matching handler is called at once,
    ''' because that event may have fired already. Otherwise the updater is told to check now.
    ''' </summary>
    Private Sub CheckForUpdates()
        AddHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
        AddHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled

        Select Case programUpdater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                UpdateAvailable(Me, New EventArgs())
            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded, wyDay.Controls.UpdateStepOn.UpdateReadyToInstall
                ReadyToBeInstalled(Me, New EventArgs())
            Case Else
                programUpdater.ForceCheckForUpdate()
        End Select
    End Sub

    ''' <summary>
    ''' Shows a count of one on the button, then removes itself so a later event does not run it
    ''' again.
    ''' </summary>
    Private Sub UpdateAvailable(ByVal sender As Object, ByVal e As EventArgs)
        btnSoftwareUpdates.Text = "Look for software updates (1)"
        RemoveHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
    End Sub

    ''' <summary>
    ''' Same as UpdateAvailable but for an update that is downloaded or ready to install; it also
    ''' removes itself after running.
    ''' </summary>
    Private Sub ReadyToBeInstalled(ByVal sender As Object, ByVal e As EventArgs)
        btnSoftwareUpdates.Text = "Look for software updates (1)"
        RemoveHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
    End Sub

    ''' <summary>
    ''' Each tick switches the button between red and transparent, so the button flashes at the
    ''' timer's interval.
    ''' </summary>
    Private Sub UpdatesTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles UpdatesTimer.Tick
        If _TimerState Then
            btnSoftwareUpdates.BackColor = Color.Transparent
        Else
            btnSoftwareUpdates.BackColor = Color.Red
        End If
        _TimerState = Not _TimerState
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing while _isLoaded is False, so filling the combo box during startup does not
    ''' trigger a reload.
    ''' </summary>
    Private Sub tsCboConfigurationSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCboConfigurationSelection.SelectedIndexChanged
        If _isLoaded Then
            _configname = tsCboConfigurationSelection.ComboBox.SelectedValue.ToString

            'save selection 
            Dim myConfDef As BLL.Configuration = BLL.Helper.LoadConfiguration("Default", "")
            myConfDef.LastLoadedConfigName = _configname
            BLL.Helper.SaveConfiguration(myConfDef, myConfDef.ConfigName)


            Dim myConf As BLL.Configuration = BLL.Helper.LoadConfiguration(_configname, "")
            ' Makes the newly loaded configuration the one BLL.Helper uses for every later
            ' operation.
            BLL.Helper.Configuration = myConf

            'reload the data
            Me.UseWaitCursor = True
            ' Retrieve controls are disabled and the wait cursor shown before RefreshMainGUI
            ' reloads the data.
            EnableRetrieveDataControls(False)

            _IsCalledFromInvoiceExportAs = True
            _IsCalledFromExpenseExportAs = True
            _IsCalledFromInventoryExportAs = True

            RefreshMainGUI()
        End If
    End Sub


End Class
