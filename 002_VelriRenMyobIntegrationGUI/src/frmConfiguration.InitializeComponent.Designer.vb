Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnMYOBError = New System.Windows.Forms.Button()
        Me.btnMYOBErrorCopy = New System.Windows.Forms.Button()
        Me.btnCWError = New System.Windows.Forms.Button()
        Me.btnCWErrorCopy = New System.Windows.Forms.Button()
        Me.txtCWPrivateKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCWPublicKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.gbAPI = New System.Windows.Forms.GroupBox()
        Me.lblAPIWarning = New Infragistics.Win.Misc.UltraLabel()
        Me.lnlblAPIVersion = New System.Windows.Forms.LinkLabel()
        Me.rdoAPIVersion2_5 = New System.Windows.Forms.RadioButton()
        Me.rdoAPIVersion1_0 = New System.Windows.Forms.RadioButton()
        Me.programUpdater = New wyDay.Controls.AutomaticUpdater()
        Me.cboCountry = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtVelriRenConnectionResult = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblVelriRenConnectionResult = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCWConnectionStatus = New Infragistics.Win.Misc.UltraLabel()
        Me.btnTestConnectionCW = New Infragistics.Win.Misc.UltraButton()
        Me.ilst16 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCWPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtMYOBConnectionResult = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblPassword = New Infragistics.Win.Misc.UltraLabel()
        Me.lblMYOBConnectionResult = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCWUsername = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblUsername = New Infragistics.Win.Misc.UltraLabel()
        Me.btnUpdateLicense = New Infragistics.Win.Misc.UltraButton()
        Me.txtCWCompanyID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cboMyobVersion = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMyobFileLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCWSite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnBrowseMyobFileLocation = New Infragistics.Win.Misc.UltraButton()
        Me.lblMYOBConnectionStatus = New Infragistics.Win.Misc.UltraLabel()
        Me.btnTestConnectionMyob = New Infragistics.Win.Misc.UltraButton()
        Me.txtMyobUsername = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnBrowseMyobApplicationLocation = New Infragistics.Win.Misc.UltraButton()
        Me.txtMyobApplicationLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtMyobPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkCreditFromCW = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTruncateItemDescription = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel72 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboPurchaseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboInvoiceDetailOption = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboExpenseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboInvoiceExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel73 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel71 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel70 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel69 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsTaxProcurementFreight = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnPaymentTerm = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel67 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkTruncatePurchaseNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTruncateInvoiceNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkIsAddMYOBEmployeeAsSupplierCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboExpenseDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel62 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboExportExpenses = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel64 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsTaxIncludedExpense = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTruncateCardId = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel61 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsTaxIncludedPurchase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel60 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsUsePaymentTerm = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.UltraLabel59 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSupplierCardPrefix = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel35 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboPurchaseDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel31 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsTaxIncluded = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.optProductID = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraLabel32 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel30 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboDeliveryStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsAddMYOBItems = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtMYOBTaxExemptCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkIsAddMYOBSupplierCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsAddMYOBCustomerCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.uneTaxRate = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtMYOBTaxCodeWhenSold = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkIsUpdateMYOBCustomerCards = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsUpdateMYOBSupplierCard = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtMYOBTaxCodeWhenBought = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkIsUpdateMYOBItems = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMYOBGSTTaxCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboExportSales = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cboExportPurchases = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblExportPurchases = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.optSupplierInvoiceNumberOption = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.UltraLabel74 = New Infragistics.Win.Misc.UltraLabel()
        Me.optPurchaseOrderDateOption = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.UltraLabel66 = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.UltraLabel65 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel68 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPurchaseLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSaleLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsUseLocation = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel()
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
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnOpenLogFolder = New System.Windows.Forms.Button()
        Me.btnShowLogfile = New System.Windows.Forms.Button()
        Me.chkDebugLogging = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnSave = New Infragistics.Win.Misc.UltraButton()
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
        Me.bgwCheckUpdates = New System.ComponentModel.BackgroundWorker()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.txtCWPrivateKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWPublicKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAPI.SuspendLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCountry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVelriRenConnectionResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBConnectionResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWCompanyID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMyobVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMyobFileLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCWSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMyobUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMyobApplicationLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMyobPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboInvoiceDetailOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpenseDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSupplierCardPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboPurchaseDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optProductID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDeliveryStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxExemptCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uneTaxRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxCodeWhenSold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBTaxCodeWhenBought, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMYOBGSTTaxCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.optSupplierInvoiceNumberOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optPurchaseOrderDateOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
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
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.btnMYOBError)
        Me.UltraTabPageControl2.Controls.Add(Me.btnMYOBErrorCopy)
        Me.UltraTabPageControl2.Controls.Add(Me.btnCWError)
        Me.UltraTabPageControl2.Controls.Add(Me.btnCWErrorCopy)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWPrivateKey)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWPublicKey)
        Me.UltraTabPageControl2.Controls.Add(Me.gbAPI)
        Me.UltraTabPageControl2.Controls.Add(Me.programUpdater)
        Me.UltraTabPageControl2.Controls.Add(Me.cboCountry)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel19)
        Me.UltraTabPageControl2.Controls.Add(Me.Panel6)
        Me.UltraTabPageControl2.Controls.Add(Me.Panel5)
        Me.UltraTabPageControl2.Controls.Add(Me.txtVelriRenConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.lblVelriRenConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel26)
        Me.UltraTabPageControl2.Controls.Add(Me.lblCWConnectionStatus)
        Me.UltraTabPageControl2.Controls.Add(Me.btnTestConnectionCW)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel24)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWPassword)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMYOBConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPassword)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMYOBConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWUsername)
        Me.UltraTabPageControl2.Controls.Add(Me.lblUsername)
        Me.UltraTabPageControl2.Controls.Add(Me.btnUpdateLicense)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWCompanyID)
        Me.UltraTabPageControl2.Controls.Add(Me.cboMyobVersion)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMyobFileLocation)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWSite)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel5)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel15)
        Me.UltraTabPageControl2.Controls.Add(Me.btnBrowseMyobFileLocation)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMYOBConnectionStatus)
        Me.UltraTabPageControl2.Controls.Add(Me.btnTestConnectionMyob)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMyobUsername)
        Me.UltraTabPageControl2.Controls.Add(Me.btnBrowseMyobApplicationLocation)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMyobApplicationLocation)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMyobPassword)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel4)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(870, 561)
        '
        'btnMYOBError
        '
        Me.btnMYOBError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMYOBError.Image = Global.VelriRen.MyobIntegration.GUI.My.Resources.Resources.icons8_help_24
        Me.btnMYOBError.Location = New System.Drawing.Point(828, 244)
        Me.btnMYOBError.Name = "btnMYOBError"
        Me.btnMYOBError.Size = New System.Drawing.Size(41, 38)
        Me.btnMYOBError.TabIndex = 314
        Me.btnMYOBError.UseVisualStyleBackColor = False
        Me.btnMYOBError.Visible = False
        '
        'btnMYOBErrorCopy
        '
        Me.btnMYOBErrorCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMYOBErrorCopy.Image = Global.VelriRen.MyobIntegration.GUI.My.Resources.Resources.icons8_copy_241
        Me.btnMYOBErrorCopy.Location = New System.Drawing.Point(828, 202)
        Me.btnMYOBErrorCopy.Name = "btnMYOBErrorCopy"
        Me.btnMYOBErrorCopy.Size = New System.Drawing.Size(41, 38)
        Me.btnMYOBErrorCopy.TabIndex = 313
        Me.btnMYOBErrorCopy.UseVisualStyleBackColor = False
        Me.btnMYOBErrorCopy.Visible = False
        '
        'btnCWError
        '
        Me.btnCWError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCWError.Image = Global.VelriRen.MyobIntegration.GUI.My.Resources.Resources.icons8_help_24
        Me.btnCWError.Location = New System.Drawing.Point(827, 511)
        Me.btnCWError.Name = "btnCWError"
        Me.btnCWError.Size = New System.Drawing.Size(41, 38)
        Me.btnCWError.TabIndex = 312
        Me.btnCWError.UseVisualStyleBackColor = False
        Me.btnCWError.Visible = False
        '
        'btnCWErrorCopy
        '
        Me.btnCWErrorCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCWErrorCopy.Image = Global.VelriRen.MyobIntegration.GUI.My.Resources.Resources.icons8_copy_24
        Me.btnCWErrorCopy.Location = New System.Drawing.Point(827, 469)
        Me.btnCWErrorCopy.Name = "btnCWErrorCopy"
        Me.btnCWErrorCopy.Size = New System.Drawing.Size(41, 38)
        Me.btnCWErrorCopy.TabIndex = 311
        Me.btnCWErrorCopy.UseVisualStyleBackColor = False
        Me.btnCWErrorCopy.Visible = False
        '
        'txtCWPrivateKey
        '
        Me.txtCWPrivateKey.AutoSize = False
        Me.txtCWPrivateKey.Location = New System.Drawing.Point(155, 382)
        Me.txtCWPrivateKey.MaxLength = 100
        Me.txtCWPrivateKey.Name = "txtCWPrivateKey"
        Me.txtCWPrivateKey.Size = New System.Drawing.Size(239, 21)
        Me.txtCWPrivateKey.TabIndex = 308
        Me.txtCWPrivateKey.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtCWPrivateKey.Visible = False
        '
        'txtCWPublicKey
        '
        Me.txtCWPublicKey.AutoSize = False
        Me.txtCWPublicKey.Location = New System.Drawing.Point(155, 364)
        Me.txtCWPublicKey.MaxLength = 100
        Me.txtCWPublicKey.Name = "txtCWPublicKey"
        Me.txtCWPublicKey.Size = New System.Drawing.Size(239, 21)
        Me.txtCWPublicKey.TabIndex = 307
        Me.txtCWPublicKey.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtCWPublicKey.Visible = False
        '
        'gbAPI
        '
        Me.gbAPI.BackColor = System.Drawing.Color.Coral
        Me.gbAPI.Controls.Add(Me.lblAPIWarning)
        Me.gbAPI.Controls.Add(Me.lnlblAPIVersion)
        Me.gbAPI.Controls.Add(Me.rdoAPIVersion2_5)
        Me.gbAPI.Controls.Add(Me.rdoAPIVersion1_0)
        Me.gbAPI.Location = New System.Drawing.Point(415, 360)
        Me.gbAPI.Name = "gbAPI"
        Me.gbAPI.Size = New System.Drawing.Size(435, 74)
        Me.gbAPI.TabIndex = 303
        Me.gbAPI.TabStop = False
        Me.gbAPI.Text = "API Verison"
        '
        'lblAPIWarning
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.White
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblAPIWarning.Appearance = Appearance1
        Me.lblAPIWarning.AutoSize = True
        Me.lblAPIWarning.Location = New System.Drawing.Point(31, 43)
        Me.lblAPIWarning.Name = "lblAPIWarning"
        Me.lblAPIWarning.Size = New System.Drawing.Size(256, 14)
        Me.lblAPIWarning.TabIndex = 52
        Me.lblAPIWarning.Text = "2.0 is no longer supported,  please move to V2.5"
        '
        'lnlblAPIVersion
        '
        Me.lnlblAPIVersion.AutoSize = True
        Me.lnlblAPIVersion.Location = New System.Drawing.Point(288, 23)
        Me.lnlblAPIVersion.Name = "lnlblAPIVersion"
        Me.lnlblAPIVersion.Size = New System.Drawing.Size(63, 13)
        Me.lnlblAPIVersion.TabIndex = 2
        Me.lnlblAPIVersion.TabStop = True
        Me.lnlblAPIVersion.Text = "Whats this?"
        '
        'rdoAPIVersion2_5
        '
        Me.rdoAPIVersion2_5.AutoSize = True
        Me.rdoAPIVersion2_5.Location = New System.Drawing.Point(153, 20)
        Me.rdoAPIVersion2_5.Name = "rdoAPIVersion2_5"
        Me.rdoAPIVersion2_5.Size = New System.Drawing.Size(119, 17)
        Me.rdoAPIVersion2_5.TabIndex = 1
        Me.rdoAPIVersion2_5.Text = "2.5 (New, must use)"
        Me.rdoAPIVersion2_5.UseVisualStyleBackColor = True
        '
        'rdoAPIVersion1_0
        '
        Me.rdoAPIVersion1_0.AutoSize = True
        Me.rdoAPIVersion1_0.Checked = True
        Me.rdoAPIVersion1_0.Location = New System.Drawing.Point(17, 20)
        Me.rdoAPIVersion1_0.Name = "rdoAPIVersion1_0"
        Me.rdoAPIVersion1_0.Size = New System.Drawing.Size(105, 17)
        Me.rdoAPIVersion1_0.TabIndex = 0
        Me.rdoAPIVersion1_0.TabStop = True
        Me.rdoAPIVersion1_0.Text = "2.0 (Deprecated)"
        Me.rdoAPIVersion1_0.UseVisualStyleBackColor = True
        '
        'programUpdater
        '
        Me.programUpdater.Animate = False
        Me.programUpdater.ContainerForm = Me
        Me.programUpdater.GUID = "53949613-4cd3-443d-8aa9-1f65f5e0597b"
        Me.programUpdater.KeepHidden = True
        Me.programUpdater.Location = New System.Drawing.Point(843, 10)
        Me.programUpdater.Name = "programUpdater"
        Me.programUpdater.Size = New System.Drawing.Size(16, 16)
        Me.programUpdater.TabIndex = 302
        Me.programUpdater.UpdateType = wyDay.Controls.UpdateType.DoNothing
        Me.programUpdater.Visible = False
        Me.programUpdater.wyUpdateCommandline = Nothing
        '
        'cboCountry
        '
        Me.cboCountry.AutoSize = False
        Me.cboCountry.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboCountry.Location = New System.Drawing.Point(157, 123)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(239, 21)
        Me.cboCountry.TabIndex = 16
        Me.cboCountry.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel19
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel19.Appearance = Appearance2
        Me.UltraLabel19.Location = New System.Drawing.Point(24, 123)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel19.TabIndex = 175
        Me.UltraLabel19.Text = "Country:"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkGray
        Me.Panel6.Location = New System.Drawing.Point(157, 306)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(702, 1)
        Me.Panel6.TabIndex = 173
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGray
        Me.Panel5.Location = New System.Drawing.Point(121, 28)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(740, 1)
        Me.Panel5.TabIndex = 173
        '
        'txtVelriRenConnectionResult
        '
        Me.txtVelriRenConnectionResult.AlwaysInEditMode = True
        Appearance3.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance3.BackColor2 = System.Drawing.Color.Transparent
        Appearance3.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance3.BorderColor2 = System.Drawing.Color.Transparent
        Me.txtVelriRenConnectionResult.Appearance = Appearance3
        Me.txtVelriRenConnectionResult.AutoSize = False
        Me.txtVelriRenConnectionResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtVelriRenConnectionResult.Location = New System.Drawing.Point(20, 469)
        Me.txtVelriRenConnectionResult.Margin = New System.Windows.Forms.Padding(0)
        Me.txtVelriRenConnectionResult.MaxLength = 1000
        Me.txtVelriRenConnectionResult.Multiline = True
        Me.txtVelriRenConnectionResult.Name = "txtVelriRenConnectionResult"
        Me.txtVelriRenConnectionResult.ReadOnly = True
        Me.txtVelriRenConnectionResult.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVelriRenConnectionResult.Size = New System.Drawing.Size(805, 80)
        Me.txtVelriRenConnectionResult.TabIndex = 80
        Me.txtVelriRenConnectionResult.TabStop = False
        Me.txtVelriRenConnectionResult.UseAppStyling = False
        Me.txtVelriRenConnectionResult.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblVelriRenConnectionResult
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblVelriRenConnectionResult.Appearance = Appearance4
        Me.lblVelriRenConnectionResult.AutoSize = True
        Me.lblVelriRenConnectionResult.Location = New System.Drawing.Point(22, 450)
        Me.lblVelriRenConnectionResult.Name = "lblVelriRenConnectionResult"
        Me.lblVelriRenConnectionResult.Size = New System.Drawing.Size(170, 14)
        Me.lblVelriRenConnectionResult.TabIndex = 81
        Me.lblVelriRenConnectionResult.Text = "VelriRen Connection Status:"
        '
        'UltraLabel26
        '
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.FontData.BoldAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.Black
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel26.Appearance = Appearance5
        Me.UltraLabel26.Location = New System.Drawing.Point(16, 294)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(144, 21)
        Me.UltraLabel26.TabIndex = 169
        Me.UltraLabel26.Text = "VelriRen Connection"
        '
        'lblCWConnectionStatus
        '
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Appearance6.FontData.BoldAsString = "True"
        Appearance6.ForeColor = System.Drawing.Color.Green
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblCWConnectionStatus.Appearance = Appearance6
        Me.lblCWConnectionStatus.AutoSize = True
        Me.lblCWConnectionStatus.Location = New System.Drawing.Point(167, 433)
        Me.lblCWConnectionStatus.Name = "lblCWConnectionStatus"
        Me.lblCWConnectionStatus.Size = New System.Drawing.Size(173, 14)
        Me.lblCWConnectionStatus.TabIndex = 51
        Me.lblCWConnectionStatus.Text = "VelriRen Connection Status"
        Me.lblCWConnectionStatus.Visible = False
        '
        'btnTestConnectionCW
        '
        Appearance7.Image = "Test Connection 16 (db_rules16).ico"
        Me.btnTestConnectionCW.Appearance = Appearance7
        Me.btnTestConnectionCW.ImageList = Me.ilst16
        Me.btnTestConnectionCW.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnTestConnectionCW.Location = New System.Drawing.Point(730, 440)
        Me.btnTestConnectionCW.Name = "btnTestConnectionCW"
        Me.btnTestConnectionCW.Size = New System.Drawing.Size(121, 24)
        Me.btnTestConnectionCW.TabIndex = 50
        Me.btnTestConnectionCW.Text = "Test Connection"
        '
        'ilst16
        '
        Me.ilst16.ImageStream = CType(resources.GetObject("ilst16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilst16.TransparentColor = System.Drawing.Color.Transparent
        Me.ilst16.Images.SetKeyName(0, "Quit 16 (undo_round_16).ico")
        Me.ilst16.Images.SetKeyName(1, "Save 16 (save_16).ico")
        Me.ilst16.Images.SetKeyName(2, "Browse 16 (open_document_16).ico")
        Me.ilst16.Images.SetKeyName(3, "Test Connection 16 (db_rules16).ico")
        '
        'UltraLabel24
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.FontData.BoldAsString = "True"
        Appearance8.ForeColor = System.Drawing.Color.Black
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel24.Appearance = Appearance8
        Me.UltraLabel24.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel24.TabIndex = 167
        Me.UltraLabel24.Text = "MYOB Connection"
        '
        'txtCWPassword
        '
        Me.txtCWPassword.AutoSize = False
        Me.txtCWPassword.Location = New System.Drawing.Point(155, 383)
        Me.txtCWPassword.MaxLength = 100
        Me.txtCWPassword.Name = "txtCWPassword"
        Me.txtCWPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCWPassword.Size = New System.Drawing.Size(239, 21)
        Me.txtCWPassword.TabIndex = 43
        Me.txtCWPassword.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtMYOBConnectionResult
        '
        Me.txtMYOBConnectionResult.AlwaysInEditMode = True
        Appearance9.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance9.BackColor2 = System.Drawing.Color.Transparent
        Appearance9.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance9.BorderColor2 = System.Drawing.Color.Transparent
        Me.txtMYOBConnectionResult.Appearance = Appearance9
        Me.txtMYOBConnectionResult.AutoSize = False
        Me.txtMYOBConnectionResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMYOBConnectionResult.Location = New System.Drawing.Point(24, 202)
        Me.txtMYOBConnectionResult.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMYOBConnectionResult.MaxLength = 1000
        Me.txtMYOBConnectionResult.Multiline = True
        Me.txtMYOBConnectionResult.Name = "txtMYOBConnectionResult"
        Me.txtMYOBConnectionResult.ReadOnly = True
        Me.txtMYOBConnectionResult.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMYOBConnectionResult.Size = New System.Drawing.Size(801, 80)
        Me.txtMYOBConnectionResult.TabIndex = 78
        Me.txtMYOBConnectionResult.TabStop = False
        Me.txtMYOBConnectionResult.UseAppStyling = False
        Me.txtMYOBConnectionResult.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblPassword
        '
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblPassword.Appearance = Appearance10
        Me.lblPassword.Location = New System.Drawing.Point(22, 385)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(139, 21)
        Me.lblPassword.TabIndex = 21
        Me.lblPassword.Text = "Password:"
        '
        'lblMYOBConnectionResult
        '
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.TextVAlignAsString = "Middle"
        Me.lblMYOBConnectionResult.Appearance = Appearance11
        Me.lblMYOBConnectionResult.AutoSize = True
        Me.lblMYOBConnectionResult.Location = New System.Drawing.Point(24, 182)
        Me.lblMYOBConnectionResult.Name = "lblMYOBConnectionResult"
        Me.lblMYOBConnectionResult.Size = New System.Drawing.Size(136, 14)
        Me.lblMYOBConnectionResult.TabIndex = 79
        Me.lblMYOBConnectionResult.Text = "MYOB Connection Status:"
        '
        'txtCWUsername
        '
        Me.txtCWUsername.AutoSize = False
        Me.txtCWUsername.Location = New System.Drawing.Point(155, 364)
        Me.txtCWUsername.MaxLength = 100
        Me.txtCWUsername.Name = "txtCWUsername"
        Me.txtCWUsername.Size = New System.Drawing.Size(239, 21)
        Me.txtCWUsername.TabIndex = 42
        Me.txtCWUsername.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblUsername
        '
        Appearance12.BackColor = System.Drawing.Color.Transparent
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblUsername.Appearance = Appearance12
        Me.lblUsername.Location = New System.Drawing.Point(22, 365)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(139, 21)
        Me.lblUsername.TabIndex = 19
        Me.lblUsername.Text = "Username:"
        '
        'btnUpdateLicense
        '
        Appearance13.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        Me.btnUpdateLicense.Appearance = Appearance13
        Me.btnUpdateLicense.ImageList = Me.ilst16
        Me.btnUpdateLicense.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnUpdateLicense.Location = New System.Drawing.Point(607, 172)
        Me.btnUpdateLicense.Name = "btnUpdateLicense"
        Me.btnUpdateLicense.Size = New System.Drawing.Size(121, 24)
        Me.btnUpdateLicense.TabIndex = 19
        Me.btnUpdateLicense.Text = "Update License"
        Me.btnUpdateLicense.Visible = False
        '
        'txtCWCompanyID
        '
        Me.txtCWCompanyID.AutoSize = False
        Me.txtCWCompanyID.Location = New System.Drawing.Point(155, 344)
        Me.txtCWCompanyID.MaxLength = 100
        Me.txtCWCompanyID.Name = "txtCWCompanyID"
        Me.txtCWCompanyID.Size = New System.Drawing.Size(239, 21)
        Me.txtCWCompanyID.TabIndex = 41
        Me.txtCWCompanyID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cboMyobVersion
        '
        Me.cboMyobVersion.AutoSize = False
        Me.cboMyobVersion.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboMyobVersion.Location = New System.Drawing.Point(157, 143)
        Me.cboMyobVersion.Name = "cboMyobVersion"
        Me.cboMyobVersion.Size = New System.Drawing.Size(239, 21)
        Me.cboMyobVersion.TabIndex = 17
        Me.cboMyobVersion.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel6
        '
        Appearance14.BackColor = System.Drawing.Color.Transparent
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance14
        Me.UltraLabel6.Location = New System.Drawing.Point(22, 345)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel6.TabIndex = 17
        Me.UltraLabel6.Text = "Company ID:"
        '
        'txtMyobFileLocation
        '
        Me.txtMyobFileLocation.AutoSize = False
        Me.txtMyobFileLocation.Location = New System.Drawing.Point(157, 43)
        Me.txtMyobFileLocation.MaxLength = 1000
        Me.txtMyobFileLocation.Name = "txtMyobFileLocation"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
