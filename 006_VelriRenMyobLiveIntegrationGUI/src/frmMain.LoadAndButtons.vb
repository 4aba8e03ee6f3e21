Imports Cyvorix.Framework.ProgressProxy
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.CW

''' <summary>
''' The main window's form, button, check box, combo and grid events, joined to the helpers the
''' other frmMain pieces hold.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Level Events"

    ''' <summary>
    ''' Load fills the window in a fixed order: the configuration name, the tray, the export choices
    ''' and licence label, the include boxes, the payment dates, the configuration combo, and
    ''' finally the retrieval, with _FormPopulating held True through all of it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("Velriren Integration for MYOB Live - v{0}", My.Application.Info.Version.ToString())
        ' The name is read before the combo is filled so that it can be selected there, and
        ' FormClosing saves the configuration back under this same name.
        _configname = Helper.Configuration.ConfigName
        CreateTray()

        _FormPopulating = True
        PopulateInvoiceExportOption()
        PopulateExportSales()
        SetMyobLicenseWarning()

        chkIncludeInvoices.Checked = Helper.Configuration.IsIncludeInvoice
        chkIncludeExpenses.Checked = Helper.Configuration.IsIncludeExpense
        chkIncludeInventory.Checked = Helper.Configuration.IsIncludeInventory

        ' The payment dates start one day after the last payment export, and end today at the
        ' earliest.
        If Helper.Configuration.InvoiceUpdateDateTo = DateTime.MinValue Then
            ' DateTime.MinValue means no payment export date has been saved yet, so the range
            ' starts today.
            dteInvoiceDateFrom.Value = DateTime.Today
        Else
            ' If the last export ended on day N, the next range starts on day N+1, so that day is
            ' not fetched twice.
            dteInvoiceDateFrom.Value = Helper.Configuration.InvoiceUpdateDateTo.AddDays(1)
        End If
        ' The end date is the later of the start date and today. If the last export ended today,
        ' the start is tomorrow and the end is also tomorrow, so the range never runs backwards.
        dteInvoiceDateTo.Value = If(dteInvoiceDateFrom.DateTime >= DateTime.Today, dteInvoiceDateFrom.DateTime, DateTime.Today)
        dteThruDate.DateTime = DateTime.Today

        ' In log mode the PSA documents are read from a saved XML file instead of the web API.
        If _FormMode = MainFormModeEnum.Log Then
            _LogPath = InputBox("Enter the path to the XML file", "Log file")
        End If

        ' The data source is set before the selection because SelectedItem can only pick an item
        ' that is already in the list.
        tsCboConfigurationSelection.ComboBox.DataSource = Helper.GetConfigNameList()
        tsCboConfigurationSelection.ComboBox.SelectedItem = _configname

        ' The wait cursor and disabled controls stay in place until a retrieval completion handler
        ' resets them; those handlers reset them on success and on error alike.
        Me.UseWaitCursor = True
        EnableRetrieveDataControls(False)
        ' Setting the index raises cboModule.ValueChanged when the index actually changes, which
        ' shows the module's tabs before the data arrives.
        cboModule.SelectedIndex = 0
        CheckForUpdates()
        RetrieveData()

        ' The retrieval is started on a worker, so these flags are set as soon as it starts, not
        ' when it finishes.
        _FormPopulating = False
        _isLoaded = True
    End Sub

    ''' <summary>
    ''' Saves the export choices, the include boxes and the last payment export date to the
    ''' loaded configuration.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' UpdateConfigFile runs first, then the include boxes and the date are written over
        ' Helper.Configuration, so the check box values are the ones that are saved.
        UpdateConfigFile()
        Helper.Configuration.IsIncludeInvoice = chkIncludeInvoices.Checked
        Helper.Configuration.IsIncludeExpense = chkIncludeExpenses.Checked
        Helper.Configuration.IsIncludeInventory = chkIncludeInventory.Checked
        ' The field stays at DateTime.MinValue when no payment export happened this session, and
        ' in that case the stored date is kept rather than cleared.
        If _LastInvoiceUpdateDateTo <> DateTime.MinValue Then
            Helper.Configuration.InvoiceUpdateDateTo = _LastInvoiceUpdateDateTo
        End If
        Helper.SaveConfiguration(Helper.Configuration, _configname)
    End Sub

    ''' <summary>
    ''' The tray icon and its menu that PresentDataFromCW and the auto run fill.
    ''' </summary>
    Private Sub CreateTray()
        ' The counts start at zero; PresentDataFromCW rewrites these labels and the last-run item
        ' after each retrieval.
        mnuInvoicesDetails = New System.Windows.Forms.ToolStripStatusLabel("Invoices: 0")
        mnuExpensesDetails = New System.Windows.Forms.ToolStripStatusLabel("Expenses: 0")
        mnuInventoryDetails = New System.Windows.Forms.ToolStripStatusLabel("Inventory: 0")
        mnuLastRunDetails = New System.Windows.Forms.ToolStripMenuItem("Last Run: ")
        mnuDisplayForm = New System.Windows.Forms.ToolStripMenuItem("Hide Tool")
        mnuOpenLog = New System.Windows.Forms.ToolStripMenuItem("Open Log")
        mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        mnuExit = New System.Windows.Forms.ToolStripMenuItem("Exit")
        ' The menu and the icon are built on the form's components container rather than left
        ' free-standing.
        MainMenu = New System.Windows.Forms.ContextMenuStrip(components)
        MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuInvoicesDetails, mnuExpensesDetails, mnuInventoryDetails, mnuLastRunDetails, mnuDisplayForm, mnuOpenLog, mnuSep1, mnuExit})
        Tray = New System.Windows.Forms.NotifyIcon(components)
        Tray.Icon = My.Resources.TrayIcon
        Tray.Text = "Velriren Integration for MYOB Live"
        Tray.ContextMenuStrip = MainMenu
    End Sub

    ''' <summary>
    ''' Reloads the main window from the configuration just selected: the export choices, the
    ''' include boxes and the licence label, then the documents. The retrieval re-enables the
    ''' controls and clears the wait cursor when it ends.
    ''' </summary>
    Private Sub RefreshMainGUI()
        _FormPopulating = True
        PopulateInvoiceExportOption()
        PopulateExportSales()
        chkIncludeInvoices.Checked = Helper.Configuration.IsIncludeInvoice
        chkIncludeExpenses.Checked = Helper.Configuration.IsIncludeExpense
        chkIncludeInventory.Checked = Helper.Configuration.IsIncludeInventory
        SetMyobLicenseWarning()
        ' Unlike Load, the flag is cleared before the retrieval starts.
        _FormPopulating = False
        RetrieveData()
    End Sub

#End Region

#Region "Button click events"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.UseWaitCursor = True
        EnableRetrieveDataControls(False)
        ' These flags are True only until PresentDataFromCW binds the new data and clears them, so
        ' they mark that the next bind came from a manual search.
        _IsCalledFromInvoiceExportAs = True
        _IsCalledFromExpenseExportAs = True
        _IsCalledFromInventoryExportAs = True
        RetrieveData()
    End Sub

    ''' <summary>
    ''' As program 1's Export, nothing starts while no row is to be sent or a row to be sent is
    ''' invalid. Each mode starts its own worker only when it is idle, so a click during a running
    ''' export does nothing.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        ' The worker and the grids both depend on the screen mode. In VelrirenToMYOB mode each
        ' unticked document type contributes Nothing and is filtered out; in the other mode the
        ' payments grid alone is used.
        Dim worker As System.ComponentModel.BackgroundWorker = If(_ScreenMode = ScreenModeEnum.VelrirenToMYOB, bgwExportToMYOB, bgwExportToCW)
        Dim grids = If(_ScreenMode = ScreenModeEnum.VelrirenToMYOB, {If(chkIncludeInvoices.Checked, grdInvoices, Nothing), If(chkIncludeExpenses.Checked, grdExpenses, Nothing), If(chkIncludeInventory.Checked, grdInventory, Nothing)}, {grdInvoicePayments})
        ' The rows sent: those not excluded of the ticked document types, or of the payments.
        Dim rows As List(Of Infragistics.Win.UltraWinGrid.UltraGridRow) = grids.Where(Function(g) g IsNot Nothing).SelectMany(Function(g) g.Rows).Where(Function(r) Not Convert.ToBoolean(r.Cells("Exclude").Value)).ToList()
        ' The rows left after the Exclude filter still count as nothing selected when every one of
        ' them has a NoEdit Exclude cell. For example, two unexcluded rows that are both locked
        ' still give this message, and so does an empty list.
        If Not rows.Any(Function(r) r.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit) Then
            MessageBox.Show("Please select at least one VelriRen transaction to export to MYOB.", "Export To MYOB", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf rows.Any(Function(r) Not Convert.ToBoolean(r.Cells("IsValid").Value)) Then
            ' A row counts as invalid unless its IsValid cell converts to True, so one invalid row
            ' blocks the whole export.
            MessageBox.Show("Unable to export to MYOB because the VelriRen data being exported is not valid." & Environment.NewLine & Environment.NewLine & "Please review any transactions highlighted in red before proceeding.", "Export To MYOB", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not worker.IsBusy Then
            Me.UseWaitCursor = True
            EnableExportControls(False)
            ' A new proxy is created for each export, and its handler is attached before the
            ' worker starts, so progress from the first step is caught.
            _ProgressProxy = New ProgressProxy()
            AddHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
            worker.RunWorkerAsync()
        End If
    End Sub

    Private Sub btnConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfiguration.Click
        ' The dialog receives the licence detail that the form already holds, so it does not have
        ' to test the licence again.
        Using oPopupForm As New frmConfiguration(_MyobLicenseDetail)
            If oPopupForm.ShowDialog() = DialogResult.OK Then
                ' The flag is True only while the reloaded configuration is applied, and it is
                ' cleared again after RefreshMainGUI has started the retrieval.
                _ClickFromConfigurationForm = True
                ' The configuration is reloaded from storage under the same name before
                ' RefreshMainGUI reads from it, so the saved changes show on the form.
                Helper.Configuration = Helper.LoadConfiguration(_configname, "")
                Me.UseWaitCursor = True
                EnableRetrieveDataControls(False)
                RefreshMainGUI()
                _ClickFromConfigurationForm = False
            End If
        End Using
    End Sub

    Private Sub btnUpdateLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdateLicense.Click
        ' The returned licence detail replaces the form's copy and refreshes the warning label.
        ' The confirmation message is shown whatever the test returned.
        Dim returnData As Helper.MYOBTestResult = Helper.TestMYOBConfiguration(Helper.Configuration, True)
        _MyobLicenseDetail = returnData.MyobLicenseValidationEntity
        SetMyobLicenseWarning()
        MessageBox.Show("The license has been updated.", "Update License", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Using frm As New frmAbout
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnVersion_Click(sender As Object, e As EventArgs) Handles btnVersion.Click
        Using frm As New frmVersionHistory
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Process.Start(New ProcessStartInfo("http://support.example/solution/categories/116136"))
    End Sub

    ''' <summary>
    ''' The Quit button and the tray menu's Exit item share this one handler.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click, mnuExit.Click
        Application.Exit()
    End Sub

#End Region

#Region "Selection tools on the selected tab"

    Private Function SelectedTabGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        ' Expenses are matched by a literal tab key while the other tabs use constants. Any tab
        ' key not listed falls through to the payments grid.
        Select Case utcMain.SelectedTab.Key
            Case TabKeyInvoices
                Return grdInvoices
            Case "UnpostedExpenses"
                Return grdExpenses
            Case TabKeyInventory
                Return grdInventory
            Case Else
                Return grdInvoicePayments
        End Select
    End Function

    Private Sub btnExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpandAll.Click
        ExpandChildRow(SelectedTabGrid(), True)
    End Sub

    Private Sub btnCollapseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCollapseAll.Click
        ExpandChildRow(SelectedTabGrid(), False)
    End Sub

    Private Sub btnExcludeAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcludeAll.Click
        ' The totals are recalculated after the exclusion changes, because the export total
        ' depends on which rows are excluded.
        ExcludeRow(SelectedTabGrid(), True)
        UpdateTotalAmountExport()
    End Sub

    Private Sub btnExcludeNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcludeNone.Click
        ExcludeRow(SelectedTabGrid(), False)
        UpdateTotalAmountExport()
    End Sub

    Private Sub cboModule_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboModule.ValueChanged
        DisplayModuleTabs()
    End Sub

    ''' <summary>
    ''' An unticked document type has its tab disabled; Export then sends none of its rows.
    ''' </summary>
    Private Sub chkIncludeInvoices_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeInvoices.CheckedChanged
        ' Setting the check box in Load or RefreshMainGUI also runs this handler whenever the
        ' value actually changes, so the tab state follows the configuration.
        utcMain.Tabs(TabKeyInvoices).Enabled = chkIncludeInvoices.Checked
        UpdateTotalAmountExport()
    End Sub

    Private Sub chkIncludeExpenses_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeExpenses.CheckedChanged
        utcMain.Tabs("UnpostedExpenses").Enabled = chkIncludeExpenses.Checked
        UpdateTotalAmountExport()
    End Sub

    Private Sub chkIncludeInventory_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeInventory.CheckedChanged
        utcMain.Tabs(TabKeyInventory).Enabled = chkIncludeInventory.Checked
        UpdateTotalAmountExport()
    End Sub

#End Region

#Region "Grid Events"

    ''' <summary>
    ''' The status button opens the row's validation or export errors; a row without errors
    ''' ignores the click.
    ''' </summary>
    Private Sub ShowRowErrors(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs, ByVal caption As String, ByVal documentNumber As String, ByVal errorMessage As String)
        ' Only the export status column reacts. Other cell buttons, and rows with an empty error
        ' message, are ignored.
        If e.Cell.Column.Key = "btnExportStatus" AndAlso Not String.IsNullOrEmpty(errorMessage) Then
            Using errView As New frmDisplayErrorMessage(errorMessage)
                ' The window title is built from the caption, the document number and the form's
                ' own text, for example "Invoice No." followed by the number.
                errView.Text = caption & documentNumber & " " & errView.Text
                errView.ShowDialog()
            End Using
        End If
    End Sub

    Private Function RowOf(Of T As DataRow)(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) As T
        ' The clicked cell's row must be bound through a DataRowView whose row is of type T;
        ' otherwise DirectCast throws an InvalidCastException.
        Return DirectCast(DirectCast(e.Cell.Row.ListObject, DataRowView).Row, T)
    End Function

    Private Sub grdInvoices_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInvoices.ClickCellButton
        ' The row is cast before ShowRowErrors checks the column key, so the cast runs for any
        ' cell button that is clicked.
        Dim row As PSAInvoice.TransactionRow = RowOf(Of PSAInvoice.TransactionRow)(e)
        ShowRowErrors(e, "Invoice No.", row.DocumentNumber, row.ErrorMessage)
    End Sub

    Private Sub grdExpenses_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdExpenses.ClickCellButton
        Dim row As PSAExpense.ExpenseTransactionRow = RowOf(Of PSAExpense.ExpenseTransactionRow)(e)
        ShowRowErrors(e, "Expense No.", row.DocumentNumber, row.ErrorMessage)
    End Sub

    Private Sub grdInventory_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInventory.ClickCellButton
        Dim row As PSAInventory.PurchaseTransactionRow = RowOf(Of PSAInventory.PurchaseTransactionRow)(e)
        ShowRowErrors(e, "PO No.", row.DocumentNumber, row.ErrorMessage)
    End Sub

    Private Sub grdInvoicePayments_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInvoicePayments.ClickCellButton
        ' Payment rows are identified by InvoiceNumber rather than DocumentNumber.
        Dim row As BLL.Invoice.InvoiceRow = RowOf(Of BLL.Invoice.InvoiceRow)(e)
        ShowRowErrors(e, "Invoice No.", row.InvoiceNumber, row.ErrorMessage)
    End Sub

#End Region

End Class
