' Part of the configuration form that tests the MYOB and CW connections on background workers,
' checks the export settings before a save, and acts as the company-file view for a presenter that
' loads library files. Each worker hands back a result, and the completion handlers turn it into
' colours, status text and the _TestConnectionPassed flag. ValidateMyobExportSetting requires that
' flag, along with the CW flag, before the configuration can be saved. Edits to the network
' address, port, user name or password clear the flag, and edits to the address or port also ask
' the presenter to reload the library list. The flags _IsReadConfig, _IsLoadingCompanyFiles and
' _IsRefreshingSelectedCompanyFile are raised around programmatic changes, so that change handlers
' fired by those changes return early instead of resetting state or starting another reload.
#Region "Imports"

Imports System.ComponentModel
Imports System.IO

Imports VelriRen.MyobLiveIntegration.MYOBLive.Views
Imports VelriRen.MyobLiveIntegration.MYOBLive.Presenters
Imports VelriRen.MyobLiveIntegration.MYOBLive.Tasks
Imports VelriRen.MyobLiveIntegration.MYOBLive.Helpers
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.CW

Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Utility
Imports VelriRen.MyobLiveIntegration.BLL.Helper

#End Region

Partial Public Class frmConfiguration
    Inherits Form

    Implements ICompanyFileView

#Region "Variables"

#End Region

#Region "CW Testing"

#Region "Events"

    ''' <summary>
    ''' Handles each progress report from bgwCWTesting. The report's UserState is cast to a string
    ''' and shown as the CW connection status, so every report replaces the label text.
    ''' </summary>
    Private Sub bgwCWTesting_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwCWTesting.ProgressChanged
        ' Only a report of exactly 10 percent switches tmeCWTesting on. The timer then stays on
        ' until the completion handler turns it off.
        If e.ProgressPercentage = 10 Then
            tmeCWTesting.Enabled = True
        End If
        Dim status As String = CStr(e.UserState)
        lblCWConnectionStatus.Text = status
    End Sub

    Private Sub bgwCWTesting_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCWTesting.RunWorkerCompleted
        ' The worker's result is an error text, and an empty string means success. A Nothing
        ' result also takes the success branch, because VB's string = treats Nothing as equal to
        ' String.Empty.
        Dim testStatus As String = CStr(e.Result)
        If testStatus = String.Empty Then
            lblCWConnectionStatus.Appearance.ForeColor = Color.Green
            txtVelriRenConnectionResult.Appearance.ForeColor = Color.Green
            btnCWError.Visible = False
            btnCWErrorCopy.Visible = False
            erpCWConnection.Clear()
            '' Display Result.
            txtVelriRenConnectionResult.Text &= "Connection completed successfully."
            txtVelriRenConnectionResult.Text &= Environment.NewLine & _pingReport

        ElseIf lblCWConnectionStatus.Text = "Connection failed." Then
            lblCWConnectionStatus.Appearance.ForeColor = Color.Red
            txtVelriRenConnectionResult.Appearance.ForeColor = Color.Red
            txtVelriRenConnectionResult.Text &= _pingReport
            ' The error text is handed to the status setter before the error and copy buttons are
            ' made visible.
            SetErrorStatusVelriRen(testStatus)
            btnCWError.Visible = True
            btnCWErrorCopy.Visible = True
        End If
        ' These steps run on every outcome: the timer started by the 10 percent report stops, the
        ' CW test controls are enabled again, and the wait cursor is cleared.
        tmeCWTesting.Enabled = False
        EnableCWTestConnectionControl(True)
        Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

#End Region

#End Region

#Region "MYOB Util"

#Region "Variable"

#End Region

#Region "Helpers"
    Private Sub bgwMYOBTest_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwMYOBTest.DoWork
    End Sub

    ''' <summary>
    ''' Success needs both an empty ErrorMessage and a valid license entity. On success the entity
    ''' is kept in _MyobLicenseValidation, btnUpdateLicense is enabled, and tsConfig is shown only
    ''' when IsMultiConfig is set.
    ''' </summary>
    Private Sub bgwMYOBTest_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwMYOBTest.RunWorkerCompleted
        Dim result As MYOBTestResult = CType(e.Result, MYOBTestResult)
        ' AndAlso short-circuits, so the license entity is read only when ErrorMessage is empty. A
        ' Nothing ErrorMessage also passes, because VB's = treats it like an empty string.
        If result.ErrorMessage = String.Empty AndAlso result.MyobLicenseValidationEntity.IsValid Then
            lblMYOBConnectionStatus.Text = "Connection completed successfully."
            lblMYOBConnectionStatus.Appearance.ForeColor = Color.Green
            txtMYOBConnectionResult.Appearance.ForeColor = Color.Green
            txtMYOBConnectionResult.Text = "Connection completed successfully."
            _TestConnectionPassed = True
            btnUpdateLicense.Enabled = True
            _MyobLicenseValidation = result.MyobLicenseValidationEntity
            tsConfig.Visible = result.MyobLicenseValidationEntity.IsMultiConfig
            _TestLicense = True
            btnMYOBError.Visible = False
            btnMYOBErrorCopy.Visible = False
        Else
            ' Any failure hides tsConfig and clears _TestConnectionPassed, so
            ' ValidateMyobExportSetting refuses a save until a later test passes.
            tsConfig.Visible = False
            _TestConnectionPassed = False
            SetErrorStatusMYOB(result)
            btnMYOBError.Visible = True
            btnMYOBErrorCopy.Visible = True
        End If
        ' Runs on both outcomes and hands the test controls back to the user.
        Me.Cursor = Cursors.Arrow
        EnableMYOBTestConnectionControl(True)
    End Sub
    ''' <summary>
    ''' Collects every problem in the settings into one string, one message per line, each ending in
    ''' Environment.NewLine. An empty return means the settings are valid. Every check runs, so, for
    ''' example, a blank GST code with no Export Sales choice returns two lines rather than stopping
    ''' at the first. The last checks cover both connection tests and the chosen library file.
    ''' </summary>
    Private Function ValidateMyobExportSetting() As String
        Dim myobValidation As String = String.Empty
        Dim errorString As New Text.StringBuilder
        ' Tax code boxes are compared with String.Empty without trimming, so a box holding only
        ' spaces passes these four checks.
        If txtMYOBTaxExemptCode.Text = String.Empty Then
            errorString.Append("MYOB Tax Exempt Code is not entered." & Environment.NewLine)
        End If
        If txtMYOBGSTTaxCode.Text = String.Empty Then
            errorString.Append("MYOB GST Tax Code is not entered." & Environment.NewLine)
        End If
        If txtMYOBTaxCodeWhenBought.Text = String.Empty Then
            errorString.Append("MYOB Tax Code When Bought is not entered." & Environment.NewLine)
        End If
        If txtMYOBTaxCodeWhenSold.Text = String.Empty Then
            errorString.Append("MYOB Tax Code When Sold is not entered." & Environment.NewLine)
        End If
        ' Each combo check looks only at whether Value is Nothing; any chosen value passes.
        If cboExportSales.Value Is Nothing Then
            errorString.Append("Export Sales setting not selected." & Environment.NewLine)
        End If
        If cboExportExpenses.Value Is Nothing Then
            errorString.Append("Export Expenses setting not selected." & Environment.NewLine)
        End If
        If cboExportPurchases.Value Is Nothing Then
            errorString.Append("Export Purchases setting not selected." & Environment.NewLine)
        End If
        If cboDeliveryStatus.Value Is Nothing Then
            errorString.Append("Invoice Delivery Status setting not selected." & Environment.NewLine)
        End If
        If cboExpenseDeliveryStatus.Value Is Nothing Then
            errorString.Append("Expense Delivery Status setting not selected." & Environment.NewLine)
        End If
        If cboPurchaseDeliveryStatus.Value Is Nothing Then
            errorString.Append("Purchase Delivery Status setting not selected." & Environment.NewLine)
        End If
        If cboInvoiceExportOptions.Value Is Nothing Then
            errorString.Append("Layout for Export Invoice Option setting not selected." & Environment.NewLine)
        End If
        If cboExpenseExportOptions.Value Is Nothing Then
            errorString.Append("Layout for Export Expense Option setting not selected." & Environment.NewLine)
        End If
        If cboPurchaseExportOptions.Value Is Nothing Then
            errorString.Append("Layout for Export Purchase Option setting not selected." & Environment.NewLine)
        End If
        If Not IsValidProjectDelimiter(txtProjectNameDelima.Text) Then
            errorString.Append("Project Name Delimiter is not valid. It must be a wildcard character." & Environment.NewLine)
        End If
        ' The format text is checked by building a JobNumberColumns from it and reading IsValid;
        ' the instance is not kept.
        Dim jobNumberFormat = New JobNumberColumns(txtJobNumberFormat.Text)
        If Not jobNumberFormat.IsValid Then
            errorString.Append("Job Number Format is not valid." & Environment.NewLine)
        End If
        ' A Category option must be chosen. The text box is required only when the option is
        ' UseWithText, matched ignoring case, and because it is trimmed first, text of only spaces
        ' counts as empty.
        If optCategory.Value Is Nothing Then
            errorString.Append("A Category option has not been selected." & Environment.NewLine)
        ElseIf String.Compare(optCategory.Value.ToString, "UseWithText", True) = 0 Then
            If String.IsNullOrEmpty(txtCategoryText.Text.Trim) Then
                errorString.Append("A Category is not entered." & Environment.NewLine)
            End If
        End If

        If optPurchaseOrderDateOption.Value Is Nothing Then
            errorString.Append("A Purchase Order Date option is not selected." & Environment.NewLine)
        End If
        ' _TestConnectionPassed is set by the MYOB test completion handlers and cleared by edits
        ' to connection fields, so an edit made after a passing test forces a new test before
        ' saving.
        If Not _TestConnectionPassed Then
            errorString.Append("Unable to save configuration until a Test Connection with MYOB has been made." & Environment.NewLine)
        End If

        If Not _TestCWConnectionPassed Then
            errorString.Append("Unable to save configuration until a Test Connection with VelriRen has been made." & Environment.NewLine)
        End If

        ' Both tax option combos sit on the Tax preferences tab, which the messages name so the
        ' user knows where to look.
        If cboTaxPurchaseOptions.Value Is Nothing Then
            errorString.Append("Unable to save configuration until you have selected a Tax puchasing option (Tax preferences tab)." & Environment.NewLine)
        End If

        If cboTaxExpenseOptions.Value Is Nothing Then
            errorString.Append("Unable to save configuration until you have selected a Tax Expense option (Tax preferences tab)." & Environment.NewLine)
        End If

        ' Empty text skips this check. Non-numeric text adds its own message.
        If Not String.IsNullOrEmpty(txtTimerRunInterval.Text) Then
            Dim timerInterval As Integer
            If Not Integer.TryParse(txtTimerRunInterval.Text, timerInterval) Then
                errorString.Append("Timer interval is not a valid number." & Environment.NewLine)
            ElseIf timerInterval > 1440 Then
                errorString.Append("Timer interval should not exceed 1440" & Environment.NewLine)
            End If
        End If

        ' SelectedLibraryFile falls back to a fresh CompanyFile when no list item matches. This
        ' check rejects any selection whose Id is Guid.Empty.
        If SelectedLibraryFile.Id.Equals(Guid.Empty) Then
            errorString.Append("An MYOB Company File is required." & Environment.NewLine)
        End If

        ' The message is an empty string when nothing was appended, which the caller treats as
        ' valid.
        myobValidation = errorString.ToString

        Return myobValidation
    End Function

    ''' <summary>
    ''' Finds the log file path in log4net's repository. The first appender that is a FileAppender
    ''' and is named "FileAppender", in any letter case, is used. If none matches, an
    ''' ApplicationException is thrown instead of returning Nothing, so callers must be ready to
    ''' catch it.
    ''' </summary>
    Private Function GetLogfile() As FileInfo
        Dim rep = log4net.LogManager.GetRepository()
        For Each appender As log4net.Appender.IAppender In rep.GetAppenders
            If TypeOf appender Is log4net.Appender.FileAppender AndAlso
               String.Equals(appender.Name, "FileAppender", StringComparison.CurrentCultureIgnoreCase) Then
                Return New FileInfo(CType(appender, log4net.Appender.FileAppender).File)
            End If
        Next
        Throw New ApplicationException("Unable to find FileAppender logger.")
    End Function
#End Region

    ''' <summary>
    ''' Enables the category text box only for UseWithText and disables it for DoNotUse. Both sides
    ''' are uppercased, so the case of the option value does not matter, and any other value leaves
    ''' the box's enabled state unchanged.
    ''' </summary>
    Private Sub optCategory_ValueChanged(sender As Object, e As EventArgs) Handles optCategory.ValueChanged
        Dim selection As String = Me.optCategory.Value.ToString.ToUpper
        If selection = "DoNotUse".ToUpper Then
            txtCategoryText.Enabled = False
        ElseIf selection = "UseWithText".ToUpper Then
            txtCategoryText.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as the category option to the location text box.
    ''' </summary>
    Private Sub optLocation_ValueChanged(sender As Object, e As EventArgs) Handles optLocation.ValueChanged
        Dim selection As String = Me.optLocation.Value.ToString.ToUpper
        If selection = "DoNotUse".ToUpper Then
            Me.txtLocationText.Enabled = False
        ElseIf selection = "UseWithText".ToUpper Then
            Me.txtLocationText.Enabled = True
        End If
    End Sub

#End Region

#Region "Helper"

    ''' <summary>
    ''' The mapping button is shown only while the payment-term box is ticked.
    ''' </summary>
    Private Sub chkIsUsePaymentTerm_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsUsePaymentTerm.CheckedChanged
        If chkIsUsePaymentTerm.Checked = True Then
            btnPaymentTerm.Visible = True
        Else
            btnPaymentTerm.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the payment-term mapping dialog modally. Nothing is read back from it here once it
    ''' closes.
    ''' </summary>
    Private Sub btnPaymentTerm_Click(sender As Object, e As EventArgs) Handles btnPaymentTerm.Click
        Dim paymentTermMapping = New frmPaymentTermMapping
        paymentTermMapping.ShowDialog()
    End Sub

#End Region

#Region "MYOB Live Library Combobox"

    ''' <summary>
    ''' IsDirty exposes _IsNetworkAddressDirty to the view interface. The address and port
    ''' EditValueChanging handlers set it, and the MYOB live test completion clears it.
    ''' </summary>
    Public Property IsDirty As Boolean Implements ICompanyFileView.IsDirty
        Set(value As Boolean)
            _IsNetworkAddressDirty = value
        End Set
        Get
            Return _IsNetworkAddressDirty
        End Get
    End Property

    ''' <summary>
    ''' Setting the list stores it in _allLibraryFiles, so that SelectedLibraryFile and the combo's
    ''' change handler can match items against it. The combo is then rebound, and the entry whose Id
    ''' equals the current CompanyFile's AccountRightLiveCompanyFileId is reselected.
    ''' </summary>
    Public WriteOnly Property FilesInLibrary As List(Of CompanyFile) Implements ICompanyFileView.FilesInLibrary
        Set(value As List(Of CompanyFile))
            '' Assign new List
            _allLibraryFiles = value
            '' Clear current Data
            companyFileCombobox.Clear()
            '' Assign new List
            companyFileCombobox.DataSource = value
            '' Select previously selected file
            Dim selectedItem As CompanyFile = (From c In value Where c.Id = CompanyFile.AccountRightLiveCompanyFileId).FirstOrDefault
            ' If no entry matches, FirstOrDefault gives Nothing and IndexOf returns -1, which
            ' leaves the combo with no selection. With three files where the saved Id belongs to
            ' the second, the index is 1.
            companyFileCombobox.SelectedIndex = value.IndexOf(selectedItem)
        End Set
    End Property

    Public WriteOnly Property MyobVersions As List(Of MyobVersion) Implements ICompanyFileView.MyobVersions
        Set(value As List(Of MyobVersion))
            ' The versions go only to myobLibraryFileBindingSource; this property keeps no copy of
            ' its own.
            myobLibraryFileBindingSource.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the company file in _companyFile and rebinds companyFileBindingSource to it. The
    ''' handlers in this file then change that same instance's properties in place.
    ''' </summary>
    Public Property CompanyFile As MyobCompanyFile Implements ICompanyFileView.CompanyFile
        Set(value As MyobCompanyFile)
            _companyFile = value
            companyFileBindingSource.DataSource = _companyFile
        End Set
        Get
            Return _companyFile
        End Get
    End Property

    ''' <summary>
    ''' Matches the combo's current list object to _allLibraryFiles by reference (Is), not by Id. A
    ''' fresh CompanyFile is returned when Find finds nothing, and also when any exception is
    ''' raised, such as when there is no selected item or no stored list.
    ''' </summary>
    Public ReadOnly Property SelectedLibraryFile As CompanyFile Implements ICompanyFileView.SelectedLibraryFile
        Get
            Dim selectedCompanyFile As New CompanyFile
            Try
                selectedCompanyFile = If(_allLibraryFiles.Find(Function(f) f Is companyFileCombobox.SelectedItem.ListObject), selectedCompanyFile)
            Catch ex As Exception

            End Try
            Return selectedCompanyFile
        End Get
    End Property

    ''' <summary>
    ''' Shows a single message in the combo by binding a one-item list whose Name and LibraryPath
    ''' are that message. CompanyFile is reset while _IsRefreshingSelectedCompanyFile is raised, so
    ''' change handlers fired by the reset return early.
    ''' </summary>
    Public Sub SetLibraryFilesSingleStatus(message As String) Implements ICompanyFileView.SetLibraryFilesSingleStatus
        Dim config As New Configuration
        Dim companyFiles As New List(Of CompanyFile)
        companyFiles.Add(New CompanyFile() With {.Name = message, .LibraryPath = message})

        companyFileCombobox.DataSource = companyFiles
        _IsRefreshingSelectedCompanyFile = True
        CompanyFile.ResetValues()

        config.LibraryServer = networkAddressTextbox.Text
        _IsRefreshingSelectedCompanyFile = False

        ' LibraryServer is assigned after ResetValues, so the reset does not wipe the typed
        ' network address.
        CompanyFile.LibraryServer = config.LibraryServer

        ' Selecting index 0 shows the message item as the combo's value.
        companyFileCombobox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' While this is True, the combo's value handler returns early, and the user name and password
    ''' handlers leave _TestConnectionPassed alone.
    ''' </summary>
    Public WriteOnly Property ShowBusySearchingForCompanyFiles As Boolean Implements ICompanyFileView.ShowBusySearchingForCompanyFiles
        Set(value As Boolean)
            _IsLoadingCompanyFiles = value
        End Set
    End Property

#Region "ICompanyFileView Event Handlers"

    Public Event MyobFileCancelled As EventHandler Implements ICompanyFileView.MyobFileCancelled
    Public Event MyobFileSaved As EventHandler Implements ICompanyFileView.MyobFileSaved

#End Region

    Public Property Name As String Implements ICompanyFileView.Name
        Set(ByVal value As String)
        End Set
        Get
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Validates the connection fields through the presenter before any background work. A failure
    ''' shows the message in the result box and in the status icon's tooltip, then returns without
    ''' starting the worker. Refresh repaints the form so "Attempting Connection..." is visible
    ''' before the validation call runs.
    ''' </summary>
    Private Sub testMyobConnectionButton_Click(sender As Object, e As EventArgs) Handles testMyobConnectionButton.Click
        txtMYOBConnectionResult.ForeColor = Color.Orange
        txtMYOBConnectionResult.Text = "Attempting Connection..."
        Refresh()

        '' Validate properties For blank And invalid data
        Dim myobValidationResult As TaskValidationResult = _presenter.MyobConnectionPropertiesValidation()
        If Not myobValidationResult.Successful Then
            myobConnectionStatusIcon.Visible = True
            txtMYOBConnectionResult.ForeColor = Color.Tomato
            txtMYOBConnectionResult.Text = String.Format("Failed: {0}", myobValidationResult.ErrorMessage)
            configurationToolTipController.SetToolTip(myobConnectionStatusIcon, myobValidationResult.ErrorMessage)
            Return
        End If

        ' The button stays disabled until the completion handler enables it again. This keeps
        ' RunWorkerAsync from being called while the worker is busy, which would throw.
        testMyobConnectionButton.Enabled = False
        Refresh()

        '' BW For establishing MYOB Connection 
        bgwMYOBLiveTest.RunWorkerAsync()
    End Sub

    Private Sub bgwMYOBLiveTest_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwMYOBLiveTest.DoWork
        ' Runs on a worker thread. The presenter's connection result is passed back unchanged
        ' through e.Result.
        e.Result = _presenter.ConnectToMyob()
    End Sub

    Private Sub bgwMYOBLiveTest_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwMYOBLiveTest.RunWorkerCompleted
        ' Only a TaskValidationResult is acted on. Any other result type skips both branches, but
        ' the dirty flag is still cleared and the button is still enabled again.
        If TypeOf e.Result Is TaskValidationResult Then
            Dim createConnectionResult As TaskValidationResult = CType(e.Result, TaskValidationResult)
            If createConnectionResult.Successful Then
                myobConnectionStatusIcon.Visible = False
                txtMYOBConnectionResult.ForeColor = Color.Green
                txtMYOBConnectionResult.Text = "Connection Succeeded"
                _TestConnectionPassed = True
                btnMYOBError.Visible = False
                btnMYOBErrorCopy.Visible = False
            Else
                myobConnectionStatusIcon.Visible = True
                txtMYOBConnectionResult.ForeColor = Color.Red
                txtMYOBConnectionResult.Text = String.Format("Connection Failed - {0}",
                                               createConnectionResult.ErrorMessage)
                configurationToolTipController.SetToolTip(myobConnectionStatusIcon, createConnectionResult.ErrorMessage)
                _TestConnectionPassed = False
                btnMYOBError.Visible = True
                btnMYOBErrorCopy.Visible = True
                ' The error text is also kept in btnMYOBError.Tag as well as in the tooltip.
                btnMYOBError.Tag = createConnectionResult.ErrorMessage
            End If
        End If
        ' The dirty flag is cleared after every completed test, so a later Validated event on the
        ' address or port will not reload the library unless the text is edited again.
        _IsNetworkAddressDirty = False
        testMyobConnectionButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Unticking the cloud box logs off first. The local address controls are then shown for local
    ''' mode and hidden for cloud, and the choice is written to CompanyFile.UsingCloud. The library
    ''' list is reloaded unless the change came from reading the configuration.
    ''' </summary>
    Private Sub useCloudCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles useCloudCheckbox.CheckedChanged
        If Not useCloudCheckbox.Checked Then
            LogOffCloud()
        End If

        ShowLocalSettings(Not useCloudCheckbox.Checked)

        CompanyFile.UsingCloud = useCloudCheckbox.Checked

        If Not _IsReadConfig Then
            _presenter.LoadFilesInLibraryAsync()
        End If
    End Sub

    ''' <summary>
    ''' The port box needs both local mode and a ticked port checkbox. The cloud log-off button is
    ''' visible exactly when the local controls are hidden.
    ''' </summary>
    Private Sub ShowLocalSettings(show As Boolean)
        networkAddressLabel.Visible = show
        networkAddressTextbox.Visible = show
        networkAddressExplanationIcon.Visible = show
        specifyPortCheckbox.Visible = show
        portNoTextbox.Visible = If(show, specifyPortCheckbox.Checked, False)
        logOffCloudButton.Visible = Not show
    End Sub

    ''' <summary>
    ''' Focus moves to the port box as it appears, so the user can type at once.
    ''' </summary>
    Private Sub specifyPortCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles specifyPortCheckbox.CheckedChanged
        portNoTextbox.Visible = specifyPortCheckbox.Checked
        If specifyPortCheckbox.Checked Then
            portNoTextbox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Marks the address as dirty on any user edit. Edits made while a saved configuration is being
    ''' read are skipped, so loading does not count as a change.
    ''' </summary>
    Private Sub portNoTextbox_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles portNoTextbox.EditValueChanging
        If _IsReadConfig Then Return

        _IsNetworkAddressDirty = True
    End Sub

    Private Sub portNoTextbox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles portNoTextbox.Validating
        ' An empty, zero or non-numeric port falls back to 8080.
        Dim portNo As Integer
        ' OrElse stops at the first true test, so TryParse is not attempted on empty text. Any
        ' other parsed number, such as 9000 or -1, is not written to LibraryServerPort here.
        If String.IsNullOrEmpty(portNoTextbox.Text) OrElse Not Integer.TryParse(portNoTextbox.Text, portNo) OrElse portNo = 0 Then
            CompanyFile.LibraryServerPort = MYOBLive.Constants.DefaultLocalAccountRightLivePort
        End If
    End Sub

    ''' <summary>
    ''' After a dirty edit, the test flag is cleared and the presenter reloads the library files
    ''' asynchronously, unless a company-file refresh is under way.
    ''' </summary>
    Private Sub portNoTextbox_Validated(sender As Object, e As EventArgs) Handles portNoTextbox.Validated
        If _IsReadConfig Then Return

        If IsDirty Then
            _TestConnectionPassed = False

            If Not _IsRefreshingSelectedCompanyFile Then
                _presenter.LoadFilesInLibraryAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same dirty marking as the port box, for the network address.
    ''' </summary>
    Private Sub networkAddressTextbox_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles networkAddressTextbox.EditValueChanging
        If _IsReadConfig Then Return

        _IsNetworkAddressDirty = True
    End Sub

    Private Sub networkAddressTextbox_Validating(sender As Object, e As EventArgs) Handles networkAddressTextbox.Validating
    End Sub

    ''' <summary>
    ''' Applies the same rule as the port box: a dirty address clears the test flag and triggers a
    ''' reload, except during config reads or refreshes.
    ''' </summary>
    Private Sub networkAddressTextbox_Validated(sender As Object, e As EventArgs) Handles networkAddressTextbox.Validated
        If _IsReadConfig Then Return

        If IsDirty Then
            _TestConnectionPassed = False

            If Not _IsRefreshingSelectedCompanyFile Then
                _presenter.LoadFilesInLibraryAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen library file into CompanyFile. The handler returns early while config is
    ''' being read, while files are loading, or while a refresh is under way. Any other change
    ''' clears _TestConnectionPassed, so a newly chosen file needs a new test before saving.
    ''' </summary>
    Private Sub companyFileCombobox_ValueChanged(sender As Object, e As EventArgs) Handles companyFileCombobox.ValueChanged
        Dim config As New Configuration
        If _IsReadConfig Then
            Exit Sub
        End If

        If _IsLoadingCompanyFiles Then
            Exit Sub
        End If

        If _IsRefreshingSelectedCompanyFile Then Exit Sub

        _TestConnectionPassed = False

        ' With no selection, a selection with an empty Id, or an Id not found in _allLibraryFiles,
        ' CompanyFile is reset. The refresh flag is raised during the reset so that handlers fired
        ' by it return early.
        If companyFileCombobox.SelectedItem Is Nothing Then
            _IsRefreshingSelectedCompanyFile = True
            CompanyFile.ResetValues()
            config.LibraryServer = networkAddressTextbox.Text
            _IsRefreshingSelectedCompanyFile = False
            Return
        End If

        Dim selectedCompanyFile As CompanyFile = CType(companyFileCombobox.SelectedItem.ListObject, CompanyFile)

        If selectedCompanyFile Is Nothing OrElse
           _allLibraryFiles Is Nothing OrElse
           selectedCompanyFile.Id.Equals(Guid.Empty) Then

            ''No company file is currently selected
            _IsRefreshingSelectedCompanyFile = True
            CompanyFile.ResetValues()
            config.LibraryServer = networkAddressTextbox.Text
            _IsRefreshingSelectedCompanyFile = False
            Exit Sub
        End If

        ' Matches by Id against _allLibraryFiles, so an item that is not in the stored list is
        ' treated like no selection.
        Dim selectedLibraryCompanyFile As CompanyFile = (From cf In _allLibraryFiles Where cf.Id = selectedCompanyFile.Id).FirstOrDefault

        If selectedLibraryCompanyFile Is Nothing Then

            ''Unable to retrieve selected file from AllLibraryFiles - this probably indicates a problem with connecting to the MYOB library.
            '' or the user is trying to specify the Offline File (stored locally)
            _IsRefreshingSelectedCompanyFile = True
            CompanyFile.ResetValues()
            config.LibraryServer = networkAddressTextbox.Text
            _IsRefreshingSelectedCompanyFile = False
            Exit Sub
        End If

        ' Both flags are raised while the fields are copied, so any handler fired by these writes
        ' returns early instead of clearing state or reloading.
        _IsRefreshingSelectedCompanyFile = True
        _IsReadConfig = True
        CompanyFile.AccountRightLiveCompanyFileId = selectedLibraryCompanyFile.Id
        CompanyFile.CompanyName = selectedLibraryCompanyFile.Name
        CompanyFile.Scheme = selectedLibraryCompanyFile.Uri.Scheme

        If Not String.IsNullOrEmpty(networkAddressTextbox.Text) Then
            '' Use networkaddres if provided (installation is not in the cloud)
            CompanyFile.LibraryServer = networkAddressTextbox.Text
        Else
            '' Use the Library Serve hostname returned by the MYOB Library
            CompanyFile.LibraryServer = selectedLibraryCompanyFile.Uri.Host
        End If

        ' The port always comes from the library Uri, even when a typed network address is kept as
        ' the server. For example, a file whose Uri uses port 45000 sets LibraryServerPort to
        ' 45000. Both path fields receive the file's Name.
        CompanyFile.LibraryServerPort = selectedLibraryCompanyFile.Uri.Port
        CompanyFile.MyobApplicationPath = selectedLibraryCompanyFile.Name
        CompanyFile.MyobCompanyFilePath = selectedLibraryCompanyFile.Name
        _IsReadConfig = False
        _IsRefreshingSelectedCompanyFile = False

    End Sub

    ''' <summary>
    ''' Credential edits clear the test flag, except while config is being read or files are
    ''' loading.
    ''' </summary>
    Private Sub myobUsernameTextbox_EditValueChanged(sender As Object, e As EventArgs) Handles myobUsernameTextbox.EditValueChanged
        If _IsReadConfig Then Return
        If Not _IsLoadingCompanyFiles Then
            _TestConnectionPassed = False
        End If
    End Sub

    Private Sub myobPasswordTextbox_EditValueChanged(sender As Object, e As EventArgs) Handles myobPasswordTextbox.EditValueChanged
        If _IsReadConfig Then Return
        If Not _IsLoadingCompanyFiles Then
            _TestConnectionPassed = False
        End If
    End Sub

    Private Sub logOffCloudButton_Click(sender As Object, e As EventArgs) Handles logOffCloudButton.Click
        LogOffCloud()
    End Sub

    ''' <summary>
    ''' Logs off through MyobNetLibraryLoader, drops the cloud token, re-initialises the presenter,
    ''' and empties the combo and the result text. It then resets CompanyFile under the refresh flag
    ''' and unticks the cloud box. When called from an unticked cloud box, the final Checked = False
    ''' changes nothing and raises no second event.
    ''' </summary>
    Private Sub LogOffCloud()
        Dim myobLibraryLoader = New MyobNetLibraryLoader
        myobLibraryLoader.LogOff()

        CompanyFile.CloudTokenData = Nothing

        _presenter.Initialise()

        '' Clear all file in the combo
        companyFileCombobox.Clear()
        companyFileCombobox.DataSource = Nothing

        '' remove the test connection message
        txtMYOBConnectionResult.Text = String.Empty

        _IsRefreshingSelectedCompanyFile = True
        CompanyFile.ResetValues()
        _IsRefreshingSelectedCompanyFile = False

        '' Reset checkbox selection
        useCloudCheckbox.Checked = False

    End Sub

#Region "Integration Preference-Tax Preferences"
    ''' <summary>
    ''' The freight checkbox shows only for TaxInclusive or TaxExclusive, compared case-sensitively.
    ''' Or evaluates both sides, so Value.ToString runs twice.
    ''' </summary>
    Private Sub cboTaxPurchaseOptions_ValueChanged(sender As Object, e As EventArgs) Handles cboTaxPurchaseOptions.ValueChanged
        chkIsTaxProcurementFreight.Visible = cboTaxPurchaseOptions.Value.ToString.Equals("TaxInclusive") _
                                         Or cboTaxPurchaseOptions.Value.ToString.Equals("TaxExclusive")
    End Sub

    ''' <summary>
    ''' Opens the tax preferences help article with Process.Start. All three tax help links open the
    ''' same article.
    ''' </summary>
    Private Sub lnkTaxPreferencesHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTaxPreferencesHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222232-tax-preferences")
        Process.Start(startInfo)
    End Sub

    Private Sub lnkTaxCodeNewItemsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTaxCodeNewItemsHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222232-tax-preferences")
        Process.Start(startInfo)
    End Sub

    Private Sub lnkTaxCodesForTransactionsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTaxCodesForTransactionsHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222232-tax-preferences")
        Process.Start(startInfo)
    End Sub
#End Region

#Region "Integration Preference-Payment Terms"
    ''' <summary>
    ''' Opens the payment terms help article with Process.Start.
    ''' </summary>
    Private Sub lnkPaymentTermsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPaymentTermsHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222402-payment-terms")
        Process.Start(startInfo)
    End Sub

#End Region

#Region "Integration Preference - Item Categories"
    ''' <summary>
    ''' Opens the categories help article with Process.Start.
    ''' </summary>
    Private Sub lnkCategoriesHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCategoriesHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222231-myob-categories")
        Process.Start(startInfo)
    End Sub
#End Region

#Region "Integration Preference - Myob Jobs"
    ''' <summary>
    ''' Opens the jobs help article with Process.Start.
    ''' </summary>
    Private Sub lnkJobHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkJobHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222230-myob-jobs")
        Process.Start(startInfo)
    End Sub

#End Region

#Region "Integration Preference - Document Delivery Status"
    ''' <summary>
    ''' Opens the document delivery status help article with Process.Start.
    ''' </summary>
    Private Sub lnkExportSalesAsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkExportSalesAsHelp.LinkClicked
        Dim startInfo As New ProcessStartInfo("http://support.example/solution/articles/222228-document-status-for-exported-sales-and-purchases-invoice-bill-quote-order")
        Process.Start(startInfo)
    End Sub

#End Region

End Class
