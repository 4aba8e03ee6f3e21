' Handles the main form's buttons, checkboxes, grids and export-option combos. The Export button
' stops unless there is at least one row left to export and none of those rows is invalid. It then
' starts one of two background workers, chosen by _ScreenMode, with a new progress proxy. The
' expand, collapse and exclude buttons pick the grid that matches the selected tab key. Returning
' OK from the configuration dialog resyncs the three export-option combos with the saved
' configuration while their shared ValueChanged handler is detached, then reloads the data. The
' include checkboxes enable or disable their tabs and move the selection away from a disabled tab.
Imports System.Text
Imports VelriRen.MyobIntegration.BLL
Imports Cyvorix.Framework.ImprovedDialog
Imports System.Threading
Imports Infragistics.Win.UltraWinTabControl
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.ExceptionHandling
Imports VelriRen.MyobIntegration.WebRequests
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinEditors
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.LicenseValidator

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Public Property FormMode() As MainFormModeEnum
		Get
			Return _FormMode
		End Get
		Set(ByVal value As MainFormModeEnum)
			_FormMode = value
		End Set
	End Property

	Public Property MyobLicenseDetail() As LicenseValidationEntity(Of MyobSerial)
		Get
			Return _MyobLicenseDetail
		End Get
		Set(ByVal value As LicenseValidationEntity(Of MyobSerial))
			_MyobLicenseDetail = value
		End Set
	End Property

#Region "Dialog Events"
#Region "Button click events"

	''' <summary>
	''' Does nothing unless the dialog returns OK. Otherwise it compares each export-option combo
	''' with the freshly saved configuration, resyncs any that differ, reloads the data and then
	''' applies the saved export modes to the three export combos.
	''' </summary>
	Private Sub btnConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfiguration.Click

		Using oPopupForm As New frmConfiguration
			If (oPopupForm.ShowDialog() = DialogResult.OK) Then


				' Stays True for the whole reload and is cleared again only at the end of the OK
				' branch.
				_ClickFromConfigurationForm = True
				' All three flags start False so that only a combo whose value differs from the
				' saved setting marks its own flag below.
				_IsCalledFromInvoiceExportAs = False
				_IsCalledFromExpenseExportAs = False
				_IsCalledFromInventoryExportAs = False
				Dim blnIsNeedRefresh As Boolean

				' A missing configuration aborts with an exception before any combo is touched,
				' because the comparisons below read Helper.Configuration directly.
				Dim oConfiguration As Configuration = Helper.Configuration
				If (IsNothing(oConfiguration)) Then
					Throw New ArgumentNullException("oConfiguration")
				End If

				blnIsNeedRefresh = False

				' An empty combo is never compared. If the combo holds one value and the
				' configuration now holds another, the invoice flag is set and the combos are
				' resynced.
				If (Not cboInvoiceExportOptions.Value Is Nothing) Then
					If (cboInvoiceExportOptions.Value.ToString() <> Helper.Configuration.ExportInvoiceAs) Then
						_IsCalledFromInvoiceExportAs = True
						blnIsNeedRefresh = True
					End If

				End If

				If (Not cboExpenseExportOptions.Value Is Nothing) Then
					If (cboExpenseExportOptions.Value.ToString() <> Helper.Configuration.ExportExpenseAs) Then
						_IsCalledFromExpenseExportAs = True
						blnIsNeedRefresh = True
					End If
				End If

				If (Not cboPurchaseExportOptions.Value Is Nothing) Then
					If (cboPurchaseExportOptions.Value.ToString() <> Helper.Configuration.ExportInventoryAS) Then
						_IsCalledFromInventoryExportAs = True
						blnIsNeedRefresh = True
					End If
				End If

				If (blnIsNeedRefresh) Then
					' The handler is detached while the three values are assigned in code.
					' Otherwise each assignment would raise ValueChangedEventForDDL, which would
					' call RetrieveData and UpdateConfigFile once per changed combo. The handler
					' is attached again afterwards.
					RemoveEventHandlerForDDL()

					cboInvoiceExportOptions.Value = Helper.Configuration.ExportInvoiceAs
					cboExpenseExportOptions.Value = Helper.Configuration.ExportExpenseAs
					cboPurchaseExportOptions.Value = Helper.Configuration.ExportInventoryAS

					AddEventHandlerForDDL()

				End If

				' The invoice flag is set True before RetrieveData no matter what the comparisons
				' above found.
				_IsCalledFromInvoiceExportAs = True
				' The wait cursor and the disabled retrieve controls are not restored anywhere in
				' this method.
				Me.UseWaitCursor = True
				EnableRetrieveDataControls(False)
				RetrieveData()

				'Set the value for the export options to what the user chose from configuration settings
				If (Not cboExportSales.Value Is Nothing) Then
					' These combos are assigned without detaching any handler, and only when their
					' text differs from the saved setting. An empty combo is left as it is.
					If (cboExportSales.Value.ToString() <> Helper.Configuration.ExportSalesAS) Then
						cboExportSales.Value = Helper.Configuration.ExportSalesAS
					End If
				End If

				If (Not cboExportExpenses.Value Is Nothing) Then
					If (cboExportExpenses.Value.ToString() <> Helper.Configuration.ExportServicePurchaseExpensesAs) Then
						cboExportExpenses.Value = Helper.Configuration.ExportServicePurchaseExpensesAs
					End If
				End If

				If (Not cboExportPurchases.Value Is Nothing) Then
					If (cboExportPurchases.Value.ToString() <> Helper.Configuration.ExportPurchasesAS) Then
						cboExportPurchases.Value = Helper.Configuration.ExportPurchasesAS
					End If
				End If

				_ClickFromConfigurationForm = False
			End If
		End Using
	End Sub

	Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
		Application.Exit()
	End Sub

	''' <summary>
	''' The row check runs before validation. Each check shows its own message and returns False, so
	''' the user sees at most one warning per click.
	''' </summary>
	Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
		If Not HasRowToExport() Then
			Exit Sub
		End If

		If Not IsValidateExportRows() Then
			Exit Sub
		End If

		' Any other screen mode falls through and exports nothing.
		Select Case _ScreenMode
			Case ScreenModeEnum.VelrirenToMYOB

				'Ensure that only one export action can be performed at one time!
				If (Not bgwExportToMYOB.IsBusy) Then
					Me.UseWaitCursor = True
					EnableExportControls(False)

					' Each run gets a new proxy with ProgressHandler attached, so progress from
					' this run goes only to that proxy.
					_ProgressProxy = New ProgressProxy()
					AddHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
					bgwExportToMYOB.RunWorkerAsync()

				End If

			Case ScreenModeEnum.MYOBToVelriren

				'Ensure that only one export action can be performed at one time!
				If (Not bgwExportToCW.IsBusy) Then
					Me.UseWaitCursor = True
					EnableExportControls(False)

					_ProgressProxy = New ProgressProxy()
					AddHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
					bgwExportToCW.RunWorkerAsync()

				End If

		End Select

	End Sub

#Region "efect of selected tab"
	''' <summary>
	''' The two constant tab keys and the two literal keys select the matching grid. Any other
	''' selected tab does nothing.
	''' </summary>
	Private Sub btnExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpandAll.Click
		Select Case utcMain.SelectedTab.Key
			Case TabKeyInvoices
				ExpandChildRow(grdInvoices, True)

			Case "UnpostedExpenses"
				ExpandChildRow(grdExpenses, True)

			Case TabKeyInventory
				ExpandChildRow(grdInventory, True)

			Case "InvoicePayments"
				ExpandChildRow(grdInvoicePayments, True)

		End Select
	End Sub

	Private Sub btnCollapseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCollapseAll.Click
		Select Case utcMain.SelectedTab.Key
			Case TabKeyInvoices
				ExpandChildRow(grdInvoices, False)

			Case "UnpostedExpenses"
				ExpandChildRow(grdExpenses, False)

			Case TabKeyInventory
				ExpandChildRow(grdInventory, False)

			Case "InvoicePayments"
				ExpandChildRow(grdInvoicePayments, False)

		End Select
	End Sub

	''' <summary>
	''' After every row is marked excluded, the export total is recalculated. This also happens when
	''' the selected tab matched no grid.
	''' </summary>
	Private Sub btnExcludeAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcludeAll.Click
		Select Case utcMain.SelectedTab.Key
			Case TabKeyInvoices
				ExcludeRow(grdInvoices, True)

			Case "UnpostedExpenses"
				ExcludeRow(grdExpenses, True)

			Case TabKeyInventory
				ExcludeRow(grdInventory, True)

			Case "InvoicePayments"
				ExcludeRow(grdInvoicePayments, True)

		End Select
		UpdateTotalAmountExport()
	End Sub

	''' <summary>
	''' Clears the exclusion on every row of the current tab's grid, then recalculates the export
	''' total.
	''' </summary>
	Private Sub btnExcludeNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcludeNone.Click
		Select Case utcMain.SelectedTab.Key
			Case TabKeyInvoices
				ExcludeRow(grdInvoices, False)

			Case "UnpostedExpenses"
				ExcludeRow(grdExpenses, False)

			Case TabKeyInventory
				ExcludeRow(grdInventory, False)

			Case "InvoicePayments"
				ExcludeRow(grdInvoicePayments, False)

		End Select
		UpdateTotalAmountExport()
	End Sub
#End Region

	''' <summary>
	''' Opens the support page through Process.Start, which hands the address to the system's
	''' default handler.
	''' </summary>
	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click

		Dim helpPage As New ProcessStartInfo("http://support.example/solution/categories/116136")
		System.Diagnostics.Process.Start(helpPage)

	End Sub

#End Region

	''' <summary>
	''' Counts rows that are not excluded but whose typed data row reports IsValid False. When
	''' exporting out, only the grids with a checked include box are counted. In the other
	''' direction, only the payments grid is counted. For example, one excluded invalid invoice plus
	''' one included invalid invoice gives a count of 1, so a warning is shown and the method
	''' returns False.
	''' </summary>
	Private Function IsValidateExportRows() As Boolean
		Dim blnIsValid As Boolean, intCountRows As Integer, oSb As StringBuilder

		blnIsValid = True
		intCountRows = 0
		oSb = New StringBuilder()

		Select Case _ScreenMode
			Case ScreenModeEnum.VelrirenToMYOB
				If chkIncludeInvoices.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
						' Each grid row's ListObject is a DataRowView whose Row is cast to the
						' strongly typed row, which supplies IsValid.
						Dim oResultView As DataRowView = oRow.ListObject
						Dim oResult As WebRequests.PSAInvoice.TransactionRow = oResultView.Row

						If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) AndAlso Not oResult.IsValid Then
							intCountRows += 1
						End If
					Next
				End If

				If chkIncludeExpenses.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
						Dim oResultView As DataRowView = oRow.ListObject
						Dim oResult As WebRequests.PSAExpense.ExpenseTransactionRow = oResultView.Row

						If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) AndAlso Not oResult.IsValid Then
							intCountRows += 1
						End If
					Next
				End If

				If chkIncludeInventory.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
						Dim oResultView As DataRowView = oRow.ListObject
						Dim oResult As WebRequests.PSAInventory.PurchaseTransactionRow = oResultView.Row

						If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) AndAlso Not oResult.IsValid Then
							intCountRows += 1
						End If
					Next
				End If

			Case ScreenModeEnum.MYOBToVelriren
				For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows
					Dim oResultView As DataRowView = oRow.ListObject
					Dim oResult As Invoice.InvoiceRow = oResultView.Row

					If Not oResult.IsValid Then
						If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
							intCountRows += 1
						End If
					End If
				Next
		End Select

		If intCountRows <> 0 Then
			oSb.Append("Unable to export to MYOB because the VelriRen data being exported is not valid." & System.Environment.NewLine)
		End If

		' The builder is non-empty only when the count above is non-zero, so this branch is the
		' single failure path.
		If oSb.ToString() <> String.Empty Then
			blnIsValid = False

			oSb.Append(System.Environment.NewLine & "Please review any transactions highlighted in red before proceeding.")
			MessageBox.Show(oSb.ToString(), "Export To MYOB", MessageBoxButtons.OK, MessageBoxIcon.Warning)

		End If

		Return blnIsValid
	End Function
	''' <summary>
	''' Returns True as soon as any qualifying row is found across the included grids. A row counts
	''' only if its Exclude cell is not locked as NoEdit and is unchecked. intCountRows is used as a
	''' flag set to 1 rather than as a count. Empty grids, or grids whose rows are all excluded or
	''' locked, produce the prompt and False.
	''' </summary>
	Private Function HasRowToExport() As Boolean
		Dim blnHasRow As Boolean, intCountRows As Integer
		blnHasRow = False
		intCountRows = 0

		Select Case _ScreenMode
			Case ScreenModeEnum.VelrirenToMYOB
				If chkIncludeInvoices.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
						If oRow.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
							intCountRows = 1
						End If
					Next
				End If

				If chkIncludeExpenses.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
						If oRow.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
							intCountRows = 1
						End If
					Next
				End If

				If chkIncludeInventory.Checked Then
					For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
						If oRow.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
							intCountRows = 1
						End If
					Next
				End If

			Case ScreenModeEnum.MYOBToVelriren
				For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoicePayments.Rows
					If oRow.Cells("Exclude").Activation <> Infragistics.Win.UltraWinGrid.Activation.NoEdit AndAlso Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
						intCountRows = 1
					End If
				Next
		End Select

		If intCountRows <> 0 Then
			blnHasRow = True
		Else
			MessageBox.Show("Please select at least one VelriRen transaction to export to MYOB.", "Export To MYOB", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			blnHasRow = False
		End If

		Return blnHasRow
	End Function

#End Region

#Region "Helper Methods"

	''' <summary>
	''' Reads the TaxCode column from the TaxCodes table once through the given connection. It then
	''' checks each of the four configured tax codes against that list and adds one line for each
	''' missing code. If any are missing, all of them are reported in a single warning and the
	''' method returns False.
	''' </summary>
	Private Function CheckExistConfigurationVariables(ByVal oConn As MyobFileConnection) As Boolean
		Dim blnIsValid As Boolean, oSb As StringBuilder

		blnIsValid = True
		oSb = New StringBuilder()

		Dim TaxCodeList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT TaxCode FROM TaxCodes", "TaxCode", oConn)

		If Not CheckExistMYOBTaxCode(Helper.Configuration.MYOBTaxExemptCode, TaxCodeList) Then
			oSb.Append(String.Format("- The configured MYOB Tax Exempt Code '{0}' does not exist in MYOB." & System.Environment.NewLine, Helper.Configuration.MYOBTaxExemptCode))
		End If

		If Not CheckExistMYOBTaxCode(Helper.Configuration.MYOBGSTTaxCode, TaxCodeList) Then
			oSb.Append(String.Format("- The configured MYOB GST Tax Code '{0}' does not exist in MYOB." & System.Environment.NewLine, Helper.Configuration.MYOBGSTTaxCode))
		End If

		If Not CheckExistMYOBTaxCode(Helper.Configuration.MYOBTaxCodeWhenBought, TaxCodeList) Then
			oSb.Append(String.Format("- The configured MYOB Tax Code When Bought '{0}' does not exist in MYOB." & System.Environment.NewLine, Helper.Configuration.MYOBTaxCodeWhenBought))
		End If

		If Not CheckExistMYOBTaxCode(Helper.Configuration.MYOBTaxCodeWhenSold, TaxCodeList) Then
			oSb.Append(String.Format("- The configured MYOB Tax Code When Sold '{0}' does not exist in MYOB." & System.Environment.NewLine, Helper.Configuration.MYOBTaxCodeWhenSold))
		End If


		If oSb.ToString() <> String.Empty Then
			Dim strMessage As String = String.Empty

			strMessage = strMessage & "Unable export to MYOB as the application's configuration is invalid." & System.Environment.NewLine & _
			   "Please check the following configuration settings:" & System.Environment.NewLine & oSb.ToString()

			blnIsValid = False
			MessageBox.Show(strMessage, "Export To MYOB", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

		Return blnIsValid
	End Function


	''' <summary>
	''' Only the configured code is upper-cased, so a configured lower-case code matches an
	''' upper-case list entry but never a lower-case one. taxCode must not be Nothing, because
	''' ToUpper is called on it.
	''' </summary>
	Private Function CheckExistMYOBTaxCode(ByVal taxCode As String, ByVal taxCodeList As List(Of String)) As Boolean
		Dim blnIsTaxCodeExist As Boolean = True

		If (Not taxCodeList.Contains(taxCode.ToUpper())) Then
			blnIsTaxCodeExist = False
		End If

		Return blnIsTaxCodeExist

	End Function

#End Region

	''' <summary>
	''' The Visible guard ignores checkbox changes made before the form is shown. Unchecking
	''' disables the invoice tab and moves the selection to another usable tab.
	''' </summary>
	Private Sub chkIncludeInvoices_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeInvoices.CheckedChanged
		If Not Visible Then
			Exit Sub
		End If

		If chkIncludeInvoices.Checked Then
			utcMain.Tabs(TabKeyInvoices).Enabled = True

		Else
			utcMain.Tabs(TabKeyInvoices).Enabled = False
			SelectNextAvailableTab(TabKeyInvoices)
		End If
	End Sub

	''' <summary>
	''' Follows the same pattern for the expenses tab, which is addressed by its literal key.
	''' </summary>
	Private Sub chkIncludeExpenses_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeExpenses.CheckedChanged
		If Not Visible Then
			Exit Sub
		End If

		If chkIncludeExpenses.Checked Then
			utcMain.Tabs("UnpostedExpenses").Enabled = True

		Else
			utcMain.Tabs("UnpostedExpenses").Enabled = False
			SelectNextAvailableTab("UnpostedExpenses")
		End If
	End Sub

	''' <summary>
	''' Follows the same pattern for the inventory tab.
	''' </summary>
	Private Sub chkIncludeInventory_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIncludeInventory.CheckedChanged
		If Not Visible Then
			Exit Sub
		End If

		If chkIncludeInventory.Checked Then
			utcMain.Tabs(TabKeyInventory).Enabled = True

		Else
			utcMain.Tabs(TabKeyInventory).Enabled = False
			SelectNextAvailableTab(TabKeyInventory)
		End If
	End Sub

	''' <summary>
	''' Selects the first tab in collection order that is not the given key and is both enabled and
	''' visible. If no such tab exists, the current selection is left unchanged.
	''' </summary>
	Private Sub SelectNextAvailableTab(ByVal oUnavailableTabKey As String)
		For Each oTab As UltraTab In utcMain.Tabs
			'Ignore the unavailable tab
			If oTab.Key = oUnavailableTabKey Then
				Continue For
			End If

			If oTab.Enabled AndAlso oTab.Visible Then
				oTab.Selected = True
				Exit For
			End If
		Next

	End Sub

	''' <summary>
	''' Stores the license entity returned by the configuration test and refreshes the license
	''' warning. The success message is shown whatever the test returned.
	''' </summary>
	Private Sub btnUpdateLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdateLicense.Click
		'Trying to update the license
		Dim returnData As Helper.MYOBTestResult = Helper.TestMYOBConfiguration(True)
		_MyobLicenseDetail = returnData.MyobLicenseValidationEntity

		SetMyobLicenseWarning()

		MessageBox.Show("The license has been updated.", "Update License", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

	''' <summary>
	''' Toggles the double-clicked row between expanded and collapsed.
	''' </summary>
	Private Sub grdInvoices_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdInvoices.DoubleClickRow
		If e.Row.Expanded Then
			e.Row.Expanded = False
		Else
			e.Row.Expanded = True
		End If
	End Sub

	Private Sub grdExpenses_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdExpenses.DoubleClickRow
		If e.Row.Expanded Then
			e.Row.Expanded = False
		Else
			e.Row.Expanded = True
		End If
	End Sub

	Private Sub grdInventory_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdInventory.DoubleClickRow
		If e.Row.Expanded Then
			e.Row.Expanded = False
		Else
			e.Row.Expanded = True
		End If
	End Sub

	''' <summary>
	''' Changing the module redraws which tabs are shown.
	''' </summary>
	Private Sub cboModule_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboModule.ValueChanged
		DisplayModuleTabs()
	End Sub

	''' <summary>
	''' Attached only through AddEventHandlerForDDL. It sets exactly one of the three flags, chosen
	''' by the control's Name string, so renaming a combo silently leaves every flag False. It then
	''' reloads the data and saves the choice through UpdateConfigFile, in that order.
	''' </summary>
	Private Sub ValueChangedEventForDDL(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ddl As UltraComboEditor = CType(sender, UltraComboEditor)

		If Not ddl Is Nothing Then
			Me.UseWaitCursor = True
			EnableRetrieveDataControls(False)
			_IsCalledFromInvoiceExportAs = False
			_IsCalledFromExpenseExportAs = False
			_IsCalledFromInventoryExportAs = False

			If (ddl.Name = "cboInvoiceExportOptions") Then
				_IsCalledFromInvoiceExportAs = True
			ElseIf ddl.Name = "cboExpenseExportOptions" Then
				_IsCalledFromExpenseExportAs = True
			ElseIf ddl.Name = "cboPurchaseExportOptions" Then
				_IsCalledFromInventoryExportAs = True
			End If
			RetrieveData()
			UpdateConfigFile()
		End If
	End Sub

	''' <summary>
	''' Calls to this method must be paired with RemoveEventHandlerForDDL. Attaching twice would
	''' make each value change run RetrieveData and UpdateConfigFile twice.
	''' </summary>
	Private Sub AddEventHandlerForDDL()
		AddHandler cboInvoiceExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL
		AddHandler cboExpenseExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL
		AddHandler cboPurchaseExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL
	End Sub

	''' <summary>
	''' RemoveHandler with the same AddressOf detaches one matching delegate from each combo.
	''' </summary>
	Private Sub RemoveEventHandlerForDDL()
		RemoveHandler cboInvoiceExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL
		RemoveHandler cboExpenseExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL
		RemoveHandler cboPurchaseExportOptions.ValueChanged, AddressOf ValueChangedEventForDDL

	End Sub

	''' <summary>
	''' The colour depth is set before any image is added, because changing ColorDepth on an
	''' ImageList discards the images it already holds. The two status icons are stored under the
	''' keys "Success" and "Failed" so they can be looked up by key.
	''' </summary>
	Private Sub BuildImageList()
		_ApplicationImageList.ColorDepth = ColorDepth.Depth32Bit

		_ApplicationImageList.Images.Add("Success", GetIcon("Export Status - Success 16 (Symbol Check).png"))
		_ApplicationImageList.Images.Add("Failed", GetIcon("Export Status - Failed 16 (Symbol Error).png"))

	End Sub

End Class
