Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraLabel14.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(122, 20)
        Me.UltraLabel14.TabIndex = 209
        Me.UltraLabel14.Text = "Tax Code When Sold:"
        Appearance13.TextHAlignAsString = "Right"
        Me.txtMYOBTaxCodeWhenBought.Appearance = Appearance13
        Me.txtMYOBTaxCodeWhenBought.AutoSize = False
        Me.txtMYOBTaxCodeWhenBought.Location = New System.Drawing.Point(214, 140)
        Me.txtMYOBTaxCodeWhenBought.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtMYOBTaxCodeWhenBought.MaxLength = 3
        Me.txtMYOBTaxCodeWhenBought.Name = "txtMYOBTaxCodeWhenBought"
        Me.txtMYOBTaxCodeWhenBought.Size = New System.Drawing.Size(100, 22)
        Me.txtMYOBTaxCodeWhenBought.TabIndex = 3
        Me.txtMYOBTaxCodeWhenBought.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance18
        Me.UltraLabel12.Location = New System.Drawing.Point(50, 142)
        Me.UltraLabel12.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(130, 20)
        Me.UltraLabel12.TabIndex = 208
        Me.UltraLabel12.Text = "Tax Code When Bought:"
        Appearance14.TextHAlignAsString = "Right"
        Me.txtMYOBGSTTaxCode.Appearance = Appearance14
        Me.txtMYOBGSTTaxCode.AutoSize = False
        Me.txtMYOBGSTTaxCode.Location = New System.Drawing.Point(214, 38)
        Me.txtMYOBGSTTaxCode.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtMYOBGSTTaxCode.MaxLength = 3
        Me.txtMYOBGSTTaxCode.Name = "txtMYOBGSTTaxCode"
        Me.txtMYOBGSTTaxCode.Size = New System.Drawing.Size(100, 22)
        Me.txtMYOBGSTTaxCode.TabIndex = 0
        Me.txtMYOBGSTTaxCode.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel13.Appearance = Appearance16
        Me.UltraLabel13.Location = New System.Drawing.Point(70, 42)
        Me.UltraLabel13.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(122, 20)
        Me.UltraLabel13.TabIndex = 207
        Me.UltraLabel13.Text = "MYOB GST Tax Code:"
        Appearance66.BackColor = System.Drawing.Color.Transparent
        Appearance66.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance66
        Me.UltraLabel9.Location = New System.Drawing.Point(70, 68)
        Me.UltraLabel9.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel9.TabIndex = 205
        Me.UltraLabel9.Text = "MYOB Tax Exempt Code:"
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.txtPurchaseLocationID)
        Me.UltraTabPageControl9.Controls.Add(Me.UltraLabel33)
        Me.UltraTabPageControl9.Controls.Add(Me.UltraLabel29)
        Me.UltraTabPageControl9.Controls.Add(Me.txtSaleLocationID)
        Me.UltraTabPageControl9.Controls.Add(Me.UltraLabel27)
        Me.UltraTabPageControl9.Controls.Add(Me.chkIsUseLocation)
        Me.UltraTabPageControl9.Controls.Add(Me.Panel9)
        Me.UltraTabPageControl9.Controls.Add(Me.UltraLabel25)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(870, 559)
        '
        'txtPurchaseLocationID
        '
        Appearance67.TextHAlignAsString = "Left"
        Me.txtPurchaseLocationID.Appearance = Appearance67
        Me.txtPurchaseLocationID.AutoSize = False
        Me.txtPurchaseLocationID.Location = New System.Drawing.Point(470, 84)
        Me.txtPurchaseLocationID.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtPurchaseLocationID.MaxLength = 10
        Me.txtPurchaseLocationID.Name = "txtPurchaseLocationID"
        Me.txtPurchaseLocationID.Size = New System.Drawing.Size(100, 22)
        Me.txtPurchaseLocationID.TabIndex = 220
        Me.txtPurchaseLocationID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtPurchaseLocationID.Visible = False
        '
        'UltraLabel33
        '
        Appearance68.BackColor = System.Drawing.Color.Transparent
        Appearance68.TextVAlignAsString = "Middle"
        Me.UltraLabel33.Appearance = Appearance68
        Me.UltraLabel33.Location = New System.Drawing.Point(318, 84)
        Me.UltraLabel33.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel33.Name = "UltraLabel33"
        Me.UltraLabel33.Size = New System.Drawing.Size(146, 22)
        Me.UltraLabel33.TabIndex = 225
        Me.UltraLabel33.Text = "Location ID for Purchases:"
        Me.UltraLabel33.Visible = False
        '
        'UltraLabel29
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel29.Appearance = Appearance3
        Me.UltraLabel29.Location = New System.Drawing.Point(70, 16)
        Me.UltraLabel29.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel29.Name = "UltraLabel29"
        Me.UltraLabel29.Size = New System.Drawing.Size(242, 22)
        Me.UltraLabel29.TabIndex = 224
        Me.UltraLabel29.Text = "(Only available in MYOB Premier Enterprise)"
        Me.UltraLabel29.Visible = False
        '
        'txtSaleLocationID
        '
        Appearance69.TextHAlignAsString = "Left"
        Me.txtSaleLocationID.Appearance = Appearance69
        Me.txtSaleLocationID.AutoSize = False
        Me.txtSaleLocationID.Location = New System.Drawing.Point(186, 84)
        Me.txtSaleLocationID.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtSaleLocationID.MaxLength = 10
        Me.txtSaleLocationID.Name = "txtSaleLocationID"
        Me.txtSaleLocationID.Size = New System.Drawing.Size(100, 22)
        Me.txtSaleLocationID.TabIndex = 219
        Me.txtSaleLocationID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtSaleLocationID.Visible = False
        '
        'UltraLabel27
        '
        Appearance70.BackColor = System.Drawing.Color.Transparent
        Appearance70.TextVAlignAsString = "Middle"
        Me.UltraLabel27.Appearance = Appearance70
        Me.UltraLabel27.Location = New System.Drawing.Point(20, 84)
        Me.UltraLabel27.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel27.TabIndex = 223
        Me.UltraLabel27.Text = "Location ID for Sales:"
        Me.UltraLabel27.Visible = False
        Me.UltraLabel27.WrapText = False
        '
        'chkIsUseLocation
        '
        Appearance80.TextHAlignAsString = "Left"
        Me.chkIsUseLocation.Appearance = Appearance80
        Me.chkIsUseLocation.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUseLocation.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUseLocation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUseLocation.Location = New System.Drawing.Point(20, 38)
        Me.chkIsUseLocation.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUseLocation.Name = "chkIsUseLocation"
        Me.chkIsUseLocation.Size = New System.Drawing.Size(178, 20)
        Me.chkIsUseLocation.TabIndex = 218
        Me.chkIsUseLocation.Text = "Do you use MYOB Locations?"
        Me.chkIsUseLocation.Visible = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkGray
        Me.Panel9.Location = New System.Drawing.Point(292, 28)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(558, 2)
        Me.Panel9.TabIndex = 222
        Me.Panel9.Visible = False
        '
        'UltraLabel25
        '
        Appearance71.BackColor = System.Drawing.Color.Transparent
        Appearance71.FontData.BoldAsString = "True"
        Appearance71.ForeColor = System.Drawing.Color.Black
        Appearance71.TextVAlignAsString = "Middle"
        Me.UltraLabel25.Appearance = Appearance71
        Me.UltraLabel25.Location = New System.Drawing.Point(14, 16)
        Me.UltraLabel25.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(70, 22)
        Me.UltraLabel25.TabIndex = 221
        Me.UltraLabel25.Text = "Location"
        Me.UltraLabel25.Visible = False
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel93)
        Me.UltraTabPageControl6.Controls.Add(Me.chkRemoveTrailingZeros)
        Me.UltraTabPageControl6.Controls.Add(Me.Panel22)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel68)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(870, 559)
        '
        'UltraLabel93
        '
        Appearance72.BackColor = System.Drawing.Color.Transparent
        Appearance72.ForeColor = System.Drawing.Color.Black
        Appearance72.TextVAlignAsString = "Middle"
        Me.UltraLabel93.Appearance = Appearance72
        Me.UltraLabel93.Location = New System.Drawing.Point(35, 34)
        Me.UltraLabel93.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel93.Name = "UltraLabel93"
        Me.UltraLabel93.Size = New System.Drawing.Size(676, 22)
        Me.UltraLabel93.TabIndex = 232
        Me.UltraLabel93.Text = "The following settings apply to the import of received invoice payments from MYOB" & _
    " back into Velriren"
        Me.UltraLabel93.WrapText = False
        '
        'chkRemoveTrailingZeros
        '
        Appearance86.TextHAlignAsString = "Left"
        Me.chkRemoveTrailingZeros.Appearance = Appearance86
        Me.chkRemoveTrailingZeros.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveTrailingZeros.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkRemoveTrailingZeros.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRemoveTrailingZeros.Location = New System.Drawing.Point(35, 83)
        Me.chkRemoveTrailingZeros.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkRemoveTrailingZeros.Name = "chkRemoveTrailingZeros"
        Me.chkRemoveTrailingZeros.Size = New System.Drawing.Size(250, 20)
        Me.chkRemoveTrailingZeros.TabIndex = 229
        Me.chkRemoveTrailingZeros.Text = "Remove Trailing Zeros from Invoice number"
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.DarkGray
        Me.Panel22.Location = New System.Drawing.Point(142, 16)
        Me.Panel22.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(558, 2)
        Me.Panel22.TabIndex = 231
        '
        'UltraLabel68
        '
        Appearance87.BackColor = System.Drawing.Color.Transparent
        Appearance87.FontData.BoldAsString = "True"
        Appearance87.ForeColor = System.Drawing.Color.Black
        Appearance87.TextVAlignAsString = "Middle"
        Me.UltraLabel68.Appearance = Appearance87
        Me.UltraLabel68.Location = New System.Drawing.Point(18, 4)
        Me.UltraLabel68.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel68.Name = "UltraLabel68"
        Me.UltraLabel68.Size = New System.Drawing.Size(130, 22)
        Me.UltraLabel68.TabIndex = 230
        Me.UltraLabel68.Text = "Invoice Payments"
        Me.UltraLabel68.WrapText = False
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.lnkSalesTerritoryHelp)
        Me.UltraTabPageControl11.Controls.Add(Me.UltraLabel79)
        Me.UltraTabPageControl11.Controls.Add(Me.txtLocationText)
        Me.UltraTabPageControl11.Controls.Add(Me.optLocation)
        Me.UltraTabPageControl11.Controls.Add(Me.Panel25)
        Me.UltraTabPageControl11.Controls.Add(Me.UltraLabel60)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(870, 559)
        '
        'lnkSalesTerritoryHelp
        '
        Me.lnkSalesTerritoryHelp.AutoSize = True
        Me.lnkSalesTerritoryHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkSalesTerritoryHelp.Location = New System.Drawing.Point(784, 42)
        Me.lnkSalesTerritoryHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkSalesTerritoryHelp.Name = "lnkSalesTerritoryHelp"
        Me.lnkSalesTerritoryHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkSalesTerritoryHelp.TabIndex = 378
        Me.lnkSalesTerritoryHelp.TabStop = True
        Me.lnkSalesTerritoryHelp.Text = "Help with this"
        '
        'UltraLabel79
        '
        Appearance88.BackColor = System.Drawing.Color.Transparent
        Appearance88.TextVAlignAsString = "Middle"
        Me.UltraLabel79.Appearance = Appearance88
        Me.UltraLabel79.Location = New System.Drawing.Point(15, 56)
        Me.UltraLabel79.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel79.Name = "UltraLabel79"
        Me.UltraLabel79.Size = New System.Drawing.Size(839, 31)
        Me.UltraLabel79.TabIndex = 377
        Me.UltraLabel79.Text = "When using multiple MYOB file, you can map a Sales Territory to each MYOB file. T" & _
    "o learn more about this, click Help with this."
        '
        'txtLocationText
        '
        Me.txtLocationText.AutoSize = False
        Me.txtLocationText.Enabled = False
        Me.txtLocationText.Location = New System.Drawing.Point(367, 121)
        Me.txtLocationText.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtLocationText.MaxLength = 15
        Me.txtLocationText.Name = "txtLocationText"
        Me.txtLocationText.Size = New System.Drawing.Size(200, 22)
        Me.txtLocationText.TabIndex = 374
        Me.txtLocationText.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'optLocation
        '
        Me.optLocation.BackColor = System.Drawing.Color.Transparent
        Me.optLocation.BackColorInternal = System.Drawing.Color.Transparent
        Me.optLocation.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "DoNotUse"
        ValueListItem1.DisplayText = "I will not map the current MYOB files to any Sales Territory (import invoices fro" & _
    "m all Sales Territory)"
        ValueListItem2.DataValue = "UseWithText"
        ValueListItem2.DisplayText = "Map the current MYOB file to this specific Sales Territory:"
        Me.optLocation.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.optLocation.ItemSpacingHorizontal = 6
        Me.optLocation.ItemSpacingVertical = 10
        Me.optLocation.Location = New System.Drawing.Point(37, 95)
        Me.optLocation.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.optLocation.Name = "optLocation"
        Me.optLocation.Size = New System.Drawing.Size(551, 60)
        Me.optLocation.TabIndex = 373
        Me.optLocation.TextIndentation = 5
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.DarkGray
        Me.Panel25.Location = New System.Drawing.Point(234, 36)
        Me.Panel25.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(620, 2)
        Me.Panel25.TabIndex = 376
        '
        'UltraLabel60
        '
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Appearance21.FontData.BoldAsString = "True"
        Appearance21.ForeColor = System.Drawing.Color.Black
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel60.Appearance = Appearance21
        Me.UltraLabel60.Location = New System.Drawing.Point(15, 26)
        Me.UltraLabel60.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel60.Name = "UltraLabel60"
        Me.UltraLabel60.Size = New System.Drawing.Size(232, 22)
        Me.UltraLabel60.TabIndex = 375
        Me.UltraLabel60.Text = "Sales Territory Mapping (Invoices only)"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.AutoScroll = True
        Me.UltraTabPageControl2.Controls.Add(Me.btnMYOBError)
        Me.UltraTabPageControl2.Controls.Add(Me.btnMYOBErrorCopy)
        Me.UltraTabPageControl2.Controls.Add(Me.btnCWError)
        Me.UltraTabPageControl2.Controls.Add(Me.btnCWErrorCopy)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWPrivateKey)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWPublicKey)
        Me.UltraTabPageControl2.Controls.Add(Me.gbAPI)
        Me.UltraTabPageControl2.Controls.Add(Me.programUpdater)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMYOBConnectionStatus)
        Me.UltraTabPageControl2.Controls.Add(Me.logOffCloudButton)
        Me.UltraTabPageControl2.Controls.Add(Me.companyFileCombobox)
        Me.UltraTabPageControl2.Controls.Add(Me.specifyPortCheckbox)
        Me.UltraTabPageControl2.Controls.Add(Me.useCloudCheckbox)
        Me.UltraTabPageControl2.Controls.Add(Me.networkAddressExplanationIcon)
        Me.UltraTabPageControl2.Controls.Add(Me.myobConnectionStatusIcon)
        Me.UltraTabPageControl2.Controls.Add(Me.testMyobConnectionButton)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMYOBConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.myobPasswordTextbox)
        Me.UltraTabPageControl2.Controls.Add(Me.Label4)
        Me.UltraTabPageControl2.Controls.Add(Me.myobUsernameTextbox)
        Me.UltraTabPageControl2.Controls.Add(Me.Label3)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Controls.Add(Me.portNoTextbox)
        Me.UltraTabPageControl2.Controls.Add(Me.networkAddressTextbox)
        Me.UltraTabPageControl2.Controls.Add(Me.networkAddressLabel)
        Me.UltraTabPageControl2.Controls.Add(Me.Panel6)
        Me.UltraTabPageControl2.Controls.Add(Me.Panel5)
        Me.UltraTabPageControl2.Controls.Add(Me.txtVelriRenConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.lblVelriRenConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel26)
        Me.UltraTabPageControl2.Controls.Add(Me.lblCWConnectionStatus)
        Me.UltraTabPageControl2.Controls.Add(Me.btnTestConnectionCW)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel24)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMYOBConnectionResult)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPassword)
        Me.UltraTabPageControl2.Controls.Add(Me.lblUsername)
        Me.UltraTabPageControl2.Controls.Add(Me.btnUpdateLicense)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWCompanyID)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCWSite)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel5)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(891, 617)
        '
        'btnMYOBError
        '
        Me.btnMYOBError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMYOBError.Image = My.Resources.Resources.icons8_help_24
        Me.btnMYOBError.Location = New System.Drawing.Point(851, 239)
        Me.btnMYOBError.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnMYOBError.Name = "btnMYOBError"
        Me.btnMYOBError.Size = New System.Drawing.Size(42, 38)
        Me.btnMYOBError.TabIndex = 310
        Me.btnMYOBError.UseVisualStyleBackColor = False
        Me.btnMYOBError.Visible = False
        '
        'btnMYOBErrorCopy
        '
        Me.btnMYOBErrorCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMYOBErrorCopy.Image = My.Resources.Resources.icons8_copy_24
        Me.btnMYOBErrorCopy.Location = New System.Drawing.Point(851, 206)
        Me.btnMYOBErrorCopy.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnMYOBErrorCopy.Name = "btnMYOBErrorCopy"
        Me.btnMYOBErrorCopy.Size = New System.Drawing.Size(42, 38)
        Me.btnMYOBErrorCopy.TabIndex = 309
        Me.btnMYOBErrorCopy.UseVisualStyleBackColor = False
        Me.btnMYOBErrorCopy.Visible = False
        '
        'btnCWError
        '
        Me.btnCWError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCWError.Image = My.Resources.Resources.icons8_help_24
        Me.btnCWError.Location = New System.Drawing.Point(847, 531)
        Me.btnCWError.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnCWError.Name = "btnCWError"
        Me.btnCWError.Size = New System.Drawing.Size(42, 38)
        Me.btnCWError.TabIndex = 308
        Me.btnCWError.UseVisualStyleBackColor = False
        Me.btnCWError.Visible = False
        '
        'btnCWErrorCopy
        '
        Me.btnCWErrorCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCWErrorCopy.Image = My.Resources.Resources.icons8_copy_24
        Me.btnCWErrorCopy.Location = New System.Drawing.Point(847, 496)
        Me.btnCWErrorCopy.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnCWErrorCopy.Name = "btnCWErrorCopy"
        Me.btnCWErrorCopy.Size = New System.Drawing.Size(42, 38)
        Me.btnCWErrorCopy.TabIndex = 307
        Me.btnCWErrorCopy.UseVisualStyleBackColor = False
        Me.btnCWErrorCopy.Visible = False
        '
        'txtCWPrivateKey
        '
        Me.txtCWPrivateKey.AutoSize = False
        Me.txtCWPrivateKey.Location = New System.Drawing.Point(154, 384)
        Me.txtCWPrivateKey.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCWPrivateKey.MaxLength = 100
        Me.txtCWPrivateKey.Name = "txtCWPrivateKey"
        Me.txtCWPrivateKey.Size = New System.Drawing.Size(238, 22)
        Me.txtCWPrivateKey.TabIndex = 306
        Me.txtCWPrivateKey.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtCWPrivateKey.Visible = False
        '
        'txtCWPublicKey
        '
        Me.txtCWPublicKey.AutoSize = False
        Me.txtCWPublicKey.Location = New System.Drawing.Point(154, 362)
        Me.txtCWPublicKey.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCWPublicKey.MaxLength = 100
        Me.txtCWPublicKey.Name = "txtCWPublicKey"
        Me.txtCWPublicKey.Size = New System.Drawing.Size(238, 22)
        Me.txtCWPublicKey.TabIndex = 305
        Me.txtCWPublicKey.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtCWPublicKey.Visible = False
        '
        'gbAPI
        '
        Me.gbAPI.BackColor = System.Drawing.Color.Coral
        Me.gbAPI.Controls.Add(Me.rdoAPIVersion3_0)
        Me.gbAPI.Controls.Add(Me.lblAPIWarning)
        Me.gbAPI.Controls.Add(Me.lnlblAPIVersion)
        Me.gbAPI.Controls.Add(Me.rdoAPIVersion2_5)
        Me.gbAPI.Controls.Add(Me.rdoAPIVersion1_0)
        Me.gbAPI.Location = New System.Drawing.Point(402, 362)
        Me.gbAPI.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.gbAPI.Name = "gbAPI"
        Me.gbAPI.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.gbAPI.Size = New System.Drawing.Size(434, 90)
        Me.gbAPI.TabIndex = 304
        Me.gbAPI.TabStop = False
        Me.gbAPI.Text = "API Verison"
        '
        'rdoAPIVersion3_0
        '
        Me.rdoAPIVersion3_0.AutoSize = True
        Me.rdoAPIVersion3_0.Location = New System.Drawing.Point(275, 20)
        Me.rdoAPIVersion3_0.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.rdoAPIVersion3_0.Name = "rdoAPIVersion3_0"
        Me.rdoAPIVersion3_0.Size = New System.Drawing.Size(113, 17)
        Me.rdoAPIVersion3_0.TabIndex = 54
        Me.rdoAPIVersion3_0.Text = "3.0 (Recomended)"
        Me.rdoAPIVersion3_0.UseVisualStyleBackColor = True
        '
        'lblAPIWarning
        '
        Appearance73.BackColor = System.Drawing.Color.Transparent
        Appearance73.FontData.BoldAsString = "True"
        Appearance73.ForeColor = System.Drawing.Color.White
        Appearance73.TextVAlignAsString = "Middle"
        Me.lblAPIWarning.Appearance = Appearance73
        Me.lblAPIWarning.AutoSize = True
        Me.lblAPIWarning.Location = New System.Drawing.Point(18, 49)
        Me.lblAPIWarning.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblAPIWarning.Name = "lblAPIWarning"
        Me.lblAPIWarning.Size = New System.Drawing.Size(256, 14)
        Me.lblAPIWarning.TabIndex = 53
        Me.lblAPIWarning.Text = "2.0 is no longer supported,  please move to V2.5"
        '
        'lnlblAPIVersion
        '
        Me.lnlblAPIVersion.AutoSize = True
        Me.lnlblAPIVersion.Location = New System.Drawing.Point(287, 48)
        Me.lnlblAPIVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnlblAPIVersion.Name = "lnlblAPIVersion"
        Me.lnlblAPIVersion.Size = New System.Drawing.Size(63, 13)
        Me.lnlblAPIVersion.TabIndex = 2
        Me.lnlblAPIVersion.TabStop = True
        Me.lnlblAPIVersion.Text = "Whats this?"
        '
        'rdoAPIVersion2_5
        '
        Me.rdoAPIVersion2_5.AutoSize = True
        Me.rdoAPIVersion2_5.Checked = True
        Me.rdoAPIVersion2_5.Location = New System.Drawing.Point(152, 20)
        Me.rdoAPIVersion2_5.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.rdoAPIVersion2_5.Name = "rdoAPIVersion2_5"
        Me.rdoAPIVersion2_5.Size = New System.Drawing.Size(105, 17)
        Me.rdoAPIVersion2_5.TabIndex = 1
        Me.rdoAPIVersion2_5.TabStop = True
        Me.rdoAPIVersion2_5.Text = "2.5 (Deprecated)"
        Me.rdoAPIVersion2_5.UseVisualStyleBackColor = True
        '
        'rdoAPIVersion1_0
        '
        Me.rdoAPIVersion1_0.AutoSize = True
        Me.rdoAPIVersion1_0.Location = New System.Drawing.Point(18, 20)
        Me.rdoAPIVersion1_0.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.rdoAPIVersion1_0.Name = "rdoAPIVersion1_0"
        Me.rdoAPIVersion1_0.Size = New System.Drawing.Size(105, 17)
        Me.rdoAPIVersion1_0.TabIndex = 0
        Me.rdoAPIVersion1_0.Text = "2.0 (Deprecated)"
        Me.rdoAPIVersion1_0.UseVisualStyleBackColor = True
        Me.rdoAPIVersion1_0.Visible = False
        '
        'programUpdater
        '
        Me.programUpdater.Animate = False
        Me.programUpdater.ContainerForm = Me
        Me.programUpdater.GUID = "08e57101-036b-4589-90e8-15c8a29c6e54"
        Me.programUpdater.KeepHidden = True
        Me.programUpdater.Location = New System.Drawing.Point(834, 38)
        Me.programUpdater.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.programUpdater.Name = "programUpdater"
        Me.programUpdater.Size = New System.Drawing.Size(16, 16)
        Me.programUpdater.TabIndex = 302
        Me.programUpdater.UpdateType = wyDay.Controls.UpdateType.DoNothing
        Me.programUpdater.Visible = False
        Me.programUpdater.wyUpdateCommandline = Nothing
        '
        'lblMYOBConnectionStatus
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.FontData.BoldAsString = "True"
        Appearance4.ForeColor = System.Drawing.Color.Green
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblMYOBConnectionStatus.Appearance = Appearance4
        Me.lblMYOBConnectionStatus.AutoSize = True
        Me.lblMYOBConnectionStatus.Location = New System.Drawing.Point(402, 170)
        Me.lblMYOBConnectionStatus.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblMYOBConnectionStatus.Name = "lblMYOBConnectionStatus"
        Me.lblMYOBConnectionStatus.Size = New System.Drawing.Size(138, 14)
        Me.lblMYOBConnectionStatus.TabIndex = 197
        Me.lblMYOBConnectionStatus.Text = "MYOB Connection Status"
        Me.lblMYOBConnectionStatus.Visible = False
        '
        'logOffCloudButton
        '
        Appearance5.Image = "Test Connection 16 (db_rules16).ico"
        Me.logOffCloudButton.Appearance = Appearance5
        Me.logOffCloudButton.ImageSize = New System.Drawing.Size(14, 14)
        Me.logOffCloudButton.Location = New System.Drawing.Point(134, 34)
        Me.logOffCloudButton.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.logOffCloudButton.Name = "logOffCloudButton"
        Me.logOffCloudButton.Size = New System.Drawing.Size(122, 24)
        Me.logOffCloudButton.TabIndex = 196
        Me.logOffCloudButton.Text = "Log off from cloud"
        '
        'companyFileCombobox
        '
        Me.companyFileCombobox.AutoSize = False
        Me.companyFileCombobox.DisplayMember = "LibraryPath"
        Me.companyFileCombobox.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.companyFileCombobox.Location = New System.Drawing.Point(134, 112)
        Me.companyFileCombobox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.companyFileCombobox.Name = "companyFileCombobox"
        Me.companyFileCombobox.Size = New System.Drawing.Size(376, 22)
        Me.companyFileCombobox.TabIndex = 195
        Me.companyFileCombobox.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.companyFileCombobox.ValueMember = "Id"
        '
        'specifyPortCheckbox
        '
        Me.specifyPortCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.specifyPortCheckbox.BackColorInternal = System.Drawing.Color.Transparent
        Me.specifyPortCheckbox.Location = New System.Drawing.Point(22, 86)
        Me.specifyPortCheckbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.specifyPortCheckbox.Name = "specifyPortCheckbox"
        Me.specifyPortCheckbox.Size = New System.Drawing.Size(90, 20)
        Me.specifyPortCheckbox.TabIndex = 194
        Me.specifyPortCheckbox.Text = "Specify Port"
        '
        'useCloudCheckbox
        '
        Me.useCloudCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.useCloudCheckbox.BackColorInternal = System.Drawing.Color.Transparent
        Me.useCloudCheckbox.Location = New System.Drawing.Point(22, 38)
        Me.useCloudCheckbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.useCloudCheckbox.Name = "useCloudCheckbox"
        Me.useCloudCheckbox.Size = New System.Drawing.Size(120, 20)
        Me.useCloudCheckbox.TabIndex = 193
        Me.useCloudCheckbox.Text = "Use Cloud Library"
        '
        'networkAddressExplanationIcon
        '
        Me.networkAddressExplanationIcon.ErrorImage = Nothing
        Me.networkAddressExplanationIcon.Location = New System.Drawing.Point(516, 60)
        Me.networkAddressExplanationIcon.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.networkAddressExplanationIcon.Name = "networkAddressExplanationIcon"
        Me.networkAddressExplanationIcon.Size = New System.Drawing.Size(20, 16)
        Me.networkAddressExplanationIcon.TabIndex = 192
        Me.networkAddressExplanationIcon.TabStop = False
        '
        'myobConnectionStatusIcon
        '
        Me.myobConnectionStatusIcon.ErrorImage = Nothing
        Me.myobConnectionStatusIcon.Location = New System.Drawing.Point(378, 166)
        Me.myobConnectionStatusIcon.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.myobConnectionStatusIcon.Name = "myobConnectionStatusIcon"
        Me.myobConnectionStatusIcon.Size = New System.Drawing.Size(18, 16)
        Me.myobConnectionStatusIcon.TabIndex = 191
        Me.myobConnectionStatusIcon.TabStop = False
        '
        'testMyobConnectionButton
        '
        Appearance6.Image = "Test Connection 16 (db_rules16).ico"
        Me.testMyobConnectionButton.Appearance = Appearance6
        Me.testMyobConnectionButton.ImageList = Me.ilst16
        Me.testMyobConnectionButton.ImageSize = New System.Drawing.Size(14, 14)
        Me.testMyobConnectionButton.Location = New System.Drawing.Point(730, 162)
        Me.testMyobConnectionButton.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.testMyobConnectionButton.Name = "testMyobConnectionButton"
        Me.testMyobConnectionButton.Size = New System.Drawing.Size(122, 24)
        Me.testMyobConnectionButton.TabIndex = 190
        Me.testMyobConnectionButton.Text = "Test Connection"
        '
        'lblMYOBConnectionResult
        '
        Me.lblMYOBConnectionResult.AutoSize = True
        Me.lblMYOBConnectionResult.BackColor = System.Drawing.Color.Transparent
        Me.lblMYOBConnectionResult.Location = New System.Drawing.Point(18, 186)
        Me.lblMYOBConnectionResult.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMYOBConnectionResult.Name = "lblMYOBConnectionResult"
        Me.lblMYOBConnectionResult.Size = New System.Drawing.Size(97, 13)
        Me.lblMYOBConnectionResult.TabIndex = 187
        Me.lblMYOBConnectionResult.Text = "Connection Status:"
    End Sub

End Class
