Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim grdExpenses_ExpenseTransaction As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction", -1)
        Dim grdExpenses_ExpenseTransaction_Memo As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim grdExpenses_ExpenseTransaction_VendorNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorNumber")
        Dim grdExpenses_ExpenseTransaction_MemberID As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MemberID")
        Dim grdExpenses_ExpenseTransaction_DocumentType As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentType")
        Dim grdExpenses_ExpenseTransaction_DocumentDate As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim grdExpenses_ExpenseTransaction_DocumentNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim grdExpenses_ExpenseTransaction_APAccountNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("APAccountNumber")
        Dim grdExpenses_ExpenseTransaction_Total As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim grdExpenses_ExpenseTransaction_ExpenseTransaction_ExpenseDetail As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExpenseTransaction_ExpenseDetail")
        Dim grdExpenses_ExpenseTransaction_Exclude As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim grdExpenses_ExpenseTransaction_ExportStatus As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction_ExpenseDetail", -1)
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_GLTypeID As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_Memo As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_AccountNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_Class As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_Total As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyName As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyName")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAccoutNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAccoutNumber")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentDate As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_Billable As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Billable")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_Reimbursable As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Reimbursable")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAdvance As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAdvance")
        Dim grdExpenses_ExpenseTransaction_ExpenseDetail_GLEntryRecID As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim grdInventory_PurchaseEntityCollection As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseEntityCollection", -1)
        Dim grdInventory_PurchaseEntityCollection_Id As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Id")
        Dim grdInventory_PurchaseEntityCollection_VendorCompany As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorCompany")
        Dim grdInventory_PurchaseEntityCollection_VendorAccountNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorAccountNumber")
        Dim grdInventory_PurchaseEntityCollection_PurchaseNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseNumber")
        Dim grdInventory_PurchaseEntityCollection_Date As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Date")
        Dim grdInventory_PurchaseEntityCollection_Total As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim grdInventory_PurchaseEntityCollection_PurchaseLine As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseLine")
        Dim grdInventory_PurchaseEntityCollection_Exclude As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim grdInventory_PurchaseEntityCollection_ExportStatus As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim grdInventory_PurchaseLine As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseLine", -1)
        Dim grdInventory_PurchaseLine_Id As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Id")
        Dim grdInventory_PurchaseLine_PurchaseId As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseId")
        Dim grdInventory_PurchaseLine_ItemId As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemId")
        Dim grdInventory_PurchaseLine_Description As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim grdInventory_PurchaseLine_Quantity As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Quantity")
        Dim grdInventory_PurchaseLine_UnitCost As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UnitCost")
        Dim grdInventory_PurchaseLine_Amount As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Amount")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        '
        'btnShowLogfile
        '
        Me.btnShowLogfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowLogfile.Image = CType(resources.GetObject("btnShowLogfile.Image"), System.Drawing.Image)
        Me.btnShowLogfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShowLogfile.Location = New System.Drawing.Point(745, 41)
        Me.btnShowLogfile.Name = "btnShowLogfile"
        Me.btnShowLogfile.Size = New System.Drawing.Size(120, 24)
        Me.btnShowLogfile.TabIndex = 178
        Me.btnShowLogfile.Text = "Open Log File"
        Me.btnShowLogfile.UseVisualStyleBackColor = True
        '
        'chkDebugLogging
        '
        Me.chkDebugLogging.BackColor = System.Drawing.Color.Transparent
        Me.chkDebugLogging.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkDebugLogging.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDebugLogging.Location = New System.Drawing.Point(23, 44)
        Me.chkDebugLogging.Name = "chkDebugLogging"
        Me.chkDebugLogging.Size = New System.Drawing.Size(140, 20)
        Me.chkDebugLogging.TabIndex = 175
        Me.chkDebugLogging.Text = "Enable detailed log file:"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkGray
        Me.Panel8.Location = New System.Drawing.Point(108, 27)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(756, 1)
        Me.Panel8.TabIndex = 174
        '
        'UltraLabel23
        '
        Appearance33.BackColor = System.Drawing.Color.Transparent
        Appearance33.FontData.BoldAsString = "True"
        Appearance33.ForeColor = System.Drawing.Color.Black
        Appearance33.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance33
        Me.UltraLabel23.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(90, 21)
        Me.UltraLabel23.TabIndex = 173
        Me.UltraLabel23.Text = "Application Log"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance41.Image = "Quit 16 (undo_round_16).ico"
        Me.btnCancel.Appearance = Appearance41
        Me.btnCancel.ImageList = Me.ilst16
        Me.btnCancel.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnCancel.Location = New System.Drawing.Point(790, 595)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 301
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance48.Image = "Save 16 (save_16).ico"
        Me.btnSave.Appearance = Appearance48
        Me.btnSave.ImageList = Me.ilst16
        Me.btnSave.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnSave.Location = New System.Drawing.Point(696, 595)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 24)
        Me.btnSave.TabIndex = 300
        Me.btnSave.Text = "Save"
        '
        'dlgFile
        '
        Me.dlgFile.InitialDirectory = "C:\"
        Me.dlgFile.RestoreDirectory = True
        '
        'erpCWConnection
        '
        Me.erpCWConnection.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.erpCWConnection.ContainerControl = Me
        '
        'erpMYOBConnection
        '
        Me.erpMYOBConnection.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.erpMYOBConnection.ContainerControl = Me
        '
        'bgwCWTesting
        '
        Me.bgwCWTesting.WorkerReportsProgress = True
        '
        'tmeCWTesting
        '
        Me.tmeCWTesting.Interval = 1000
        '
        'bgwMYOBTest
        '
        Me.bgwMYOBTest.WorkerReportsProgress = True
        '
        'utcMain
        '
        Me.utcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance53.TextTrimming = Infragistics.Win.TextTrimming.Character
        Me.utcMain.Appearance = Appearance53
        Me.utcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl2)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl1)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl5)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl6)
        Me.utcMain.ImageList = Me.ilst16
        Me.utcMain.Location = New System.Drawing.Point(4, 3)
        Me.utcMain.Name = "utcMain"
        Me.utcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.utcMain.ShowPartialTabs = Infragistics.Win.DefaultableBoolean.[False]
        Me.utcMain.Size = New System.Drawing.Size(874, 587)
        Me.utcMain.TabIndex = 0
        Appearance55.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        UltraTab7.Appearance = Appearance55
        UltraTab7.TabPage = Me.UltraTabPageControl2
        UltraTab7.Text = "Connection"
        Appearance60.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        UltraTab8.Appearance = Appearance60
        UltraTab8.TabPage = Me.UltraTabPageControl1
        UltraTab8.Text = "Export Settings"
        Appearance63.Image = CType(resources.GetObject("Appearance136.Image"), Object)
        UltraTab9.Appearance = Appearance63
        UltraTab9.TabPage = Me.UltraTabPageControl6
        UltraTab9.Text = "Export Settings (continued)"
        Appearance59.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        UltraTab10.Appearance = Appearance59
        UltraTab10.TabPage = Me.UltraTabPageControl5
        UltraTab10.Text = "Advanced"
        Me.utcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab7, UltraTab8, UltraTab9, UltraTab10})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(870, 561)
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.grdExpenses)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(907, 614)
        '
        'grdExpenses
        '
        Appearance61.BackColor = System.Drawing.SystemColors.Window
        Appearance61.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdExpenses.DisplayLayout.Appearance = Appearance61
        grdExpenses_ExpenseTransaction_Memo.Header.VisiblePosition = 0
        grdExpenses_ExpenseTransaction_VendorNumber.Header.VisiblePosition = 2
        grdExpenses_ExpenseTransaction_MemberID.Header.VisiblePosition = 3
        grdExpenses_ExpenseTransaction_DocumentType.Header.VisiblePosition = 4
        grdExpenses_ExpenseTransaction_DocumentDate.Header.VisiblePosition = 5
        grdExpenses_ExpenseTransaction_DocumentNumber.Header.VisiblePosition = 6
        grdExpenses_ExpenseTransaction_APAccountNumber.Header.VisiblePosition = 7
        grdExpenses_ExpenseTransaction_Total.Header.VisiblePosition = 8
        grdExpenses_ExpenseTransaction_ExpenseTransaction_ExpenseDetail.Header.VisiblePosition = 10
        grdExpenses_ExpenseTransaction_Exclude.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        grdExpenses_ExpenseTransaction_Exclude.DataType = GetType(Boolean)
        grdExpenses_ExpenseTransaction_Exclude.Header.VisiblePosition = 1
        grdExpenses_ExpenseTransaction_Exclude.Width = 98
        grdExpenses_ExpenseTransaction_ExportStatus.Header.Caption = "Export Status"
        grdExpenses_ExpenseTransaction_ExportStatus.Header.VisiblePosition = 9
        grdExpenses_ExpenseTransaction_ExportStatus.Width = 98
        grdExpenses_ExpenseTransaction.Columns.AddRange(New Object() {grdExpenses_ExpenseTransaction_Memo, grdExpenses_ExpenseTransaction_VendorNumber, grdExpenses_ExpenseTransaction_MemberID, grdExpenses_ExpenseTransaction_DocumentType, grdExpenses_ExpenseTransaction_DocumentDate, grdExpenses_ExpenseTransaction_DocumentNumber, grdExpenses_ExpenseTransaction_APAccountNumber, grdExpenses_ExpenseTransaction_Total, grdExpenses_ExpenseTransaction_ExpenseTransaction_ExpenseDetail, grdExpenses_ExpenseTransaction_Exclude, grdExpenses_ExpenseTransaction_ExportStatus})
        grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentNumber.Header.VisiblePosition = 0
        grdExpenses_ExpenseTransaction_ExpenseDetail_GLTypeID.Header.VisiblePosition = 1
        grdExpenses_ExpenseTransaction_ExpenseDetail_Memo.Header.VisiblePosition = 2
        grdExpenses_ExpenseTransaction_ExpenseDetail_AccountNumber.Header.VisiblePosition = 3
        grdExpenses_ExpenseTransaction_ExpenseDetail_Class.Header.VisiblePosition = 4
        grdExpenses_ExpenseTransaction_ExpenseDetail_Total.Header.VisiblePosition = 5
        grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyName.Header.VisiblePosition = 6
        grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAccoutNumber.Header.VisiblePosition = 7
        grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentDate.Header.VisiblePosition = 8
        grdExpenses_ExpenseTransaction_ExpenseDetail_Billable.Header.VisiblePosition = 9
        grdExpenses_ExpenseTransaction_ExpenseDetail_Reimbursable.Header.VisiblePosition = 10
        grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAdvance.Header.VisiblePosition = 11
        grdExpenses_ExpenseTransaction_ExpenseDetail_GLEntryRecID.Header.VisiblePosition = 12
        grdExpenses_ExpenseTransaction_ExpenseDetail.Columns.AddRange(New Object() {grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentNumber, grdExpenses_ExpenseTransaction_ExpenseDetail_GLTypeID, grdExpenses_ExpenseTransaction_ExpenseDetail_Memo, grdExpenses_ExpenseTransaction_ExpenseDetail_AccountNumber, grdExpenses_ExpenseTransaction_ExpenseDetail_Class, grdExpenses_ExpenseTransaction_ExpenseDetail_Total, grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyName, grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAccoutNumber, grdExpenses_ExpenseTransaction_ExpenseDetail_DocumentDate, grdExpenses_ExpenseTransaction_ExpenseDetail_Billable, grdExpenses_ExpenseTransaction_ExpenseDetail_Reimbursable, grdExpenses_ExpenseTransaction_ExpenseDetail_CompanyAdvance, grdExpenses_ExpenseTransaction_ExpenseDetail_GLEntryRecID})
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(grdExpenses_ExpenseTransaction)
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(grdExpenses_ExpenseTransaction_ExpenseDetail)
        Me.grdExpenses.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance44.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance44.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance44.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance44.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.GroupByBox.Appearance = Appearance44
        Appearance52.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance52
        Me.grdExpenses.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.GroupByBox.Hidden = True
        Appearance76.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance76.BackColor2 = System.Drawing.SystemColors.Control
        Appearance76.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance76.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.PromptAppearance = Appearance76
        Me.grdExpenses.DisplayLayout.MaxBandDepth = 1
        Me.grdExpenses.DisplayLayout.MaxColScrollRegions = 1
        Me.grdExpenses.DisplayLayout.MaxRowScrollRegions = 1
        Appearance82.BackColor = System.Drawing.SystemColors.Window
        Appearance82.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdExpenses.DisplayLayout.Override.ActiveCellAppearance = Appearance82
        Appearance88.BackColor = System.Drawing.Color.Transparent
        Me.grdExpenses.DisplayLayout.Override.ActiveRowAppearance = Appearance88
        Me.grdExpenses.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdExpenses.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdExpenses.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdExpenses.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdExpenses.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance94.BackColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.CardAreaAppearance = Appearance94
        Appearance100.BorderColor = System.Drawing.Color.Silver
        Appearance100.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdExpenses.DisplayLayout.Override.CellAppearance = Appearance100
        Me.grdExpenses.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdExpenses.DisplayLayout.Override.CellPadding = 0
        Appearance106.BackColor = System.Drawing.SystemColors.Control
        Appearance106.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance106.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance106.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance106.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.GroupByRowAppearance = Appearance106
        Appearance8.TextHAlignAsString = "Left"
        Me.grdExpenses.DisplayLayout.Override.HeaderAppearance = Appearance8
        Me.grdExpenses.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdExpenses.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance112.BackColor = System.Drawing.SystemColors.Window
        Appearance112.BorderColor = System.Drawing.Color.Silver
        Me.grdExpenses.DisplayLayout.Override.RowAppearance = Appearance112
        Me.grdExpenses.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdExpenses.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance118.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdExpenses.DisplayLayout.Override.TemplateAddRowAppearance = Appearance118
        Me.grdExpenses.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdExpenses.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdExpenses.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdExpenses.Location = New System.Drawing.Point(2, 2)
        Me.grdExpenses.Name = "grdExpenses"
        Me.grdExpenses.Size = New System.Drawing.Size(905, 496)
        Me.grdExpenses.TabIndex = 1
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.grdInventory)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(907, 614)
        '
        'grdInventory
        '
        Appearance98.BackColor = System.Drawing.SystemColors.Window
        Appearance98.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdInventory.DisplayLayout.Appearance = Appearance98
        Me.grdInventory.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        grdInventory_PurchaseEntityCollection_Id.Header.VisiblePosition = 0
        grdInventory_PurchaseEntityCollection_Id.Hidden = True
        grdInventory_PurchaseEntityCollection_Id.Width = 53
        grdInventory_PurchaseEntityCollection_VendorCompany.Header.Caption = "Vendor Company"
        grdInventory_PurchaseEntityCollection_VendorCompany.Header.VisiblePosition = 2
        grdInventory_PurchaseEntityCollection_VendorCompany.Width = 248
        grdInventory_PurchaseEntityCollection_VendorAccountNumber.Header.Caption = "Account Number"
        grdInventory_PurchaseEntityCollection_VendorAccountNumber.Header.VisiblePosition = 3
        grdInventory_PurchaseEntityCollection_VendorAccountNumber.Width = 171
        grdInventory_PurchaseEntityCollection_PurchaseNumber.Header.Caption = "Purchase Number"
        grdInventory_PurchaseEntityCollection_PurchaseNumber.Header.VisiblePosition = 4
        grdInventory_PurchaseEntityCollection_PurchaseNumber.Width = 116
        grdInventory_PurchaseEntityCollection_Date.Format = "dd/MM/yyyy"
        grdInventory_PurchaseEntityCollection_Date.Header.VisiblePosition = 5
        grdInventory_PurchaseEntityCollection_Date.Width = 82
        grdInventory_PurchaseEntityCollection_Total.Format = "c"
        grdInventory_PurchaseEntityCollection_Total.Header.VisiblePosition = 6
        grdInventory_PurchaseEntityCollection_Total.Width = 89
        grdInventory_PurchaseEntityCollection_PurchaseLine.Header.VisiblePosition = 8
        grdInventory_PurchaseEntityCollection_PurchaseLine.Width = 81
        grdInventory_PurchaseEntityCollection_Exclude.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        grdInventory_PurchaseEntityCollection_Exclude.DataType = GetType(Boolean)
        grdInventory_PurchaseEntityCollection_Exclude.Header.VisiblePosition = 1
        grdInventory_PurchaseEntityCollection_Exclude.Width = 90
        grdInventory_PurchaseEntityCollection_ExportStatus.Header.Caption = "Export Status"
        grdInventory_PurchaseEntityCollection_ExportStatus.Header.VisiblePosition = 7
        grdInventory_PurchaseEntityCollection_ExportStatus.Width = 88
        grdInventory_PurchaseEntityCollection.Columns.AddRange(New Object() {grdInventory_PurchaseEntityCollection_Id, grdInventory_PurchaseEntityCollection_VendorCompany, grdInventory_PurchaseEntityCollection_VendorAccountNumber, grdInventory_PurchaseEntityCollection_PurchaseNumber, grdInventory_PurchaseEntityCollection_Date, grdInventory_PurchaseEntityCollection_Total, grdInventory_PurchaseEntityCollection_PurchaseLine, grdInventory_PurchaseEntityCollection_Exclude, grdInventory_PurchaseEntityCollection_ExportStatus})
        grdInventory_PurchaseLine_Id.Header.VisiblePosition = 0
        grdInventory_PurchaseLine_Id.Hidden = True
        grdInventory_PurchaseLine_Id.Width = 115
        grdInventory_PurchaseLine_PurchaseId.Header.VisiblePosition = 1
        grdInventory_PurchaseLine_PurchaseId.Hidden = True
        grdInventory_PurchaseLine_PurchaseId.Width = 134
        grdInventory_PurchaseLine_ItemId.Header.Caption = "Item ID"
        grdInventory_PurchaseLine_ItemId.Header.VisiblePosition = 2
        grdInventory_PurchaseLine_ItemId.Width = 265
        grdInventory_PurchaseLine_Description.Header.VisiblePosition = 3
        grdInventory_PurchaseLine_Description.Width = 262
        grdInventory_PurchaseLine_Quantity.Format = "0"
        grdInventory_PurchaseLine_Quantity.Header.VisiblePosition = 4
        grdInventory_PurchaseLine_Quantity.Width = 99
        grdInventory_PurchaseLine_UnitCost.Format = "c"
        grdInventory_PurchaseLine_UnitCost.Header.Caption = "Unit Cost"
        grdInventory_PurchaseLine_UnitCost.Header.VisiblePosition = 5
        grdInventory_PurchaseLine_UnitCost.Width = 136
        grdInventory_PurchaseLine_Amount.Format = "c"
        grdInventory_PurchaseLine_Amount.Header.VisiblePosition = 6
        grdInventory_PurchaseLine_Amount.Width = 103
        grdInventory_PurchaseLine.Columns.AddRange(New Object() {grdInventory_PurchaseLine_Id, grdInventory_PurchaseLine_PurchaseId, grdInventory_PurchaseLine_ItemId, grdInventory_PurchaseLine_Description, grdInventory_PurchaseLine_Quantity, grdInventory_PurchaseLine_UnitCost, grdInventory_PurchaseLine_Amount})
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(grdInventory_PurchaseEntityCollection)
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(grdInventory_PurchaseLine)
        Me.grdInventory.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance32.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance32.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance32.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.GroupByBox.Appearance = Appearance32
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance34
        Me.grdInventory.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.GroupByBox.Hidden = True
        Appearance35.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance35.BackColor2 = System.Drawing.SystemColors.Control
        Appearance35.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance35.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.PromptAppearance = Appearance35
        Me.grdInventory.DisplayLayout.MaxBandDepth = 2
        Me.grdInventory.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInventory.DisplayLayout.MaxRowScrollRegions = 1
        Appearance36.BackColor = System.Drawing.SystemColors.Window
        Appearance36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInventory.DisplayLayout.Override.ActiveCellAppearance = Appearance36
        Appearance37.BackColor = System.Drawing.Color.Transparent
        Me.grdInventory.DisplayLayout.Override.ActiveRowAppearance = Appearance37
        Me.grdInventory.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdInventory.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdInventory.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInventory.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdInventory.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance38.BackColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.CardAreaAppearance = Appearance38
        Appearance39.BorderColor = System.Drawing.Color.Silver
        Appearance39.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInventory.DisplayLayout.Override.CellAppearance = Appearance39
        Me.grdInventory.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdInventory.DisplayLayout.Override.CellPadding = 0
        Appearance40.BackColor = System.Drawing.SystemColors.Control
        Appearance40.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance40.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance40.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance40.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.GroupByRowAppearance = Appearance40
        Appearance42.TextHAlignAsString = "Left"
        Me.grdInventory.DisplayLayout.Override.HeaderAppearance = Appearance42
        Me.grdInventory.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdInventory.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Appearance43.BorderColor = System.Drawing.Color.Silver
        Me.grdInventory.DisplayLayout.Override.RowAppearance = Appearance43
        Me.grdInventory.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdInventory.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance45.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdInventory.DisplayLayout.Override.TemplateAddRowAppearance = Appearance45
        Me.grdInventory.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdInventory.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdInventory.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdInventory.Location = New System.Drawing.Point(2, 2)
        Me.grdInventory.Name = "grdInventory"
        Me.grdInventory.Size = New System.Drawing.Size(905, 496)
        Me.grdInventory.TabIndex = 2
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance50.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        Me.btnHelp.Appearance = Appearance50
        Me.btnHelp.ImageList = Me.ilst16
        Me.btnHelp.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnHelp.Location = New System.Drawing.Point(5, 596)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(88, 24)
        Me.btnHelp.TabIndex = 299
        Me.btnHelp.Text = "Help"
        '
        'UltraLabel36
        '
        Appearance70.BackColor = System.Drawing.Color.Transparent
        Appearance70.FontData.BoldAsString = "True"
        Appearance70.ForeColor = System.Drawing.Color.Black
        Appearance70.TextVAlignAsString = "Middle"
        Me.UltraLabel36.Appearance = Appearance70
        Me.UltraLabel36.Location = New System.Drawing.Point(16, 493)
        Me.UltraLabel36.Name = "UltraLabel36"
        Me.UltraLabel36.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel36.TabIndex = 174
        Me.UltraLabel36.Text = "Item"
        '
        'UltraTextEditor1
        '
        Appearance74.TextHAlignAsString = "Left"
        Me.UltraTextEditor1.Appearance = Appearance74
        Me.UltraTextEditor1.AutoSize = False
        Me.UltraTextEditor1.Location = New System.Drawing.Point(189, 337)
        Me.UltraTextEditor1.MaxLength = 15
        Me.UltraTextEditor1.Name = "UltraTextEditor1"
        Me.UltraTextEditor1.Size = New System.Drawing.Size(99, 21)
        Me.UltraTextEditor1.TabIndex = 107
        Me.UltraTextEditor1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel37
        '
        Appearance80.BackColor = System.Drawing.Color.Transparent
        Appearance80.TextVAlignAsString = "Middle"
        Me.UltraLabel37.Appearance = Appearance80
        Me.UltraLabel37.Location = New System.Drawing.Point(189, 357)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(230, 21)
        Me.UltraLabel37.TabIndex = 189
        Me.UltraLabel37.Text = "(The maximum MYOB Card is 16 characters)"
        '
        'UltraLabel38
        '
        Appearance85.BackColor = System.Drawing.Color.Transparent
        Appearance85.TextVAlignAsString = "Middle"
        Me.UltraLabel38.Appearance = Appearance85
        Me.UltraLabel38.Location = New System.Drawing.Point(23, 337)
        Me.UltraLabel38.Name = "UltraLabel38"
        Me.UltraLabel38.Size = New System.Drawing.Size(150, 21)
        Me.UltraLabel38.TabIndex = 187
        Me.UltraLabel38.Text = "Supplier Card ID Prefix:"
        '
        'UltraTextEditor2
        '
        Appearance90.TextHAlignAsString = "Left"
        Me.UltraTextEditor2.Appearance = Appearance90
        Me.UltraTextEditor2.AutoSize = False
        Me.UltraTextEditor2.Location = New System.Drawing.Point(449, 601)
        Me.UltraTextEditor2.MaxLength = 10
        Me.UltraTextEditor2.Name = "UltraTextEditor2"
        Me.UltraTextEditor2.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor2.TabIndex = 182
        Me.UltraTextEditor2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel39
        '
        Appearance91.BackColor = System.Drawing.Color.Transparent
        Appearance91.TextVAlignAsString = "Middle"
        Me.UltraLabel39.Appearance = Appearance91
        Me.UltraLabel39.Location = New System.Drawing.Point(309, 602)
        Me.UltraLabel39.Name = "UltraLabel39"
        Me.UltraLabel39.Size = New System.Drawing.Size(145, 21)
        Me.UltraLabel39.TabIndex = 185
        Me.UltraLabel39.Text = "Location ID for Purchases:"
        '
        'UltraComboEditor1
        '
        Me.UltraComboEditor1.AutoSize = False
        Me.UltraComboEditor1.DropDownListWidth = 140
        Me.UltraComboEditor1.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor1.Location = New System.Drawing.Point(449, 212)
        Me.UltraComboEditor1.Name = "UltraComboEditor1"
        Me.UltraComboEditor1.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor1.TabIndex = 93
        Me.UltraComboEditor1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel40
        '
        Appearance92.BackColor = System.Drawing.Color.Transparent
        Appearance92.TextVAlignAsString = "Middle"
        Me.UltraLabel40.Appearance = Appearance92
        Me.UltraLabel40.Location = New System.Drawing.Point(308, 212)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(142, 21)
        Me.UltraLabel40.TabIndex = 183
        Me.UltraLabel40.Text = "Purchase Delivery Status:"
        '
        'UltraLabel41
        '
        Appearance107.BackColor = System.Drawing.Color.Transparent
        Appearance107.TextVAlignAsString = "Middle"
        Me.UltraLabel41.Appearance = Appearance107
        Me.UltraLabel41.Location = New System.Drawing.Point(65, 558)
        Me.UltraLabel41.Name = "UltraLabel41"
        Me.UltraLabel41.Size = New System.Drawing.Size(229, 21)
        Me.UltraLabel41.TabIndex = 182
        Me.UltraLabel41.Text = "(Only available in MYOB Premier Enterprise)"
        '
        'UltraTextEditor3
        '
        Appearance95.TextHAlignAsString = "Left"
        Me.UltraTextEditor3.Appearance = Appearance95
        Me.UltraTextEditor3.AutoSize = False
        Me.UltraTextEditor3.Location = New System.Drawing.Point(189, 601)
        Me.UltraTextEditor3.MaxLength = 10
        Me.UltraTextEditor3.Name = "UltraTextEditor3"
        Me.UltraTextEditor3.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor3.TabIndex = 181
        Me.UltraTextEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel42
        '
        Appearance96.BackColor = System.Drawing.Color.Transparent
        Appearance96.TextVAlignAsString = "Middle"
        Me.UltraLabel42.Appearance = Appearance96
        Me.UltraLabel42.Location = New System.Drawing.Point(23, 602)
        Me.UltraLabel42.Name = "UltraLabel42"
        Me.UltraLabel42.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel42.TabIndex = 179
        Me.UltraLabel42.Text = "Location ID for Sales:"
        '
        'UltraCheckEditor1
        '
        Appearance21.TextHAlignAsString = "Left"
        Me.UltraCheckEditor1.Appearance = Appearance21
        Me.UltraCheckEditor1.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor1.Location = New System.Drawing.Point(23, 579)
        Me.UltraCheckEditor1.Name = "UltraCheckEditor1"
        Me.UltraCheckEditor1.Size = New System.Drawing.Size(179, 20)
        Me.UltraCheckEditor1.TabIndex = 180
        Me.UltraCheckEditor1.Text = "Do you use MYOB Locations?"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.DarkGray
        Me.Panel10.Location = New System.Drawing.Point(295, 570)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(269, 1)
        Me.Panel10.TabIndex = 177
        '
        'UltraLabel43
        '
        Appearance89.BackColor = System.Drawing.Color.Transparent
        Appearance89.FontData.BoldAsString = "True"
        Appearance89.ForeColor = System.Drawing.Color.Black
        Appearance89.TextVAlignAsString = "Middle"
        Me.UltraLabel43.Appearance = Appearance89
        Me.UltraLabel43.Location = New System.Drawing.Point(16, 558)
        Me.UltraLabel43.Name = "UltraLabel43"
        Me.UltraLabel43.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel43.TabIndex = 176
        Me.UltraLabel43.Text = "Location"
        '
        'UltraCheckEditor2
        '
        Appearance86.TextHAlignAsString = "Left"
        Me.UltraCheckEditor2.Appearance = Appearance86
        Me.UltraCheckEditor2.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor2.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor2.Location = New System.Drawing.Point(23, 108)
        Me.UltraCheckEditor2.Name = "UltraCheckEditor2"
        Me.UltraCheckEditor2.Size = New System.Drawing.Size(179, 43)
        Me.UltraCheckEditor2.TabIndex = 75
        Me.UltraCheckEditor2.Text = "Only select if VelriRen Rates and Unit Prices are Tax Inclusive"
        '
        'UltraOptionSet1
        '
        Me.UltraOptionSet1.BackColor = System.Drawing.Color.Transparent
        Me.UltraOptionSet1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraOptionSet1.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "ProductIDOnly"
        ValueListItem1.DisplayText = "Use Product ID Only"
        ValueListItem2.DataValue = "NonProductID"
        ValueListItem2.DisplayText = "Replace Product ID with Non-Product ID if specified"
        Me.UltraOptionSet1.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.UltraOptionSet1.ItemSpacingHorizontal = 37
        Me.UltraOptionSet1.ItemSpacingVertical = 6
        Me.UltraOptionSet1.Location = New System.Drawing.Point(23, 520)
        Me.UltraOptionSet1.Name = "UltraOptionSet1"
        Me.UltraOptionSet1.Size = New System.Drawing.Size(541, 22)
        Me.UltraOptionSet1.TabIndex = 175
        Me.UltraOptionSet1.TextIndentation = 5
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.DarkGray
        Me.Panel11.Location = New System.Drawing.Point(48, 505)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(516, 1)
        Me.Panel11.TabIndex = 174
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.DarkGray
        Me.Panel12.Location = New System.Drawing.Point(41, 396)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(523, 1)
        Me.Panel12.TabIndex = 173
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.DarkGray
        Me.Panel13.Location = New System.Drawing.Point(56, 259)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(508, 1)
        Me.Panel13.TabIndex = 173
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.DarkGray
        Me.Panel14.Location = New System.Drawing.Point(124, 176)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(440, 1)
        Me.Panel14.TabIndex = 173
    End Sub

End Class
