Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        '
        'txtMyobFileLocation
        '
        Me.txtMyobFileLocation.Size = New System.Drawing.Size(387, 21)
        Me.txtMyobFileLocation.TabIndex = 10
        Me.txtMyobFileLocation.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtCWSite
        '
        Me.txtCWSite.AutoSize = False
        Me.txtCWSite.Location = New System.Drawing.Point(155, 324)
        Me.txtCWSite.MaxLength = 1000
        Me.txtCWSite.Name = "txtCWSite"
        Me.txtCWSite.Size = New System.Drawing.Size(399, 21)
        Me.txtCWSite.TabIndex = 40
        Me.txtCWSite.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel5
        '
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance18
        Me.UltraLabel5.Location = New System.Drawing.Point(22, 325)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel5.TabIndex = 15
        Me.UltraLabel5.Text = "Site:"
        '
        'UltraLabel15
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance2
        Me.UltraLabel15.Location = New System.Drawing.Point(24, 143)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel15.TabIndex = 77
        Me.UltraLabel15.Text = "MYOB Version:"
        '
        'btnBrowseMyobFileLocation
        '
        Appearance19.Image = "Browse 16 (open_document_16).ico"
        Appearance19.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance19.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.btnBrowseMyobFileLocation.Appearance = Appearance19
        Me.btnBrowseMyobFileLocation.ImageList = Me.ilst16
        Me.btnBrowseMyobFileLocation.ImageSize = New System.Drawing.Size(12, 12)
        Me.btnBrowseMyobFileLocation.Location = New System.Drawing.Point(544, 43)
        Me.btnBrowseMyobFileLocation.Name = "btnBrowseMyobFileLocation"
        Me.btnBrowseMyobFileLocation.Size = New System.Drawing.Size(22, 21)
        Me.btnBrowseMyobFileLocation.TabIndex = 11
        '
        'lblMYOBConnectionStatus
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Appearance7.FontData.BoldAsString = "True"
        Appearance7.ForeColor = System.Drawing.Color.Green
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblMYOBConnectionStatus.Appearance = Appearance7
        Me.lblMYOBConnectionStatus.AutoSize = True
        Me.lblMYOBConnectionStatus.Location = New System.Drawing.Point(416, 146)
        Me.lblMYOBConnectionStatus.Name = "lblMYOBConnectionStatus"
        Me.lblMYOBConnectionStatus.Size = New System.Drawing.Size(138, 14)
        Me.lblMYOBConnectionStatus.TabIndex = 21
        Me.lblMYOBConnectionStatus.Text = "MYOB Connection Status"
        Me.lblMYOBConnectionStatus.Visible = False
        '
        'btnTestConnectionMyob
        '
        Appearance10.Image = "Test Connection 16 (db_rules16).ico"
        Me.btnTestConnectionMyob.Appearance = Appearance10
        Me.btnTestConnectionMyob.ImageList = Me.ilst16
        Me.btnTestConnectionMyob.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnTestConnectionMyob.Location = New System.Drawing.Point(730, 172)
        Me.btnTestConnectionMyob.Name = "btnTestConnectionMyob"
        Me.btnTestConnectionMyob.Size = New System.Drawing.Size(121, 24)
        Me.btnTestConnectionMyob.TabIndex = 20
        Me.btnTestConnectionMyob.Text = "Test Connection"
        '
        'txtMyobUsername
        '
        Me.txtMyobUsername.AutoSize = False
        Me.txtMyobUsername.Location = New System.Drawing.Point(157, 63)
        Me.txtMyobUsername.MaxLength = 100
        Me.txtMyobUsername.Name = "txtMyobUsername"
        Me.txtMyobUsername.Size = New System.Drawing.Size(239, 21)
        Me.txtMyobUsername.TabIndex = 12
        Me.txtMyobUsername.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnBrowseMyobApplicationLocation
        '
        Appearance11.Image = "Browse 16 (open_document_16).ico"
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.btnBrowseMyobApplicationLocation.Appearance = Appearance11
        Me.btnBrowseMyobApplicationLocation.ImageList = Me.ilst16
        Me.btnBrowseMyobApplicationLocation.ImageSize = New System.Drawing.Size(12, 12)
        Me.btnBrowseMyobApplicationLocation.Location = New System.Drawing.Point(544, 103)
        Me.btnBrowseMyobApplicationLocation.Name = "btnBrowseMyobApplicationLocation"
        Me.btnBrowseMyobApplicationLocation.Size = New System.Drawing.Size(22, 21)
        Me.btnBrowseMyobApplicationLocation.TabIndex = 15
        '
        'txtMyobApplicationLocation
        '
        Me.txtMyobApplicationLocation.AutoSize = False
        Me.txtMyobApplicationLocation.Location = New System.Drawing.Point(157, 103)
        Me.txtMyobApplicationLocation.MaxLength = 1000
        Me.txtMyobApplicationLocation.Name = "txtMyobApplicationLocation"
        Me.txtMyobApplicationLocation.Size = New System.Drawing.Size(387, 21)
        Me.txtMyobApplicationLocation.TabIndex = 14
        Me.txtMyobApplicationLocation.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtMyobPassword
        '
        Me.txtMyobPassword.AutoSize = False
        Me.txtMyobPassword.Location = New System.Drawing.Point(157, 83)
        Me.txtMyobPassword.MaxLength = 100
        Me.txtMyobPassword.Name = "txtMyobPassword"
        Me.txtMyobPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMyobPassword.Size = New System.Drawing.Size(239, 21)
        Me.txtMyobPassword.TabIndex = 13
        Me.txtMyobPassword.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel3
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance8
        Me.UltraLabel3.Location = New System.Drawing.Point(24, 43)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel3.TabIndex = 10
        Me.UltraLabel3.Text = "MYOB File Location:"
        '
        'UltraLabel1
        '
        Appearance14.BackColor = System.Drawing.Color.Transparent
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance14
        Me.UltraLabel1.Location = New System.Drawing.Point(24, 63)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel1.TabIndex = 13
        Me.UltraLabel1.Text = "Username:"
        '
        'UltraLabel2
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance16
        Me.UltraLabel2.Location = New System.Drawing.Point(24, 83)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel2.TabIndex = 15
        Me.UltraLabel2.Text = "Password:"
        '
        'UltraLabel4
        '
        Appearance17.BackColor = System.Drawing.Color.Transparent
        Appearance17.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance17
        Me.UltraLabel4.Location = New System.Drawing.Point(24, 103)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel4.TabIndex = 17
        Me.UltraLabel4.Text = "Application Location:"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.chkCreditFromCW)
        Me.UltraTabPageControl1.Controls.Add(Me.chkTruncateItemDescription)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel72)
        Me.UltraTabPageControl1.Controls.Add(Me.cboPurchaseExportOptions)
        Me.UltraTabPageControl1.Controls.Add(Me.cboInvoiceDetailOption)
        Me.UltraTabPageControl1.Controls.Add(Me.cboExpenseExportOptions)
        Me.UltraTabPageControl1.Controls.Add(Me.cboInvoiceExportOptions)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel73)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel71)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel70)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel69)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsTaxProcurementFreight)
        Me.UltraTabPageControl1.Controls.Add(Me.btnPaymentTerm)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel67)
        Me.UltraTabPageControl1.Controls.Add(Me.chkTruncatePurchaseNumber)
        Me.UltraTabPageControl1.Controls.Add(Me.chkTruncateInvoiceNumber)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel3)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsAddMYOBEmployeeAsSupplierCards)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsUpdateMYOBEmployeeAsSupplierCard)
        Me.UltraTabPageControl1.Controls.Add(Me.cboExpenseDeliveryStatus)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel62)
        Me.UltraTabPageControl1.Controls.Add(Me.cboExportExpenses)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel64)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsTaxIncludedExpense)
        Me.UltraTabPageControl1.Controls.Add(Me.chkTruncateCardId)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel61)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsTaxIncludedPurchase)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel60)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsUsePaymentTerm)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel16)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel59)
        Me.UltraTabPageControl1.Controls.Add(Me.txtSupplierCardPrefix)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel35)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel34)
        Me.UltraTabPageControl1.Controls.Add(Me.cboPurchaseDeliveryStatus)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel31)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsTaxIncluded)
        Me.UltraTabPageControl1.Controls.Add(Me.optProductID)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel7)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel18)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel32)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel30)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel28)
        Me.UltraTabPageControl1.Controls.Add(Me.cboDeliveryStatus)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel16)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsAddMYOBItems)
        Me.UltraTabPageControl1.Controls.Add(Me.txtMYOBTaxExemptCode)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsAddMYOBSupplierCards)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel10)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsAddMYOBCustomerCards)
        Me.UltraTabPageControl1.Controls.Add(Me.uneTaxRate)
        Me.UltraTabPageControl1.Controls.Add(Me.txtMYOBTaxCodeWhenSold)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsUpdateMYOBCustomerCards)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel14)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsUpdateMYOBSupplierCard)
        Me.UltraTabPageControl1.Controls.Add(Me.txtMYOBTaxCodeWhenBought)
        Me.UltraTabPageControl1.Controls.Add(Me.chkIsUpdateMYOBItems)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel12)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel11)
        Me.UltraTabPageControl1.Controls.Add(Me.txtMYOBGSTTaxCode)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel13)
        Me.UltraTabPageControl1.Controls.Add(Me.cboExportSales)
        Me.UltraTabPageControl1.Controls.Add(Me.cboExportPurchases)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl1.Controls.Add(Me.lblExportPurchases)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(870, 561)
        '
        'chkCreditFromCW
        '
        Me.chkCreditFromCW.BackColor = System.Drawing.Color.Transparent
        Me.chkCreditFromCW.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkCreditFromCW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreditFromCW.Location = New System.Drawing.Point(23, 254)
        Me.chkCreditFromCW.Name = "chkCreditFromCW"
        Me.chkCreditFromCW.Size = New System.Drawing.Size(266, 17)
        Me.chkCreditFromCW.TabIndex = 360
        Me.chkCreditFromCW.Text = "Credits Created in ConnecWise"
        '
        'chkTruncateItemDescription
        '
        Me.chkTruncateItemDescription.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateItemDescription.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateItemDescription.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateItemDescription.Location = New System.Drawing.Point(554, 406)
        Me.chkTruncateItemDescription.Name = "chkTruncateItemDescription"
        Me.chkTruncateItemDescription.Size = New System.Drawing.Size(292, 20)
        Me.chkTruncateItemDescription.TabIndex = 305
        Me.chkTruncateItemDescription.Text = "Truncate Item Description if too long (max 255 chars):"
        '
        'UltraLabel72
        '
        Appearance66.BackColor = System.Drawing.Color.Transparent
        Appearance66.TextVAlignAsString = "Middle"
        Me.UltraLabel72.Appearance = Appearance66
        Me.UltraLabel72.Location = New System.Drawing.Point(431, 449)
        Me.UltraLabel72.Name = "UltraLabel72"
        Me.UltraLabel72.Size = New System.Drawing.Size(354, 49)
        Me.UltraLabel72.TabIndex = 304
        Me.UltraLabel72.Text = "Select this option to use the payment term indicated on every invoice. If unselec" & _
    "ted then they will be defaulted to the terms on the customer card in MYOB."
        '
        'cboPurchaseExportOptions
        '
        Me.cboPurchaseExportOptions.AutoSize = False
        Me.cboPurchaseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboPurchaseExportOptions.Location = New System.Drawing.Point(730, 184)
        Me.cboPurchaseExportOptions.Name = "cboPurchaseExportOptions"
        Me.cboPurchaseExportOptions.Size = New System.Drawing.Size(117, 21)
        Me.cboPurchaseExportOptions.TabIndex = 19
        '
        'cboInvoiceDetailOption
        '
        Me.cboInvoiceDetailOption.AutoSize = False
        Me.cboInvoiceDetailOption.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "Omitted"
        ValueListItem2.DataValue = "1"
        ValueListItem2.DisplayText = "Summary"
        ValueListItem3.DataValue = "2"
        ValueListItem3.DisplayText = "Detailed"
        Me.cboInvoiceDetailOption.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cboInvoiceDetailOption.Location = New System.Drawing.Point(172, 204)
        Me.cboInvoiceDetailOption.Name = "cboInvoiceDetailOption"
        Me.cboInvoiceDetailOption.Size = New System.Drawing.Size(117, 21)
        Me.cboInvoiceDetailOption.TabIndex = 12
        '
        'cboExpenseExportOptions
        '
        Me.cboExpenseExportOptions.AutoSize = False
        Me.cboExpenseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExpenseExportOptions.Location = New System.Drawing.Point(453, 184)
        Me.cboExpenseExportOptions.Name = "cboExpenseExportOptions"
        Me.cboExpenseExportOptions.Size = New System.Drawing.Size(117, 21)
        Me.cboExpenseExportOptions.TabIndex = 16
        '
        'cboInvoiceExportOptions
        '
        Me.cboInvoiceExportOptions.AutoSize = False
        Me.cboInvoiceExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboInvoiceExportOptions.Location = New System.Drawing.Point(172, 184)
        Me.cboInvoiceExportOptions.Name = "cboInvoiceExportOptions"
        Me.cboInvoiceExportOptions.Size = New System.Drawing.Size(117, 21)
        Me.cboInvoiceExportOptions.TabIndex = 11
        '
        'UltraLabel73
        '
        Appearance98.BackColor = System.Drawing.Color.Transparent
        Appearance98.TextVAlignAsString = "Middle"
        Me.UltraLabel73.Appearance = Appearance98
        Me.UltraLabel73.Location = New System.Drawing.Point(23, 205)
        Me.UltraLabel73.Name = "UltraLabel73"
        Me.UltraLabel73.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel73.TabIndex = 303
        Me.UltraLabel73.Text = "Invoice Detail Option:"
        '
        'UltraLabel71
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel71.Appearance = Appearance20
        Me.UltraLabel71.Location = New System.Drawing.Point(589, 184)
        Me.UltraLabel71.Name = "UltraLabel71"
        Me.UltraLabel71.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel71.TabIndex = 303
        Me.UltraLabel71.Text = "Layout:"
        '
        'UltraLabel70
        '
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel70.Appearance = Appearance13
        Me.UltraLabel70.Location = New System.Drawing.Point(305, 184)
        Me.UltraLabel70.Name = "UltraLabel70"
        Me.UltraLabel70.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel70.TabIndex = 303
        Me.UltraLabel70.Text = "Layout:"
        '
        'UltraLabel69
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel69.Appearance = Appearance15
        Me.UltraLabel69.Location = New System.Drawing.Point(23, 184)
        Me.UltraLabel69.Name = "UltraLabel69"
        Me.UltraLabel69.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel69.TabIndex = 303
        Me.UltraLabel69.Text = "Layout:"
        '
        'chkIsTaxProcurementFreight
        '
        Appearance12.TextHAlignAsString = "Left"
        Me.chkIsTaxProcurementFreight.Appearance = Appearance12
        Me.chkIsTaxProcurementFreight.BackColor = System.Drawing.Color.Transparent
        Me.chkIsTaxProcurementFreight.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsTaxProcurementFreight.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsTaxProcurementFreight.Location = New System.Drawing.Point(671, 96)
        Me.chkIsTaxProcurementFreight.Name = "chkIsTaxProcurementFreight"
        Me.chkIsTaxProcurementFreight.Size = New System.Drawing.Size(179, 22)
        Me.chkIsTaxProcurementFreight.TabIndex = 8
        Me.chkIsTaxProcurementFreight.Text = "Tax Procurement Freight:"
        '
        'btnPaymentTerm
        '
        Me.btnPaymentTerm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance9.Image = "Save 16 (save_16).ico"
        Me.btnPaymentTerm.Appearance = Appearance9
        Me.btnPaymentTerm.ImageSize = New System.Drawing.Size(0, 0)
        Me.btnPaymentTerm.Location = New System.Drawing.Point(225, 460)
        Me.btnPaymentTerm.Name = "btnPaymentTerm"
        Me.btnPaymentTerm.Size = New System.Drawing.Size(193, 24)
        Me.btnPaymentTerm.TabIndex = 33
        Me.btnPaymentTerm.Text = "Configure Payment Term Mappings"
        '
        'UltraLabel67
        '
        Appearance50.BackColor = System.Drawing.Color.Transparent
        Appearance50.FontData.BoldAsString = "True"
        Appearance50.ForeColor = System.Drawing.Color.Black
        Appearance50.TextVAlignAsString = "Middle"
        Me.UltraLabel67.Appearance = Appearance50
        Me.UltraLabel67.Location = New System.Drawing.Point(677, 524)
        Me.UltraLabel67.Name = "UltraLabel67"
        Me.UltraLabel67.Size = New System.Drawing.Size(170, 21)
        Me.UltraLabel67.TabIndex = 207
        Me.UltraLabel67.Text = "Continued on the next tab..."
        '
        'chkTruncatePurchaseNumber
        '
        Me.chkTruncatePurchaseNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncatePurchaseNumber.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncatePurchaseNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncatePurchaseNumber.Location = New System.Drawing.Point(588, 207)
        Me.chkTruncatePurchaseNumber.Name = "chkTruncatePurchaseNumber"
        Me.chkTruncatePurchaseNumber.Size = New System.Drawing.Size(259, 20)
        Me.chkTruncatePurchaseNumber.TabIndex = 20
        Me.chkTruncatePurchaseNumber.Text = "Truncate Purchase # if too long (max 8 chars):"
        '
        'chkTruncateInvoiceNumber
        '
        Me.chkTruncateInvoiceNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateInvoiceNumber.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateInvoiceNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateInvoiceNumber.Location = New System.Drawing.Point(23, 228)
        Me.chkTruncateInvoiceNumber.Name = "chkTruncateInvoiceNumber"
        Me.chkTruncateInvoiceNumber.Size = New System.Drawing.Size(266, 20)
        Me.chkTruncateInvoiceNumber.TabIndex = 13
        Me.chkTruncateInvoiceNumber.Text = "Truncate Inv # if too long (max 8 chars):"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Location = New System.Drawing.Point(56, 280)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(798, 1)
        Me.Panel3.TabIndex = 173
        '
        'chkIsAddMYOBEmployeeAsSupplierCards
        '
        Me.chkIsAddMYOBEmployeeAsSupplierCards.BackColor = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBEmployeeAsSupplierCards.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBEmployeeAsSupplierCards.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Location = New System.Drawing.Point(429, 292)
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Name = "chkIsAddMYOBEmployeeAsSupplierCards"
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Size = New System.Drawing.Size(258, 20)
        Me.chkIsAddMYOBEmployeeAsSupplierCards.TabIndex = 26
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Text = "Create MYOB Supplier Cards for Employees:"
        '
        'chkIsUpdateMYOBEmployeeAsSupplierCard
        '
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Location = New System.Drawing.Point(429, 311)
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Name = "chkIsUpdateMYOBEmployeeAsSupplierCard"
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Size = New System.Drawing.Size(258, 20)
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.TabIndex = 27
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Text = "Update MYOB Supplier Cards for Employees:"
        '
        'cboExpenseDeliveryStatus
        '
        Me.cboExpenseDeliveryStatus.AutoSize = False
        Me.cboExpenseDeliveryStatus.DropDownListWidth = 140
        Me.cboExpenseDeliveryStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExpenseDeliveryStatus.Location = New System.Drawing.Point(453, 164)
        Me.cboExpenseDeliveryStatus.Name = "cboExpenseDeliveryStatus"
        Me.cboExpenseDeliveryStatus.Size = New System.Drawing.Size(117, 21)
        Me.cboExpenseDeliveryStatus.TabIndex = 15
        Me.cboExpenseDeliveryStatus.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel62
        '
        Appearance53.BackColor = System.Drawing.Color.Transparent
        Appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel62.Appearance = Appearance53
        Me.UltraLabel62.Location = New System.Drawing.Point(305, 164)
        Me.UltraLabel62.Name = "UltraLabel62"
        Me.UltraLabel62.Size = New System.Drawing.Size(142, 21)
        Me.UltraLabel62.TabIndex = 202
        Me.UltraLabel62.Text = "Expense Delivery Status:"
        '
        'cboExportExpenses
        '
        Me.cboExportExpenses.AutoSize = False
        Me.cboExportExpenses.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportExpenses.Location = New System.Drawing.Point(453, 144)
        Me.cboExportExpenses.Name = "cboExportExpenses"
        Me.cboExportExpenses.Size = New System.Drawing.Size(117, 21)
        Me.cboExportExpenses.TabIndex = 14
        Me.cboExportExpenses.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel64
        '
        Appearance41.BackColor = System.Drawing.Color.Transparent
        Appearance41.TextVAlignAsString = "Middle"
        Me.UltraLabel64.Appearance = Appearance41
        Me.UltraLabel64.Location = New System.Drawing.Point(305, 144)
        Me.UltraLabel64.Name = "UltraLabel64"
        Me.UltraLabel64.Size = New System.Drawing.Size(123, 21)
        Me.UltraLabel64.TabIndex = 201
        Me.UltraLabel64.Text = "Export Expenses as:"
        '
        'chkIsTaxIncludedExpense
        '
        Appearance59.TextHAlignAsString = "Left"
        Me.chkIsTaxIncludedExpense.Appearance = Appearance59
        Me.chkIsTaxIncludedExpense.BackColor = System.Drawing.Color.Transparent
        Me.chkIsTaxIncludedExpense.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsTaxIncludedExpense.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsTaxIncludedExpense.Location = New System.Drawing.Point(405, 94)
        Me.chkIsTaxIncludedExpense.Name = "chkIsTaxIncludedExpense"
        Me.chkIsTaxIncludedExpense.Size = New System.Drawing.Size(116, 22)
        Me.chkIsTaxIncludedExpense.TabIndex = 7
        Me.chkIsTaxIncludedExpense.Text = "Expenses:"
        '
        'chkTruncateCardId
        '
        Me.chkTruncateCardId.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateCardId.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateCardId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateCardId.Location = New System.Drawing.Point(26, 355)
        Me.chkTruncateCardId.Name = "chkTruncateCardId"
        Me.chkTruncateCardId.Size = New System.Drawing.Size(180, 20)
        Me.chkTruncateCardId.TabIndex = 30
        Me.chkTruncateCardId.Text = "Truncate if Card ID is too long:"
        '
        'UltraLabel61
        '
        Appearance62.BackColor = System.Drawing.Color.Transparent
        Appearance62.TextVAlignAsString = "Middle"
        Me.UltraLabel61.Appearance = Appearance62
        Me.UltraLabel61.Location = New System.Drawing.Point(23, 75)
        Me.UltraLabel61.Name = "UltraLabel61"
        Me.UltraLabel61.Size = New System.Drawing.Size(624, 21)
        Me.UltraLabel61.TabIndex = 195
        Me.UltraLabel61.Text = "Only select the following options if you enter tax inclusive prices into VelriRen:"
        '
        'chkIsTaxIncludedPurchase
        '
        Appearance100.TextHAlignAsString = "Left"
        Me.chkIsTaxIncludedPurchase.Appearance = Appearance100
        Me.chkIsTaxIncludedPurchase.BackColor = System.Drawing.Color.Transparent
        Me.chkIsTaxIncludedPurchase.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsTaxIncludedPurchase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsTaxIncludedPurchase.Location = New System.Drawing.Point(198, 94)
        Me.chkIsTaxIncludedPurchase.Name = "chkIsTaxIncludedPurchase"
        Me.chkIsTaxIncludedPurchase.Size = New System.Drawing.Size(116, 22)
        Me.chkIsTaxIncludedPurchase.TabIndex = 6
        Me.chkIsTaxIncludedPurchase.Text = "Purchases:"
        '
        'UltraLabel60
        '
        Appearance51.BackColor = System.Drawing.Color.Transparent
        Appearance51.TextVAlignAsString = "Middle"
        Me.UltraLabel60.Appearance = Appearance51
        Me.UltraLabel60.Location = New System.Drawing.Point(106, 436)
        Me.UltraLabel60.Name = "UltraLabel60"
        Me.UltraLabel60.Size = New System.Drawing.Size(205, 21)
        Me.UltraLabel60.TabIndex = 193
        Me.UltraLabel60.Text = "(Only available for Invoice Functionality)"
        '
        'chkIsUsePaymentTerm
        '
        Appearance102.TextHAlignAsString = "Left"
        Me.chkIsUsePaymentTerm.Appearance = Appearance102
        Me.chkIsUsePaymentTerm.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUsePaymentTerm.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUsePaymentTerm.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUsePaymentTerm.Location = New System.Drawing.Point(20, 462)
        Me.chkIsUsePaymentTerm.Name = "chkIsUsePaymentTerm"
        Me.chkIsUsePaymentTerm.Size = New System.Drawing.Size(180, 20)
        Me.chkIsUsePaymentTerm.TabIndex = 32
        Me.chkIsUsePaymentTerm.Text = "Do you use Payment Terms?"
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.DarkGray
        Me.Panel16.Location = New System.Drawing.Point(313, 446)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(538, 1)
        Me.Panel16.TabIndex = 191
        '
        'UltraLabel59
        '
        Appearance103.BackColor = System.Drawing.Color.Transparent
        Appearance103.FontData.BoldAsString = "True"
        Appearance103.ForeColor = System.Drawing.Color.Black
        Appearance103.TextVAlignAsString = "Middle"
        Me.UltraLabel59.Appearance = Appearance103
        Me.UltraLabel59.Location = New System.Drawing.Point(13, 436)
        Me.UltraLabel59.Name = "UltraLabel59"
        Me.UltraLabel59.Size = New System.Drawing.Size(89, 21)
        Me.UltraLabel59.TabIndex = 190
        Me.UltraLabel59.Text = "Payment Terms"
        '
        'txtSupplierCardPrefix
        '
        Appearance69.TextHAlignAsString = "Left"
        Me.txtSupplierCardPrefix.Appearance = Appearance69
        Me.txtSupplierCardPrefix.AutoSize = False
        Me.txtSupplierCardPrefix.Location = New System.Drawing.Point(370, 328)
        Me.txtSupplierCardPrefix.MaxLength = 3
        Me.txtSupplierCardPrefix.Name = "txtSupplierCardPrefix"
        Me.txtSupplierCardPrefix.Size = New System.Drawing.Size(38, 21)
        Me.txtSupplierCardPrefix.TabIndex = 25
        Me.txtSupplierCardPrefix.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel35
        '
        Appearance67.BackColor = System.Drawing.Color.Transparent
        Appearance67.TextVAlignAsString = "Middle"
        Me.UltraLabel35.Appearance = Appearance67
        Me.UltraLabel35.Location = New System.Drawing.Point(212, 354)
        Me.UltraLabel35.Name = "UltraLabel35"
        Me.UltraLabel35.Size = New System.Drawing.Size(456, 21)
        Me.UltraLabel35.TabIndex = 20
        Me.UltraLabel35.Text = "(The maximum MYOB Card ID is 15 characters and 30 for an Item Number)"
        '
        'UltraLabel34
        '
        Appearance60.BackColor = System.Drawing.Color.Transparent
        Appearance60.TextVAlignAsString = "Middle"
        Me.UltraLabel34.Appearance = Appearance60
        Me.UltraLabel34.Location = New System.Drawing.Point(225, 328)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel34.TabIndex = 187
        Me.UltraLabel34.Text = "Supplier Card ID Prefix:"
        '
        'cboPurchaseDeliveryStatus
        '
        Me.cboPurchaseDeliveryStatus.AutoSize = False
        Me.cboPurchaseDeliveryStatus.DropDownListWidth = 140
        Me.cboPurchaseDeliveryStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboPurchaseDeliveryStatus.Location = New System.Drawing.Point(730, 164)
        Me.cboPurchaseDeliveryStatus.Name = "cboPurchaseDeliveryStatus"
        Me.cboPurchaseDeliveryStatus.Size = New System.Drawing.Size(117, 21)
        Me.cboPurchaseDeliveryStatus.TabIndex = 18
        Me.cboPurchaseDeliveryStatus.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel31
        '
        Appearance85.BackColor = System.Drawing.Color.Transparent
        Appearance85.TextVAlignAsString = "Middle"
        Me.UltraLabel31.Appearance = Appearance85
        Me.UltraLabel31.Location = New System.Drawing.Point(589, 164)
        Me.UltraLabel31.Name = "UltraLabel31"
        Me.UltraLabel31.Size = New System.Drawing.Size(142, 21)
        Me.UltraLabel31.TabIndex = 183
        Me.UltraLabel31.Text = "Purchase Delivery Status:"
        '
        'chkIsTaxIncluded
        '
        Appearance77.TextHAlignAsString = "Left"
        Me.chkIsTaxIncluded.Appearance = Appearance77
        Me.chkIsTaxIncluded.BackColor = System.Drawing.Color.Transparent
        Me.chkIsTaxIncluded.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsTaxIncluded.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsTaxIncluded.Location = New System.Drawing.Point(24, 94)
        Me.chkIsTaxIncluded.Name = "chkIsTaxIncluded"
        Me.chkIsTaxIncluded.Size = New System.Drawing.Size(101, 22)
        Me.chkIsTaxIncluded.TabIndex = 5
        Me.chkIsTaxIncluded.Text = "Invoices:"
        '
        'optProductID
        '
        Me.optProductID.BackColor = System.Drawing.Color.Transparent
        Me.optProductID.BackColorInternal = System.Drawing.Color.Transparent
        Me.optProductID.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem4.DataValue = "ProductIDOnly"
        ValueListItem4.DisplayText = "Use Product ID Only"
        ValueListItem5.DataValue = "NonProductID"
        ValueListItem5.DisplayText = "Replace Product ID with Non-Product ID if specified"
        Me.optProductID.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5})
        Me.optProductID.ItemSpacingHorizontal = 37
        Me.optProductID.ItemSpacingVertical = 6
    End Sub

End Class
