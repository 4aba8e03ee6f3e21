Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.optSupplierInvoiceNumberOption = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.UltraLabel94 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkPurchaseOrderLookup = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsBillReportable = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lnkInvoiceIdLookup = New System.Windows.Forms.LinkLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtInvoiceIdLookupMonths = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkInvoiceIdLookup = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.lnkInvoiceDetailOptionHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkPurchaseLayoutHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkExpenseLayoutHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkSaleLayoutHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkExportPurchasesAsHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkExportExpensesAsHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkExportSalesAsHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkJobHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkCategoriesHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkPaymentTermsHelp = New System.Windows.Forms.LinkLabel()
        Me.UltraLabel72 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnPaymentTerm = New Infragistics.Win.Misc.UltraButton()
        Me.chkIsUsePaymentTerm = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.UltraLabel59 = New Infragistics.Win.Misc.UltraLabel()
        Me.optPurchaseOrderDateOption = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.UltraLabel66 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.UltraLabel65 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtProjectNameDelima = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtJobNumberFormat = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCategoryText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.optCategory = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.UltraLabel63 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboPurchaseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboInvoiceDetailOption = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboExpenseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboInvoiceExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel73 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel71 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel70 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel69 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkTruncatePurchaseNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTruncateInvoiceNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboExpenseDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel62 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboExportExpenses = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel64 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboPurchaseDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel31 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UltraLabel30 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboExportSales = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboExportPurchases = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblExportPurchases = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraComboEditor6 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel74 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel80 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraButton4 = New Infragistics.Win.Misc.UltraButton()
        Me.ilst16 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraComboEditor7 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel84 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel85 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraButton6 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraButton7 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTextEditor18 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel88 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel89 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkTruncateItemDescription = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkIsAddMYOBEmployeeAsSupplierCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTruncateCardId = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtSupplierCardPrefix = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel35 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel()
        Me.optProductID = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsAddMYOBItems = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsAddMYOBSupplierCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsAddMYOBCustomerCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsUpdateMYOBCustomerCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsUpdateMYOBSupplierCard = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsUpdateMYOBItems = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lnkTaxCodesForTransactionsHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkTaxCodeNewItemsHelp = New System.Windows.Forms.LinkLabel()
        Me.lnkTaxPreferencesHelp = New System.Windows.Forms.LinkLabel()
        Me.UltraLabel61 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboTaxPurchaseOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboTaxExpenseOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsTaxProcurementFreight = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraLabel32 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMYOBTaxExemptCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.uneTaxRate = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtMYOBTaxCodeWhenSold = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMYOBTaxCodeWhenBought = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMYOBGSTTaxCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtPurchaseLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSaleLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsUseLocation = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel93 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkRemoveTrailingZeros = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.UltraLabel68 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lnkSalesTerritoryHelp = New System.Windows.Forms.LinkLabel()
        Me.UltraLabel79 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLocationText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.optLocation = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.UltraLabel60 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnMYOBError = New System.Windows.Forms.Button()
        Me.btnMYOBErrorCopy = New System.Windows.Forms.Button()
        Me.btnCWError = New System.Windows.Forms.Button()
        Me.btnCWErrorCopy = New System.Windows.Forms.Button()
        Me.txtCWPrivateKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCWPublicKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.gbAPI = New System.Windows.Forms.GroupBox()
        Me.rdoAPIVersion3_0 = New System.Windows.Forms.RadioButton()
        Me.lblAPIWarning = New Infragistics.Win.Misc.UltraLabel()
        Me.lnlblAPIVersion = New System.Windows.Forms.LinkLabel()
        Me.rdoAPIVersion2_5 = New System.Windows.Forms.RadioButton()
        Me.rdoAPIVersion1_0 = New System.Windows.Forms.RadioButton()
        Me.programUpdater = New wyDay.Controls.AutomaticUpdater()
        Me.lblMYOBConnectionStatus = New Infragistics.Win.Misc.UltraLabel()
        Me.logOffCloudButton = New Infragistics.Win.Misc.UltraButton()
        Me.companyFileCombobox = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.specifyPortCheckbox = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.useCloudCheckbox = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.networkAddressExplanationIcon = New System.Windows.Forms.PictureBox()
        Me.myobConnectionStatusIcon = New System.Windows.Forms.PictureBox()
        Me.testMyobConnectionButton = New Infragistics.Win.Misc.UltraButton()
        Me.lblMYOBConnectionResult = New System.Windows.Forms.Label()
        Me.myobPasswordTextbox = New DevExpress.XtraEditors.TextEdit()
        Me.companyFileBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.myobUsernameTextbox = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.portNoTextbox = New DevExpress.XtraEditors.TextEdit()
        Me.networkAddressTextbox = New DevExpress.XtraEditors.TextEdit()
        Me.networkAddressLabel = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtVelriRenConnectionResult = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblVelriRenConnectionResult = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCWConnectionStatus = New Infragistics.Win.Misc.UltraLabel()
        Me.btnTestConnectionCW = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMYOBConnectionResult = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblPassword = New Infragistics.Win.Misc.UltraLabel()
        Me.lblUsername = New Infragistics.Win.Misc.UltraLabel()
        Me.btnUpdateLicense = New Infragistics.Win.Misc.UltraButton()
        Me.txtCWCompanyID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCWSite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.utcExportSettings = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkCombineInvoices = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.UltraLabel95 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnTestEmail = New System.Windows.Forms.Button()
        Me.txtEmailToFullName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel90 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkTimerEmailCheck = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel77 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTimerRunInterval = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel76 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailSubject = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel78 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailToEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel81 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailFromName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel82 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailFromEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel83 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailPort = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel86 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailSMTP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel87 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel91 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEmailUsername = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel92 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.UltraLabel75 = New Infragistics.Win.Misc.UltraLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.UltraLabel67 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkDebugJSONLogging = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblConfigFile = New System.Windows.Forms.Label()
        Me.btnOpenLogFolder = New System.Windows.Forms.Button()
        Me.btnShowLogfile = New System.Windows.Forms.Button()
        Me.chkDebugLogging = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnSave = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.erpCWConnection = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.erpMYOBConnection = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.bgwCWTesting = New System.ComponentModel.BackgroundWorker()
        Me.tmeCWTesting = New System.Windows.Forms.Timer(Me.components)
        Me.bgwMYOBTest = New System.ComponentModel.BackgroundWorker()
        Me.utcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdExpenses = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdInventory = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnHelp = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel36 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel38 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTextEditor2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel39 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraComboEditor1 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel40 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel41 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTextEditor3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel42 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraCheckEditor1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.UltraLabel43 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraCheckEditor2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraOptionSet1 = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.UltraLabel44 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel45 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel46 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel47 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel48 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTextEditor4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraTextEditor5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel49 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraComboEditor2 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel50 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraCheckEditor3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTextEditor6 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraCheckEditor4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel51 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraCheckEditor5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraNumericEditor1 = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraTextEditor7 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraCheckEditor6 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel52 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraCheckEditor7 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTextEditor8 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraCheckEditor8 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel53 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel54 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTextEditor9 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel55 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraComboEditor3 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraComboEditor4 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel56 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel57 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel58 = New Infragistics.Win.Misc.UltraLabel()
        Me.bgwMYOBLiveTest = New System.ComponentModel.BackgroundWorker()
        Me.configurationToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.bgwCheckUpdates = New System.ComponentModel.BackgroundWorker()
        Me.myobLibraryFileBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnSoftwareUpdates = New Infragistics.Win.Misc.UltraButton()
        Me.tsConfig = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboConfigList = New System.Windows.Forms.ToolStripComboBox()
        Me.btnAddConfig = New System.Windows.Forms.ToolStripButton()
        Me.btnDeleteConfig = New System.Windows.Forms.ToolStripButton()
        Me.DefaultBarAndDockingController1 = New DevExpress.XtraBars.DefaultBarAndDockingController(Me.components)
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.optSupplierInvoiceNumberOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceIdLookupMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optPurchaseOrderDateOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboInvoiceDetailOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpenseDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboPurchaseDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.txtSupplierCardPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optProductID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.cboTaxPurchaseOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTaxExpenseOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxExemptCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uneTaxRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxCodeWhenSold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxCodeWhenBought, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBGSTTaxCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl9.SuspendLayout()
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl11.SuspendLayout()
        CType(Me.txtLocationText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.txtCWPrivateKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWPublicKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAPI.SuspendLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.companyFileCombobox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.networkAddressExplanationIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myobConnectionStatusIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myobPasswordTextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.companyFileBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myobUsernameTextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.portNoTextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.networkAddressTextbox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVelriRenConnectionResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBConnectionResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWCompanyID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWSite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.utcExportSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utcExportSettings.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtEmailToFullName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimerRunInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailSubject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailToEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailFromName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailFromEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailSMTP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpCWConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpMYOBConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utcMain.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.grdExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.grdInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraOptionSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraNumericEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myobLibraryFileBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsConfig.SuspendLayout()
        CType(Me.DefaultBarAndDockingController1.Controller, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.optSupplierInvoiceNumberOption)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel94)
        Me.UltraTabPageControl7.Controls.Add(Me.chkPurchaseOrderLookup)
        Me.UltraTabPageControl7.Controls.Add(Me.chkIsBillReportable)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkInvoiceIdLookup)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel7)
        Me.UltraTabPageControl7.Controls.Add(Me.txtInvoiceIdLookupMonths)
        Me.UltraTabPageControl7.Controls.Add(Me.chkInvoiceIdLookup)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel21)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel8)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkInvoiceDetailOptionHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkPurchaseLayoutHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkExpenseLayoutHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkSaleLayoutHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkExportPurchasesAsHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkExportExpensesAsHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkExportSalesAsHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkJobHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkCategoriesHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.lnkPaymentTermsHelp)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel72)
        Me.UltraTabPageControl7.Controls.Add(Me.btnPaymentTerm)
        Me.UltraTabPageControl7.Controls.Add(Me.chkIsUsePaymentTerm)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel16)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel59)
        Me.UltraTabPageControl7.Controls.Add(Me.optPurchaseOrderDateOption)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel66)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel18)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel65)
        Me.UltraTabPageControl7.Controls.Add(Me.txtProjectNameDelima)
        Me.UltraTabPageControl7.Controls.Add(Me.txtJobNumberFormat)
        Me.UltraTabPageControl7.Controls.Add(Me.txtCategoryText)
        Me.UltraTabPageControl7.Controls.Add(Me.optCategory)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel17)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel63)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel4)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel22)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel17)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel21)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel20)
        Me.UltraTabPageControl7.Controls.Add(Me.cboPurchaseExportOptions)
        Me.UltraTabPageControl7.Controls.Add(Me.cboInvoiceDetailOption)
        Me.UltraTabPageControl7.Controls.Add(Me.cboExpenseExportOptions)
        Me.UltraTabPageControl7.Controls.Add(Me.cboInvoiceExportOptions)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel73)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel71)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel70)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel69)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTruncatePurchaseNumber)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTruncateInvoiceNumber)
        Me.UltraTabPageControl7.Controls.Add(Me.cboExpenseDeliveryStatus)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel62)
        Me.UltraTabPageControl7.Controls.Add(Me.cboExportExpenses)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel64)
        Me.UltraTabPageControl7.Controls.Add(Me.cboPurchaseDeliveryStatus)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel31)
        Me.UltraTabPageControl7.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel30)
        Me.UltraTabPageControl7.Controls.Add(Me.cboDeliveryStatus)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel16)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel11)
        Me.UltraTabPageControl7.Controls.Add(Me.cboExportSales)
        Me.UltraTabPageControl7.Controls.Add(Me.cboExportPurchases)
        Me.UltraTabPageControl7.Controls.Add(Me.lblExportPurchases)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraComboEditor6)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel74)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel80)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraButton4)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraComboEditor7)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel84)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel85)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraButton6)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraButton7)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraTextEditor18)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel88)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel89)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl7.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(870, 559)
        '
        'optSupplierInvoiceNumberOption
        '
        Me.optSupplierInvoiceNumberOption.BackColor = System.Drawing.Color.Transparent
        Me.optSupplierInvoiceNumberOption.BackColorInternal = System.Drawing.Color.Transparent
        Me.optSupplierInvoiceNumberOption.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem4.DataValue = "Vendor"
        ValueListItem4.DisplayText = "Vendor Invoice #"
        ValueListItem5.DataValue = "PackSlip"
        ValueListItem5.DisplayText = "Each Packing Slip # (best for part shipping)"
        ValueListItem6.DataValue = "Nothing"
        ValueListItem6.DisplayText = "Nothing"
        Me.optSupplierInvoiceNumberOption.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6})
        Me.optSupplierInvoiceNumberOption.ItemSpacingHorizontal = 37
        Me.optSupplierInvoiceNumberOption.ItemSpacingVertical = 6
        Me.optSupplierInvoiceNumberOption.Location = New System.Drawing.Point(360, 221)
        Me.optSupplierInvoiceNumberOption.Name = "optSupplierInvoiceNumberOption"
        Me.optSupplierInvoiceNumberOption.Size = New System.Drawing.Size(493, 22)
        Me.optSupplierInvoiceNumberOption.TabIndex = 368
        Me.optSupplierInvoiceNumberOption.TextIndentation = 5
        '
        'UltraLabel94
        '
        Appearance98.BackColor = System.Drawing.Color.Transparent
        Appearance98.TextVAlignAsString = "Middle"
        Me.UltraLabel94.Appearance = Appearance98
        Me.UltraLabel94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel94.Location = New System.Drawing.Point(31, 221)
        Me.UltraLabel94.Name = "UltraLabel94"
        Me.UltraLabel94.Size = New System.Drawing.Size(241, 18)
        Me.UltraLabel94.TabIndex = 367
        Me.UltraLabel94.Text = "What to export in the Supplier Invoice Number:"
        '
        'chkPurchaseOrderLookup
        '
        Appearance99.TextHAlignAsString = "Left"
        Me.chkPurchaseOrderLookup.Appearance = Appearance99
        Me.chkPurchaseOrderLookup.BackColor = System.Drawing.Color.Transparent
        Me.chkPurchaseOrderLookup.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkPurchaseOrderLookup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPurchaseOrderLookup.Location = New System.Drawing.Point(222, 528)
        Me.chkPurchaseOrderLookup.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkPurchaseOrderLookup.Name = "chkPurchaseOrderLookup"
        Me.chkPurchaseOrderLookup.Size = New System.Drawing.Size(156, 20)
        Me.chkPurchaseOrderLookup.TabIndex = 366
        Me.chkPurchaseOrderLookup.Text = "Purchase Order Lookup"
        '
        'chkIsBillReportable
        '
        Appearance100.TextHAlignAsString = "Left"
        Me.chkIsBillReportable.Appearance = Appearance100
        Me.chkIsBillReportable.BackColor = System.Drawing.Color.Transparent
        Me.chkIsBillReportable.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsBillReportable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsBillReportable.Checked = True
        Me.chkIsBillReportable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsBillReportable.Location = New System.Drawing.Point(31, 150)
        Me.chkIsBillReportable.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsBillReportable.Name = "chkIsBillReportable"
        Me.chkIsBillReportable.Size = New System.Drawing.Size(178, 20)
        Me.chkIsBillReportable.TabIndex = 365
        Me.chkIsBillReportable.Text = "Is Bill reportable ?"
        '
        'lnkInvoiceIdLookup
        '
        Me.lnkInvoiceIdLookup.AutoSize = True
        Me.lnkInvoiceIdLookup.BackColor = System.Drawing.Color.Transparent
        Me.lnkInvoiceIdLookup.Location = New System.Drawing.Point(784, 530)
        Me.lnkInvoiceIdLookup.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkInvoiceIdLookup.Name = "lnkInvoiceIdLookup"
        Me.lnkInvoiceIdLookup.Size = New System.Drawing.Size(70, 13)
        Me.lnkInvoiceIdLookup.TabIndex = 364
        Me.lnkInvoiceIdLookup.TabStop = True
        Me.lnkInvoiceIdLookup.Text = "Help with this"
        '
        'UltraLabel7
        '
        Appearance101.BackColor = System.Drawing.Color.Transparent
        Appearance101.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance101
        Me.UltraLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel7.Location = New System.Drawing.Point(442, 530)
        Me.UltraLabel7.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(86, 18)
        Me.UltraLabel7.TabIndex = 363
        Me.UltraLabel7.Text = "Lookup(Months)"
        Me.UltraLabel7.Visible = False
        '
        'txtInvoiceIdLookupMonths
        '
        Me.txtInvoiceIdLookupMonths.AutoSize = False
        Me.txtInvoiceIdLookupMonths.Location = New System.Drawing.Point(534, 528)
        Me.txtInvoiceIdLookupMonths.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtInvoiceIdLookupMonths.MaxLength = 15
        Me.txtInvoiceIdLookupMonths.Name = "txtInvoiceIdLookupMonths"
        Me.txtInvoiceIdLookupMonths.Size = New System.Drawing.Size(70, 22)
        Me.txtInvoiceIdLookupMonths.TabIndex = 362
        Me.txtInvoiceIdLookupMonths.Text = "12"
        Me.txtInvoiceIdLookupMonths.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtInvoiceIdLookupMonths.Visible = False
        '
        'chkInvoiceIdLookup
        '
        Appearance102.TextHAlignAsString = "Left"
        Me.chkInvoiceIdLookup.Appearance = Appearance102
        Me.chkInvoiceIdLookup.BackColor = System.Drawing.Color.Transparent
        Me.chkInvoiceIdLookup.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkInvoiceIdLookup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInvoiceIdLookup.Location = New System.Drawing.Point(22, 528)
        Me.chkInvoiceIdLookup.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkInvoiceIdLookup.Name = "chkInvoiceIdLookup"
        Me.chkInvoiceIdLookup.Size = New System.Drawing.Size(156, 20)
        Me.chkInvoiceIdLookup.TabIndex = 361
        Me.chkInvoiceIdLookup.Text = "Invoice Number Lookup"
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.DarkGray
        Me.Panel21.Location = New System.Drawing.Point(186, 510)
        Me.Panel21.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(674, 2)
        Me.Panel21.TabIndex = 360
        '
        'UltraLabel8
        '
        Appearance103.BackColor = System.Drawing.Color.Transparent
        Appearance103.FontData.BoldAsString = "True"
        Appearance103.ForeColor = System.Drawing.Color.Black
        Appearance103.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance103
        Me.UltraLabel8.Location = New System.Drawing.Point(22, 500)
        Me.UltraLabel8.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(142, 22)
        Me.UltraLabel8.TabIndex = 359
        Me.UltraLabel8.Text = "Search Previous Exports"
        '
        'lnkInvoiceDetailOptionHelp
        '
        Me.lnkInvoiceDetailOptionHelp.AutoSize = True
        Me.lnkInvoiceDetailOptionHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkInvoiceDetailOptionHelp.Location = New System.Drawing.Point(298, 104)
        Me.lnkInvoiceDetailOptionHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkInvoiceDetailOptionHelp.Name = "lnkInvoiceDetailOptionHelp"
        Me.lnkInvoiceDetailOptionHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkInvoiceDetailOptionHelp.TabIndex = 358
        Me.lnkInvoiceDetailOptionHelp.TabStop = True
        Me.lnkInvoiceDetailOptionHelp.Text = "?"
        '
        'lnkPurchaseLayoutHelp
        '
        Me.lnkPurchaseLayoutHelp.AutoSize = True
        Me.lnkPurchaseLayoutHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkPurchaseLayoutHelp.Location = New System.Drawing.Point(850, 84)
        Me.lnkPurchaseLayoutHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkPurchaseLayoutHelp.Name = "lnkPurchaseLayoutHelp"
        Me.lnkPurchaseLayoutHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkPurchaseLayoutHelp.TabIndex = 357
        Me.lnkPurchaseLayoutHelp.TabStop = True
        Me.lnkPurchaseLayoutHelp.Text = "?"
        '
        'lnkExpenseLayoutHelp
        '
        Me.lnkExpenseLayoutHelp.AutoSize = True
        Me.lnkExpenseLayoutHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkExpenseLayoutHelp.Location = New System.Drawing.Point(568, 84)
        Me.lnkExpenseLayoutHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkExpenseLayoutHelp.Name = "lnkExpenseLayoutHelp"
        Me.lnkExpenseLayoutHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkExpenseLayoutHelp.TabIndex = 356
        Me.lnkExpenseLayoutHelp.TabStop = True
        Me.lnkExpenseLayoutHelp.Text = "?"
        '
        'lnkSaleLayoutHelp
        '
        Me.lnkSaleLayoutHelp.AutoSize = True
        Me.lnkSaleLayoutHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkSaleLayoutHelp.Location = New System.Drawing.Point(298, 84)
        Me.lnkSaleLayoutHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkSaleLayoutHelp.Name = "lnkSaleLayoutHelp"
        Me.lnkSaleLayoutHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkSaleLayoutHelp.TabIndex = 355
        Me.lnkSaleLayoutHelp.TabStop = True
        Me.lnkSaleLayoutHelp.Text = "?"
        '
        'lnkExportPurchasesAsHelp
        '
        Me.lnkExportPurchasesAsHelp.AutoSize = True
        Me.lnkExportPurchasesAsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkExportPurchasesAsHelp.Location = New System.Drawing.Point(850, 42)
        Me.lnkExportPurchasesAsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkExportPurchasesAsHelp.Name = "lnkExportPurchasesAsHelp"
        Me.lnkExportPurchasesAsHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkExportPurchasesAsHelp.TabIndex = 354
        Me.lnkExportPurchasesAsHelp.TabStop = True
        Me.lnkExportPurchasesAsHelp.Text = "?"
        '
        'lnkExportExpensesAsHelp
        '
        Me.lnkExportExpensesAsHelp.AutoSize = True
        Me.lnkExportExpensesAsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkExportExpensesAsHelp.Location = New System.Drawing.Point(566, 42)
        Me.lnkExportExpensesAsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkExportExpensesAsHelp.Name = "lnkExportExpensesAsHelp"
        Me.lnkExportExpensesAsHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkExportExpensesAsHelp.TabIndex = 353
        Me.lnkExportExpensesAsHelp.TabStop = True
        Me.lnkExportExpensesAsHelp.Text = "?"
        '
        'lnkExportSalesAsHelp
        '
        Me.lnkExportSalesAsHelp.AutoSize = True
        Me.lnkExportSalesAsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkExportSalesAsHelp.Location = New System.Drawing.Point(298, 42)
        Me.lnkExportSalesAsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkExportSalesAsHelp.Name = "lnkExportSalesAsHelp"
        Me.lnkExportSalesAsHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkExportSalesAsHelp.TabIndex = 352
        Me.lnkExportSalesAsHelp.TabStop = True
        Me.lnkExportSalesAsHelp.Text = "?"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
