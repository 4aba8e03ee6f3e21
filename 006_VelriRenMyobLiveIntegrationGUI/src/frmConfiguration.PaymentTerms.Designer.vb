Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form
    Implements VelriRen.MyobLiveIntegration.MYOBLive.Views.ICompanyFileView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'lnkExportSalesAsHelp
        '
        Me.lnkExportSalesAsHelp.Name = "lnkExportSalesAsHelp"
        Me.lnkExportSalesAsHelp.Size = New System.Drawing.Size(13, 13)
        Me.lnkExportSalesAsHelp.TabIndex = 352
        Me.lnkExportSalesAsHelp.TabStop = True
        Me.lnkExportSalesAsHelp.Text = "?"
        '
        'lnkJobHelp
        '
        Me.lnkJobHelp.AutoSize = True
        Me.lnkJobHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkJobHelp.Location = New System.Drawing.Point(786, 266)
        Me.lnkJobHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkJobHelp.Name = "lnkJobHelp"
        Me.lnkJobHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkJobHelp.TabIndex = 351
        Me.lnkJobHelp.TabStop = True
        Me.lnkJobHelp.Text = "Help with this"
        '
        'lnkCategoriesHelp
        '
        Me.lnkCategoriesHelp.AutoSize = True
        Me.lnkCategoriesHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkCategoriesHelp.Location = New System.Drawing.Point(792, 344)
        Me.lnkCategoriesHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkCategoriesHelp.Name = "lnkCategoriesHelp"
        Me.lnkCategoriesHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkCategoriesHelp.TabIndex = 350
        Me.lnkCategoriesHelp.TabStop = True
        Me.lnkCategoriesHelp.Text = "Help with this"
        '
        'lnkPaymentTermsHelp
        '
        Me.lnkPaymentTermsHelp.AutoSize = True
        Me.lnkPaymentTermsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkPaymentTermsHelp.Location = New System.Drawing.Point(788, 446)
        Me.lnkPaymentTermsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkPaymentTermsHelp.Name = "lnkPaymentTermsHelp"
        Me.lnkPaymentTermsHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkPaymentTermsHelp.TabIndex = 349
        Me.lnkPaymentTermsHelp.TabStop = True
        Me.lnkPaymentTermsHelp.Text = "Help with this"
        '
        'UltraLabel72
        '
        Appearance26.BackColor = System.Drawing.Color.Transparent
        Appearance26.TextVAlignAsString = "Middle"
        Me.UltraLabel72.Appearance = Appearance26
        Me.UltraLabel72.Location = New System.Drawing.Point(438, 446)
        Me.UltraLabel72.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel72.Name = "UltraLabel72"
        Me.UltraLabel72.Size = New System.Drawing.Size(354, 50)
        Me.UltraLabel72.TabIndex = 348
        Me.UltraLabel72.Text = "Select this option to use the payment term indicated on every invoice and purchas" & _
            "e orders. If unselected then they will be defaulted to the terms on the customer" & _
            " card in MYOB."
        '
        'btnPaymentTerm
        '
        Appearance27.Image = "Save 16 (save_16).ico"
        Me.btnPaymentTerm.Appearance = Appearance27
        Me.btnPaymentTerm.ImageSize = New System.Drawing.Size(0, 0)
        Me.btnPaymentTerm.Location = New System.Drawing.Point(222, 454)
        Me.btnPaymentTerm.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnPaymentTerm.Name = "btnPaymentTerm"
        Me.btnPaymentTerm.Size = New System.Drawing.Size(194, 24)
        Me.btnPaymentTerm.TabIndex = 18
        Me.btnPaymentTerm.Text = "Configure Payment Term Mappings"
        '
        'chkIsUsePaymentTerm
        '
        Appearance29.TextHAlignAsString = "Left"
        Me.chkIsUsePaymentTerm.Appearance = Appearance29
        Me.chkIsUsePaymentTerm.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUsePaymentTerm.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUsePaymentTerm.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUsePaymentTerm.Location = New System.Drawing.Point(28, 458)
        Me.chkIsUsePaymentTerm.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUsePaymentTerm.Name = "chkIsUsePaymentTerm"
        Me.chkIsUsePaymentTerm.Size = New System.Drawing.Size(180, 20)
        Me.chkIsUsePaymentTerm.TabIndex = 17
        Me.chkIsUsePaymentTerm.Text = "Do you use Payment Terms?"
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.DarkGray
        Me.Panel16.Location = New System.Drawing.Point(116, 444)
        Me.Panel16.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(744, 2)
        Me.Panel16.TabIndex = 346
        '
        'UltraLabel59
        '
        Appearance30.BackColor = System.Drawing.Color.Transparent
        Appearance30.FontData.BoldAsString = "True"
        Appearance30.ForeColor = System.Drawing.Color.Black
        Appearance30.TextVAlignAsString = "Middle"
        Me.UltraLabel59.Appearance = Appearance30
        Me.UltraLabel59.Location = New System.Drawing.Point(22, 432)
        Me.UltraLabel59.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel59.Name = "UltraLabel59"
        Me.UltraLabel59.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel59.TabIndex = 345
        Me.UltraLabel59.Text = "Payment Terms"
        '
        'optPurchaseOrderDateOption
        '
        Me.optPurchaseOrderDateOption.BackColor = System.Drawing.Color.Transparent
        Me.optPurchaseOrderDateOption.BackColorInternal = System.Drawing.Color.Transparent
        Me.optPurchaseOrderDateOption.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem4.DataValue = "podate"
        ValueListItem4.DisplayText = "PO Date"
        ValueListItem5.DataValue = "supinvdate"
        ValueListItem5.DisplayText = "Vendor Invoice Date (Defaults to PO Date when empty)"
        ValueListItem6.DataValue = "receivedate"
        ValueListItem6.DisplayText = "Receive Date (best for part shipping)"
        Me.optPurchaseOrderDateOption.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6})
        Me.optPurchaseOrderDateOption.ItemSpacingHorizontal = 37
        Me.optPurchaseOrderDateOption.ItemSpacingVertical = 6
        Me.optPurchaseOrderDateOption.Location = New System.Drawing.Point(202, 198)
        Me.optPurchaseOrderDateOption.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.optPurchaseOrderDateOption.Name = "optPurchaseOrderDateOption"
        Me.optPurchaseOrderDateOption.Size = New System.Drawing.Size(654, 22)
        Me.optPurchaseOrderDateOption.TabIndex = 12
        Me.optPurchaseOrderDateOption.TextIndentation = 5
        '
        'UltraLabel66
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel66.Appearance = Appearance16
        Me.UltraLabel66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel66.Location = New System.Drawing.Point(30, 200)
        Me.UltraLabel66.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel66.Name = "UltraLabel66"
        Me.UltraLabel66.Size = New System.Drawing.Size(132, 18)
        Me.UltraLabel66.TabIndex = 340
        Me.UltraLabel66.Text = "Get the PO Date from:"
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.DarkGray
        Me.Panel18.Location = New System.Drawing.Point(152, 184)
        Me.Panel18.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(710, 2)
        Me.Panel18.TabIndex = 342
        '
        'UltraLabel65
        '
        Appearance17.BackColor = System.Drawing.Color.Transparent
        Appearance17.FontData.BoldAsString = "True"
        Appearance17.ForeColor = System.Drawing.Color.Black
        Appearance17.TextVAlignAsString = "Middle"
        Me.UltraLabel65.Appearance = Appearance17
        Me.UltraLabel65.Location = New System.Drawing.Point(24, 172)
        Me.UltraLabel65.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel65.Name = "UltraLabel65"
        Me.UltraLabel65.Size = New System.Drawing.Size(130, 22)
        Me.UltraLabel65.TabIndex = 341
        Me.UltraLabel65.Text = "Procurement Options"
        '
        'txtProjectNameDelima
        '
        Appearance18.TextHAlignAsString = "Left"
        Me.txtProjectNameDelima.Appearance = Appearance18
        Me.txtProjectNameDelima.AutoSize = False
        Me.txtProjectNameDelima.Location = New System.Drawing.Point(660, 274)
        Me.txtProjectNameDelima.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtProjectNameDelima.MaxLength = 1
        Me.txtProjectNameDelima.Name = "txtProjectNameDelima"
        Me.txtProjectNameDelima.Size = New System.Drawing.Size(58, 22)
        Me.txtProjectNameDelima.TabIndex = 14
        Me.txtProjectNameDelima.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtJobNumberFormat
        '
        Appearance19.TextHAlignAsString = "Left"
        Me.txtJobNumberFormat.Appearance = Appearance19
        Me.txtJobNumberFormat.AutoSize = False
        Me.txtJobNumberFormat.Location = New System.Drawing.Point(142, 274)
        Me.txtJobNumberFormat.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtJobNumberFormat.MaxLength = 0
        Me.txtJobNumberFormat.Name = "txtJobNumberFormat"
        Me.txtJobNumberFormat.Size = New System.Drawing.Size(374, 22)
        Me.txtJobNumberFormat.TabIndex = 13
        Me.txtJobNumberFormat.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtCategoryText
        '
        Me.txtCategoryText.AutoSize = False
        Me.txtCategoryText.Enabled = False
        Me.txtCategoryText.Location = New System.Drawing.Point(226, 371)
        Me.txtCategoryText.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCategoryText.MaxLength = 15
        Me.txtCategoryText.Name = "txtCategoryText"
        Me.txtCategoryText.Size = New System.Drawing.Size(200, 22)
        Me.txtCategoryText.TabIndex = 16
        Me.txtCategoryText.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'optCategory
        '
        Me.optCategory.BackColor = System.Drawing.Color.Transparent
        Me.optCategory.BackColorInternal = System.Drawing.Color.Transparent
        Me.optCategory.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "DoNotUse"
        ValueListItem1.DisplayText = "I do not use MYOB Categories"
        ValueListItem2.DataValue = "UseWithText"
        ValueListItem2.DisplayText = "I will use a default Category:"
        ValueListItem3.DataValue = "MapAccountNumber"
        ValueListItem3.DisplayText = "I will map receivable/payable accounts"
        Me.optCategory.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optCategory.ItemSpacingHorizontal = 6
        Me.optCategory.ItemSpacingVertical = 10
        Me.optCategory.Location = New System.Drawing.Point(26, 350)
        Me.optCategory.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.optCategory.Name = "optCategory"
        Me.optCategory.Size = New System.Drawing.Size(220, 82)
        Me.optCategory.TabIndex = 15
        Me.optCategory.TextIndentation = 5
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.DarkGray
        Me.Panel17.Location = New System.Drawing.Point(90, 338)
        Me.Panel17.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(770, 2)
        Me.Panel17.TabIndex = 339
        '
        'UltraLabel63
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.FontData.BoldAsString = "True"
        Appearance20.ForeColor = System.Drawing.Color.Black
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel63.Appearance = Appearance20
        Me.UltraLabel63.Location = New System.Drawing.Point(22, 328)
        Me.UltraLabel63.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel63.Name = "UltraLabel63"
        Me.UltraLabel63.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel63.TabIndex = 338
        Me.UltraLabel63.Text = "Categories"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Location = New System.Drawing.Point(54, 262)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(806, 2)
        Me.Panel4.TabIndex = 337
        '
        'UltraLabel22
        '
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Appearance21.FontData.BoldAsString = "True"
        Appearance21.ForeColor = System.Drawing.Color.Black
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel22.Appearance = Appearance21
        Me.UltraLabel22.Location = New System.Drawing.Point(22, 250)
        Me.UltraLabel22.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(26, 22)
        Me.UltraLabel22.TabIndex = 336
        Me.UltraLabel22.Text = "Job"
        '
        'UltraLabel17
        '
        Appearance22.BackColor = System.Drawing.Color.Transparent
        Appearance22.TextVAlignAsString = "Middle"
        Me.UltraLabel17.Appearance = Appearance22
        Me.UltraLabel17.Location = New System.Drawing.Point(30, 274)
        Me.UltraLabel17.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel17.TabIndex = 333
        Me.UltraLabel17.Text = "Job Number Format:"
        '
        'UltraLabel21
        '
        Appearance24.BackColor = System.Drawing.Color.Transparent
        Appearance24.TextVAlignAsString = "Middle"
        Me.UltraLabel21.Appearance = Appearance24
        Me.UltraLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel21.Location = New System.Drawing.Point(30, 294)
        Me.UltraLabel21.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(490, 18)
        Me.UltraLabel21.TabIndex = 335
        Me.UltraLabel21.Text = "For instructions, please refer to the User Manual. (Note: the Project Name is used" & _
            " only for Sales)"
        '
        'UltraLabel20
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel20.Appearance = Appearance7
        Me.UltraLabel20.Location = New System.Drawing.Point(530, 274)
        Me.UltraLabel20.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel20.TabIndex = 334
        Me.UltraLabel20.Text = "Project Name Delimiter:"
        '
        'cboPurchaseExportOptions
        '
        Me.cboPurchaseExportOptions.AutoSize = False
        Me.cboPurchaseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboPurchaseExportOptions.Location = New System.Drawing.Point(730, 80)
        Me.cboPurchaseExportOptions.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboPurchaseExportOptions.Name = "cboPurchaseExportOptions"
        Me.cboPurchaseExportOptions.Size = New System.Drawing.Size(118, 22)
        Me.cboPurchaseExportOptions.TabIndex = 10
        '
        'cboInvoiceDetailOption
        '
        Me.cboInvoiceDetailOption.AutoSize = False
        Me.cboInvoiceDetailOption.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem7.DataValue = "0"
        ValueListItem7.DisplayText = "Omitted"
        ValueListItem8.DataValue = "1"
        ValueListItem8.DisplayText = "Summary"
        ValueListItem9.DataValue = "2"
        ValueListItem9.DisplayText = "Detailed"
        Me.cboInvoiceDetailOption.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem7, ValueListItem8, ValueListItem9})
        Me.cboInvoiceDetailOption.Location = New System.Drawing.Point(180, 100)
        Me.cboInvoiceDetailOption.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboInvoiceDetailOption.Name = "cboInvoiceDetailOption"
        Me.cboInvoiceDetailOption.Size = New System.Drawing.Size(118, 22)
        Me.cboInvoiceDetailOption.TabIndex = 3
        '
        'cboExpenseExportOptions
        '
        Me.cboExpenseExportOptions.AutoSize = False
        Me.cboExpenseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExpenseExportOptions.Location = New System.Drawing.Point(450, 80)
        Me.cboExpenseExportOptions.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboExpenseExportOptions.Name = "cboExpenseExportOptions"
        Me.cboExpenseExportOptions.Size = New System.Drawing.Size(118, 22)
        Me.cboExpenseExportOptions.TabIndex = 7
        '
        'cboInvoiceExportOptions
        '
        Me.cboInvoiceExportOptions.AutoSize = False
        Me.cboInvoiceExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboInvoiceExportOptions.Location = New System.Drawing.Point(180, 80)
        Me.cboInvoiceExportOptions.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboInvoiceExportOptions.Name = "cboInvoiceExportOptions"
        Me.cboInvoiceExportOptions.Size = New System.Drawing.Size(118, 22)
        Me.cboInvoiceExportOptions.TabIndex = 2
        '
        'UltraLabel73
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel73.Appearance = Appearance8
        Me.UltraLabel73.Location = New System.Drawing.Point(30, 102)
        Me.UltraLabel73.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel73.Name = "UltraLabel73"
        Me.UltraLabel73.Size = New System.Drawing.Size(118, 22)
        Me.UltraLabel73.TabIndex = 324
        Me.UltraLabel73.Text = "Invoice Detail Option:"
        '
        'UltraLabel71
        '
        Appearance9.BackColor = System.Drawing.Color.Transparent
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel71.Appearance = Appearance9
        Me.UltraLabel71.Location = New System.Drawing.Point(590, 80)
        Me.UltraLabel71.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel71.Name = "UltraLabel71"
        Me.UltraLabel71.Size = New System.Drawing.Size(118, 22)
        Me.UltraLabel71.TabIndex = 327
        Me.UltraLabel71.Text = "Layout:"
        '
        'UltraLabel70
        '
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel70.Appearance = Appearance10
        Me.UltraLabel70.Location = New System.Drawing.Point(314, 80)
        Me.UltraLabel70.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel70.Name = "UltraLabel70"
        Me.UltraLabel70.Size = New System.Drawing.Size(118, 22)
        Me.UltraLabel70.TabIndex = 326
        Me.UltraLabel70.Text = "Layout:"
        '
        'UltraLabel69
        '
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel69.Appearance = Appearance11
        Me.UltraLabel69.Location = New System.Drawing.Point(30, 80)
        Me.UltraLabel69.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel69.Name = "UltraLabel69"
        Me.UltraLabel69.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel69.TabIndex = 325
        Me.UltraLabel69.Text = "Layout:"
        '
        'chkTruncatePurchaseNumber
        '
        Me.chkTruncatePurchaseNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncatePurchaseNumber.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncatePurchaseNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncatePurchaseNumber.Location = New System.Drawing.Point(590, 128)
        Me.chkTruncatePurchaseNumber.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkTruncatePurchaseNumber.Name = "chkTruncatePurchaseNumber"
        Me.chkTruncatePurchaseNumber.Size = New System.Drawing.Size(262, 20)
        Me.chkTruncatePurchaseNumber.TabIndex = 11
        Me.chkTruncatePurchaseNumber.Text = "Truncate Purchase # if too long (max 13 chars):"
        '
        'chkTruncateInvoiceNumber
        '
        Me.chkTruncateInvoiceNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateInvoiceNumber.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateInvoiceNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateInvoiceNumber.Location = New System.Drawing.Point(30, 128)
        Me.chkTruncateInvoiceNumber.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkTruncateInvoiceNumber.Name = "chkTruncateInvoiceNumber"
        Me.chkTruncateInvoiceNumber.Size = New System.Drawing.Size(266, 20)
        Me.chkTruncateInvoiceNumber.TabIndex = 4
        Me.chkTruncateInvoiceNumber.Text = "Truncate Inv # if too long (max 13 chars):"
        '
        'cboExpenseDeliveryStatus
        '
        Me.cboExpenseDeliveryStatus.AutoSize = False
        Me.cboExpenseDeliveryStatus.DropDownListWidth = 140
        Me.cboExpenseDeliveryStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExpenseDeliveryStatus.Location = New System.Drawing.Point(450, 58)
        Me.cboExpenseDeliveryStatus.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboExpenseDeliveryStatus.Name = "cboExpenseDeliveryStatus"
        Me.cboExpenseDeliveryStatus.Size = New System.Drawing.Size(118, 22)
        Me.cboExpenseDeliveryStatus.TabIndex = 6
        Me.cboExpenseDeliveryStatus.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel62
        '
        Appearance12.BackColor = System.Drawing.Color.Transparent
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel62.Appearance = Appearance12
        Me.UltraLabel62.Location = New System.Drawing.Point(314, 58)
        Me.UltraLabel62.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel62.Name = "UltraLabel62"
        Me.UltraLabel62.Size = New System.Drawing.Size(142, 22)
        Me.UltraLabel62.TabIndex = 323
        Me.UltraLabel62.Text = "Expense Delivery Status:"
        '
        'cboExportExpenses
        '
        Me.cboExportExpenses.AutoSize = False
        Me.cboExportExpenses.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportExpenses.Location = New System.Drawing.Point(450, 38)
        Me.cboExportExpenses.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboExportExpenses.Name = "cboExportExpenses"
        Me.cboExportExpenses.Size = New System.Drawing.Size(118, 22)
        Me.cboExportExpenses.TabIndex = 5
        Me.cboExportExpenses.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel64
        '
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel64.Appearance = Appearance13
        Me.UltraLabel64.Location = New System.Drawing.Point(314, 38)
        Me.UltraLabel64.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel64.Name = "UltraLabel64"
        Me.UltraLabel64.Size = New System.Drawing.Size(122, 22)
        Me.UltraLabel64.TabIndex = 322
        Me.UltraLabel64.Text = "Export Expenses as:"
        '
        'cboPurchaseDeliveryStatus
        '
        Me.cboPurchaseDeliveryStatus.AutoSize = False
        Me.cboPurchaseDeliveryStatus.DropDownListWidth = 140
        Me.cboPurchaseDeliveryStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboPurchaseDeliveryStatus.Location = New System.Drawing.Point(730, 58)
        Me.cboPurchaseDeliveryStatus.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboPurchaseDeliveryStatus.Name = "cboPurchaseDeliveryStatus"
        Me.cboPurchaseDeliveryStatus.Size = New System.Drawing.Size(118, 22)
        Me.cboPurchaseDeliveryStatus.TabIndex = 9
        Me.cboPurchaseDeliveryStatus.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel31
        '
        Appearance14.BackColor = System.Drawing.Color.Transparent
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel31.Appearance = Appearance14
        Me.UltraLabel31.Location = New System.Drawing.Point(590, 58)
        Me.UltraLabel31.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel31.Name = "UltraLabel31"
        Me.UltraLabel31.Size = New System.Drawing.Size(142, 22)
        Me.UltraLabel31.TabIndex = 321
        Me.UltraLabel31.Text = "Purchase Delivery Status:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Location = New System.Drawing.Point(132, 21)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 2)
        Me.Panel2.TabIndex = 320
        '
        'UltraLabel30
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.FontData.BoldAsString = "True"
        Appearance15.ForeColor = System.Drawing.Color.Black
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel30.Appearance = Appearance15
        Me.UltraLabel30.Location = New System.Drawing.Point(24, 9)
        Me.UltraLabel30.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel30.Name = "UltraLabel30"
        Me.UltraLabel30.Size = New System.Drawing.Size(110, 22)
        Me.UltraLabel30.TabIndex = 319
        Me.UltraLabel30.Text = "Transaction Status"
        '
        'cboDeliveryStatus
        '
        Me.cboDeliveryStatus.AutoSize = False
        Me.cboDeliveryStatus.DropDownListWidth = 140
        Me.cboDeliveryStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboDeliveryStatus.Location = New System.Drawing.Point(180, 58)
        Me.cboDeliveryStatus.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboDeliveryStatus.Name = "cboDeliveryStatus"
        Me.cboDeliveryStatus.Size = New System.Drawing.Size(118, 22)
        Me.cboDeliveryStatus.TabIndex = 1
        Me.cboDeliveryStatus.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel16
        '
        Appearance28.BackColor = System.Drawing.Color.Transparent
        Appearance28.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance28
        Me.UltraLabel16.Location = New System.Drawing.Point(30, 58)
        Me.UltraLabel16.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel16.TabIndex = 318
        Me.UltraLabel16.Text = "Invoice Delivery Status:"
        '
        'UltraLabel11
        '
        Appearance31.BackColor = System.Drawing.Color.Transparent
        Appearance31.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance31
        Me.UltraLabel11.Location = New System.Drawing.Point(30, 38)
        Me.UltraLabel11.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel11.TabIndex = 316
        Me.UltraLabel11.Text = "Export Sales as:"
        '
        'cboExportSales
        '
        Me.cboExportSales.AutoSize = False
        Me.cboExportSales.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportSales.Location = New System.Drawing.Point(180, 38)
        Me.cboExportSales.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboExportSales.Name = "cboExportSales"
        Me.cboExportSales.Size = New System.Drawing.Size(118, 22)
        Me.cboExportSales.TabIndex = 0
        Me.cboExportSales.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cboExportPurchases
        '
        Me.cboExportPurchases.AutoSize = False
        Me.cboExportPurchases.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportPurchases.Location = New System.Drawing.Point(730, 38)
        Me.cboExportPurchases.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboExportPurchases.Name = "cboExportPurchases"
        Me.cboExportPurchases.Size = New System.Drawing.Size(118, 22)
        Me.cboExportPurchases.TabIndex = 8
        Me.cboExportPurchases.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblExportPurchases
        '
        Appearance32.BackColor = System.Drawing.Color.Transparent
        Appearance32.TextVAlignAsString = "Middle"
        Me.lblExportPurchases.Appearance = Appearance32
        Me.lblExportPurchases.Location = New System.Drawing.Point(590, 38)
        Me.lblExportPurchases.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblExportPurchases.Name = "lblExportPurchases"
        Me.lblExportPurchases.Size = New System.Drawing.Size(122, 22)
        Me.lblExportPurchases.TabIndex = 317
        Me.lblExportPurchases.Text = "Export Purchases as:"
        '
        'UltraComboEditor6
        '
        Me.UltraComboEditor6.AutoSize = False
        Me.UltraComboEditor6.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.UltraComboEditor6.Location = New System.Drawing.Point(158, 636)
        Me.UltraComboEditor6.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraComboEditor6.Name = "UltraComboEditor6"
        Me.UltraComboEditor6.Size = New System.Drawing.Size(238, 22)
        Me.UltraComboEditor6.TabIndex = 16
        Me.UltraComboEditor6.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel74
        '
        Appearance25.BackColor = System.Drawing.Color.Transparent
        Appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel74.Appearance = Appearance25
        Me.UltraLabel74.Location = New System.Drawing.Point(24, 636)
        Me.UltraLabel74.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel74.Name = "UltraLabel74"
        Me.UltraLabel74.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel74.TabIndex = 175
        Me.UltraLabel74.Text = "Country:"
        '
        'UltraLabel80
        '
        Appearance33.BackColor = System.Drawing.Color.Transparent
        Appearance33.TextVAlignAsString = "Middle"
        Me.UltraLabel80.Appearance = Appearance33
        Me.UltraLabel80.AutoSize = True
        Me.UltraLabel80.Location = New System.Drawing.Point(24, 698)
        Me.UltraLabel80.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel80.Name = "UltraLabel80"
        Me.UltraLabel80.Size = New System.Drawing.Size(136, 14)
        Me.UltraLabel80.TabIndex = 79
        Me.UltraLabel80.Text = "MYOB Connection Status:"
        '
        'UltraButton4
        '
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        Me.UltraButton4.Appearance = Appearance35
        Me.UltraButton4.ImageList = Me.ilst16
        Me.UltraButton4.ImageSize = New System.Drawing.Size(14, 14)
        Me.UltraButton4.Location = New System.Drawing.Point(606, 686)
        Me.UltraButton4.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraButton4.Name = "UltraButton4"
        Me.UltraButton4.Size = New System.Drawing.Size(122, 24)
        Me.UltraButton4.TabIndex = 19
        Me.UltraButton4.Text = "Update License"
        Me.UltraButton4.Visible = False
        '
        'ilst16
        '
        Me.ilst16.ImageStream = CType(resources.GetObject("ilst16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilst16.TransparentColor = System.Drawing.Color.Transparent
        Me.ilst16.Images.SetKeyName(0, "Quit 16 (undo_round_16).ico")
        Me.ilst16.Images.SetKeyName(1, "Save 16 (save_16).ico")
        Me.ilst16.Images.SetKeyName(2, "Browse 16 (open_document_16).ico")
        Me.ilst16.Images.SetKeyName(3, "Test Connection 16 (db_rules16).ico")
        Me.ilst16.Images.SetKeyName(4, "Invoice 16.png")
        Me.ilst16.Images.SetKeyName(5, "Client 16.png")
        Me.ilst16.Images.SetKeyName(6, "Tax.png")
        Me.ilst16.Images.SetKeyName(7, "")
        Me.ilst16.Images.SetKeyName(8, "")
        Me.ilst16.Images.SetKeyName(9, "multiple.ico")
        '
        'UltraComboEditor7
        '
        Me.UltraComboEditor7.AutoSize = False
        Me.UltraComboEditor7.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.UltraComboEditor7.Location = New System.Drawing.Point(158, 658)
        Me.UltraComboEditor7.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraComboEditor7.Name = "UltraComboEditor7"
        Me.UltraComboEditor7.Size = New System.Drawing.Size(238, 22)
        Me.UltraComboEditor7.TabIndex = 17
        Me.UltraComboEditor7.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel84
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel84.Appearance = Appearance1
        Me.UltraLabel84.Location = New System.Drawing.Point(24, 658)
    End Sub

End Class
