Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form
    Implements VelriRen.MyobLiveIntegration.MYOBLive.Views.ICompanyFileView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim valueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim valueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim valueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim valueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim valueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim valueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim valueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim valueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraLabel84.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel84.Name = "UltraLabel84"
        Me.UltraLabel84.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel84.TabIndex = 77
        Me.UltraLabel84.Text = "MYOB Version:"
        appearance45.BackColor = System.Drawing.Color.Transparent
        appearance45.FontData.BoldAsString = "True"
        appearance45.ForeColor = System.Drawing.Color.Green
        appearance45.TextVAlignAsString = "Middle"
        Me.UltraLabel85.Appearance = appearance45
        Me.UltraLabel85.AutoSize = True
        Me.UltraLabel85.Location = New System.Drawing.Point(416, 660)
        Me.UltraLabel85.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel85.Name = "UltraLabel85"
        Me.UltraLabel85.Size = New System.Drawing.Size(138, 14)
        Me.UltraLabel85.TabIndex = 21
        Me.UltraLabel85.Text = "MYOB Connection Status"
        Me.UltraLabel85.Visible = False
        appearance46.Image = "Test Connection 16 (db_rules16).ico"
        Me.UltraButton6.Appearance = appearance46
        Me.UltraButton6.ImageList = Me.ilst16
        Me.UltraButton6.ImageSize = New System.Drawing.Size(14, 14)
        Me.UltraButton6.Location = New System.Drawing.Point(730, 686)
        Me.UltraButton6.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraButton6.Name = "UltraButton6"
        Me.UltraButton6.Size = New System.Drawing.Size(122, 24)
        Me.UltraButton6.TabIndex = 20
        Me.UltraButton6.Text = "Test Connection"
        appearance50.Image = "Browse 16 (open_document_16).ico"
        appearance50.ImageHAlign = Infragistics.Win.HAlign.Center
        appearance50.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.UltraButton7.Appearance = appearance50
        Me.UltraButton7.ImageList = Me.ilst16
        Me.UltraButton7.ImageSize = New System.Drawing.Size(12, 12)
        Me.UltraButton7.Location = New System.Drawing.Point(544, 616)
        Me.UltraButton7.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraButton7.Name = "UltraButton7"
        Me.UltraButton7.Size = New System.Drawing.Size(22, 22)
        Me.UltraButton7.TabIndex = 15
        Me.UltraTextEditor18.AutoSize = False
        Me.UltraTextEditor18.Location = New System.Drawing.Point(158, 616)
        Me.UltraTextEditor18.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTextEditor18.MaxLength = 1000
        Me.UltraTextEditor18.Name = "UltraTextEditor18"
        Me.UltraTextEditor18.Size = New System.Drawing.Size(386, 22)
        Me.UltraTextEditor18.TabIndex = 14
        Me.UltraTextEditor18.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        appearance39.BackColor = System.Drawing.Color.Transparent
        appearance39.TextVAlignAsString = "Middle"
        Me.UltraLabel88.Appearance = appearance39
        Me.UltraLabel88.Location = New System.Drawing.Point(24, 596)
        Me.UltraLabel88.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel88.Name = "UltraLabel88"
        Me.UltraLabel88.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel88.TabIndex = 15
        Me.UltraLabel88.Text = "Password:"
        appearance40.BackColor = System.Drawing.Color.Transparent
        appearance40.TextVAlignAsString = "Middle"
        Me.UltraLabel89.Appearance = appearance40
        Me.UltraLabel89.Location = New System.Drawing.Point(24, 616)
        Me.UltraLabel89.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel89.Name = "UltraLabel89"
        Me.UltraLabel89.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel89.TabIndex = 17
        Me.UltraLabel89.Text = "Application Location:"
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl10.Controls.Add(Me.chkTruncateItemDescription)
        Me.UltraTabPageControl10.Controls.Add(Me.Panel3)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsAddMYOBEmployeeAsSupplierCards)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsUpdateMYOBEmployeeAsSupplierCard)
        Me.UltraTabPageControl10.Controls.Add(Me.chkTruncateCardId)
        Me.UltraTabPageControl10.Controls.Add(Me.txtSupplierCardPrefix)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel35)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel34)
        Me.UltraTabPageControl10.Controls.Add(Me.optProductID)
        Me.UltraTabPageControl10.Controls.Add(Me.Panel7)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel18)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel28)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsAddMYOBItems)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsAddMYOBSupplierCards)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsAddMYOBCustomerCards)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsUpdateMYOBCustomerCards)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsUpdateMYOBSupplierCard)
        Me.UltraTabPageControl10.Controls.Add(Me.chkIsUpdateMYOBItems)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(870, 559)
        appearance47.BackColor = System.Drawing.Color.Transparent
        appearance47.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = appearance47
        Me.UltraLabel1.Location = New System.Drawing.Point(26, 242)
        Me.UltraLabel1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel1.TabIndex = 324
        Me.UltraLabel1.Text = "Select Product ID option:"
        Me.chkTruncateItemDescription.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateItemDescription.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateItemDescription.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateItemDescription.Location = New System.Drawing.Point(26, 286)
        Me.chkTruncateItemDescription.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkTruncateItemDescription.Name = "chkTruncateItemDescription"
        Me.chkTruncateItemDescription.Size = New System.Drawing.Size(292, 20)
        Me.chkTruncateItemDescription.TabIndex = 10
        Me.chkTruncateItemDescription.Text = "Truncate Item Description if too long (max 255 chars):"
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Location = New System.Drawing.Point(54, 26)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(798, 2)
        Me.Panel3.TabIndex = 319
        Me.chkIsAddMYOBEmployeeAsSupplierCards.BackColor = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBEmployeeAsSupplierCards.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBEmployeeAsSupplierCards.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Location = New System.Drawing.Point(428, 38)
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Name = "chkIsAddMYOBEmployeeAsSupplierCards"
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Size = New System.Drawing.Size(258, 20)
        Me.chkIsAddMYOBEmployeeAsSupplierCards.TabIndex = 5
        Me.chkIsAddMYOBEmployeeAsSupplierCards.Text = "Create MYOB Supplier Cards for Employees:"
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Location = New System.Drawing.Point(428, 58)
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Name = "chkIsUpdateMYOBEmployeeAsSupplierCard"
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Size = New System.Drawing.Size(258, 20)
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.TabIndex = 6
        Me.chkIsUpdateMYOBEmployeeAsSupplierCard.Text = "Update MYOB Supplier Cards for Employees:"
        Me.chkTruncateCardId.BackColor = System.Drawing.Color.Transparent
        Me.chkTruncateCardId.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTruncateCardId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTruncateCardId.Location = New System.Drawing.Point(26, 104)
        Me.chkTruncateCardId.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkTruncateCardId.Name = "chkTruncateCardId"
        Me.chkTruncateCardId.Size = New System.Drawing.Size(180, 20)
        Me.chkTruncateCardId.TabIndex = 7
        Me.chkTruncateCardId.Text = "Truncate if ID is too long:"
        appearance10.TextHAlignAsString = "Left"
        Me.txtSupplierCardPrefix.Appearance = appearance10
        Me.txtSupplierCardPrefix.AutoSize = False
        Me.txtSupplierCardPrefix.Location = New System.Drawing.Point(370, 76)
        Me.txtSupplierCardPrefix.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtSupplierCardPrefix.MaxLength = 3
        Me.txtSupplierCardPrefix.Name = "txtSupplierCardPrefix"
        Me.txtSupplierCardPrefix.Size = New System.Drawing.Size(38, 22)
        Me.txtSupplierCardPrefix.TabIndex = 4
        Me.txtSupplierCardPrefix.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        appearance27.BackColor = System.Drawing.Color.Transparent
        appearance27.TextVAlignAsString = "Middle"
        Me.UltraLabel35.Appearance = appearance27
        Me.UltraLabel35.Location = New System.Drawing.Point(210, 102)
        Me.UltraLabel35.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel35.Name = "UltraLabel35"
        Me.UltraLabel35.Size = New System.Drawing.Size(580, 22)
        Me.UltraLabel35.TabIndex = 306
        Me.UltraLabel35.Text = "(Max 15 characters for a Card ID and 30 for an Item Number)"
        appearance22.BackColor = System.Drawing.Color.Transparent
        appearance22.TextVAlignAsString = "Middle"
        Me.UltraLabel34.Appearance = appearance22
        Me.UltraLabel34.Location = New System.Drawing.Point(224, 76)
        Me.UltraLabel34.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel34.TabIndex = 322
        Me.UltraLabel34.Text = "Supplier Card ID Prefix:"
        Me.optProductID.BackColor = System.Drawing.Color.Transparent
        Me.optProductID.BackColorInternal = System.Drawing.Color.Transparent
        Me.optProductID.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        valueListItem1.DataValue = "ProductIDOnly"
        valueListItem1.DisplayText = "Use Product ID Only"
        valueListItem2.DataValue = "NonProductID"
        valueListItem2.DisplayText = "Replace Product ID with Non-Product ID if specified"
        Me.optProductID.Items.AddRange(New Infragistics.Win.ValueListItem() {valueListItem1, valueListItem2})
        Me.optProductID.ItemSpacingHorizontal = 37
        Me.optProductID.ItemSpacingVertical = 6
        Me.optProductID.Location = New System.Drawing.Point(170, 242)
        Me.optProductID.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.optProductID.Name = "optProductID"
        Me.optProductID.Size = New System.Drawing.Size(462, 22)
        Me.optProductID.TabIndex = 9
        Me.optProductID.TextIndentation = 5
        Me.Panel7.BackColor = System.Drawing.Color.DarkGray
        Me.Panel7.Location = New System.Drawing.Point(46, 166)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(806, 2)
        Me.Panel7.TabIndex = 320
        appearance25.BackColor = System.Drawing.Color.Transparent
        appearance25.FontData.BoldAsString = "True"
        appearance25.ForeColor = System.Drawing.Color.Black
        appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel18.Appearance = appearance25
        Me.UltraLabel18.Location = New System.Drawing.Point(14, 154)
        Me.UltraLabel18.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(70, 22)
        Me.UltraLabel18.TabIndex = 321
        Me.UltraLabel18.Text = "Item"
        appearance14.BackColor = System.Drawing.Color.Transparent
        appearance14.FontData.BoldAsString = "True"
        appearance14.ForeColor = System.Drawing.Color.Black
        appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel28.Appearance = appearance14
        Me.UltraLabel28.Location = New System.Drawing.Point(14, 14)
        Me.UltraLabel28.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(36, 22)
        Me.UltraLabel28.TabIndex = 318
        Me.UltraLabel28.Text = "Card"
        Me.chkIsAddMYOBItems.BackColor = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBItems.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBItems.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAddMYOBItems.Location = New System.Drawing.Point(26, 188)
        Me.chkIsAddMYOBItems.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsAddMYOBItems.Name = "chkIsAddMYOBItems"
        Me.chkIsAddMYOBItems.Size = New System.Drawing.Size(138, 20)
        Me.chkIsAddMYOBItems.TabIndex = 8
        Me.chkIsAddMYOBItems.Text = "Create MYOB Items:"
        appearance26.TextHAlignAsString = "Left"
        Me.chkIsAddMYOBSupplierCards.Appearance = appearance26
        Me.chkIsAddMYOBSupplierCards.BackColor = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBSupplierCards.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBSupplierCards.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAddMYOBSupplierCards.Location = New System.Drawing.Point(224, 38)
        Me.chkIsAddMYOBSupplierCards.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsAddMYOBSupplierCards.Name = "chkIsAddMYOBSupplierCards"
        Me.chkIsAddMYOBSupplierCards.Size = New System.Drawing.Size(182, 20)
        Me.chkIsAddMYOBSupplierCards.TabIndex = 2
        Me.chkIsAddMYOBSupplierCards.Text = "Create MYOB Supplier Cards:"
        Me.chkIsAddMYOBCustomerCards.BackColor = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBCustomerCards.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsAddMYOBCustomerCards.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAddMYOBCustomerCards.Location = New System.Drawing.Point(26, 38)
        Me.chkIsAddMYOBCustomerCards.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsAddMYOBCustomerCards.Name = "chkIsAddMYOBCustomerCards"
        Me.chkIsAddMYOBCustomerCards.Size = New System.Drawing.Size(180, 20)
        Me.chkIsAddMYOBCustomerCards.TabIndex = 0
        Me.chkIsAddMYOBCustomerCards.Text = "Create MYOB Customer Cards:"
        Me.chkIsUpdateMYOBCustomerCards.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBCustomerCards.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBCustomerCards.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUpdateMYOBCustomerCards.Location = New System.Drawing.Point(22, 58)
        Me.chkIsUpdateMYOBCustomerCards.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUpdateMYOBCustomerCards.Name = "chkIsUpdateMYOBCustomerCards"
        Me.chkIsUpdateMYOBCustomerCards.Size = New System.Drawing.Size(182, 20)
        Me.chkIsUpdateMYOBCustomerCards.TabIndex = 1
        Me.chkIsUpdateMYOBCustomerCards.Text = "Update MYOB Customer Cards:"
        appearance51.TextHAlignAsString = "Left"
        Me.chkIsUpdateMYOBSupplierCard.Appearance = appearance51
        Me.chkIsUpdateMYOBSupplierCard.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBSupplierCard.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBSupplierCard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUpdateMYOBSupplierCard.Location = New System.Drawing.Point(224, 58)
        Me.chkIsUpdateMYOBSupplierCard.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUpdateMYOBSupplierCard.Name = "chkIsUpdateMYOBSupplierCard"
        Me.chkIsUpdateMYOBSupplierCard.Size = New System.Drawing.Size(182, 20)
        Me.chkIsUpdateMYOBSupplierCard.TabIndex = 3
        Me.chkIsUpdateMYOBSupplierCard.Text = "Update MYOB Supplier Cards:"
        Me.chkIsUpdateMYOBItems.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBItems.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUpdateMYOBItems.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUpdateMYOBItems.Location = New System.Drawing.Point(26, 206)
        Me.chkIsUpdateMYOBItems.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsUpdateMYOBItems.Name = "chkIsUpdateMYOBItems"
        Me.chkIsUpdateMYOBItems.Size = New System.Drawing.Size(138, 20)
        Me.chkIsUpdateMYOBItems.TabIndex = 315
        Me.chkIsUpdateMYOBItems.Text = "Update MYOB Items:"
        Me.UltraTabPageControl8.Controls.Add(Me.lnkTaxCodesForTransactionsHelp)
        Me.UltraTabPageControl8.Controls.Add(Me.lnkTaxCodeNewItemsHelp)
        Me.UltraTabPageControl8.Controls.Add(Me.lnkTaxPreferencesHelp)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel61)
        Me.UltraTabPageControl8.Controls.Add(Me.cboTaxPurchaseOptions)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel19)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel15)
        Me.UltraTabPageControl8.Controls.Add(Me.cboTaxExpenseOptions)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel4)
        Me.UltraTabPageControl8.Controls.Add(Me.Panel20)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl8.Controls.Add(Me.Panel19)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl8.Controls.Add(Me.chkIsTaxProcurementFreight)
        Me.UltraTabPageControl8.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel32)
        Me.UltraTabPageControl8.Controls.Add(Me.txtMYOBTaxExemptCode)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel10)
        Me.UltraTabPageControl8.Controls.Add(Me.uneTaxRate)
        Me.UltraTabPageControl8.Controls.Add(Me.txtMYOBTaxCodeWhenSold)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel14)
        Me.UltraTabPageControl8.Controls.Add(Me.txtMYOBTaxCodeWhenBought)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel12)
        Me.UltraTabPageControl8.Controls.Add(Me.txtMYOBGSTTaxCode)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel13)
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(870, 559)
        Me.lnkTaxCodesForTransactionsHelp.AutoSize = True
        Me.lnkTaxCodesForTransactionsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkTaxCodesForTransactionsHelp.Location = New System.Drawing.Point(772, 32)
        Me.lnkTaxCodesForTransactionsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkTaxCodesForTransactionsHelp.Name = "lnkTaxCodesForTransactionsHelp"
        Me.lnkTaxCodesForTransactionsHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkTaxCodesForTransactionsHelp.TabIndex = 315
        Me.lnkTaxCodesForTransactionsHelp.TabStop = True
        Me.lnkTaxCodesForTransactionsHelp.Text = "Help with this"
        Me.lnkTaxCodeNewItemsHelp.AutoSize = True
        Me.lnkTaxCodeNewItemsHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkTaxCodeNewItemsHelp.Location = New System.Drawing.Point(772, 122)
        Me.lnkTaxCodeNewItemsHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkTaxCodeNewItemsHelp.Name = "lnkTaxCodeNewItemsHelp"
        Me.lnkTaxCodeNewItemsHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkTaxCodeNewItemsHelp.TabIndex = 314
        Me.lnkTaxCodeNewItemsHelp.TabStop = True
        Me.lnkTaxCodeNewItemsHelp.Text = "Help with this"
        Me.lnkTaxPreferencesHelp.AutoSize = True
        Me.lnkTaxPreferencesHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkTaxPreferencesHelp.Location = New System.Drawing.Point(772, 212)
        Me.lnkTaxPreferencesHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkTaxPreferencesHelp.Name = "lnkTaxPreferencesHelp"
        Me.lnkTaxPreferencesHelp.Size = New System.Drawing.Size(70, 13)
        Me.lnkTaxPreferencesHelp.TabIndex = 313
        Me.lnkTaxPreferencesHelp.TabStop = True
        Me.lnkTaxPreferencesHelp.Text = "Help with this"
        appearance30.BackColor = System.Drawing.Color.Transparent
        appearance30.TextVAlignAsString = "Middle"
        Me.UltraLabel61.Appearance = appearance30
        Me.UltraLabel61.Location = New System.Drawing.Point(214, 240)
        Me.UltraLabel61.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel61.Name = "UltraLabel61"
        Me.UltraLabel61.Size = New System.Drawing.Size(236, 20)
        Me.UltraLabel61.TabIndex = 312
        Me.UltraLabel61.Text = "Amounts are tax exclusive always"
        Me.cboTaxPurchaseOptions.AutoSize = False
        Me.cboTaxPurchaseOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        valueListItem3.DataValue = "TaxAsPerPO"
        valueListItem3.DisplayText = "Tax items and freight according to tax options in the P.O."
        valueListItem4.DataValue = "TaxExclusive"
        valueListItem4.DisplayText = "Tax all taxable items regardless of tax option in the P.O. Amounts are tax exclu" & _
    "sive."
        valueListItem5.DataValue = "TaxInclusive"
        valueListItem5.DisplayText = "Tax all taxable items regardless of tax option in the P.O. Amounts are tax inclu" & _
    "sive."
        Me.cboTaxPurchaseOptions.Items.AddRange(New Infragistics.Win.ValueListItem() {valueListItem3, valueListItem4, valueListItem5})
        Me.cboTaxPurchaseOptions.Location = New System.Drawing.Point(214, 292)
        Me.cboTaxPurchaseOptions.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboTaxPurchaseOptions.Name = "cboTaxPurchaseOptions"
        Me.cboTaxPurchaseOptions.Size = New System.Drawing.Size(498, 22)
        Me.cboTaxPurchaseOptions.TabIndex = 6
        appearance31.BackColor = System.Drawing.Color.Transparent
        appearance31.TextVAlignAsString = "Middle"
        Me.UltraLabel19.Appearance = appearance31
        Me.UltraLabel19.Location = New System.Drawing.Point(50, 294)
        Me.UltraLabel19.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(130, 20)
        Me.UltraLabel19.TabIndex = 310
        Me.UltraLabel19.Text = "Taxing purchases:"
        appearance32.BackColor = System.Drawing.Color.Transparent
        appearance32.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = appearance32
        Me.UltraLabel15.Location = New System.Drawing.Point(50, 240)
        Me.UltraLabel15.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(130, 20)
        Me.UltraLabel15.TabIndex = 309
        Me.UltraLabel15.Text = "Taxing invoices:"
        Me.cboTaxExpenseOptions.AutoSize = False
        Me.cboTaxExpenseOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        valueListItem6.DataValue = "TaxFree"
        valueListItem6.DisplayText = "All amounts are tax free"
        valueListItem7.DataValue = "TaxExclusive"
        valueListItem7.DisplayText = "Tax all amounts: Amounts in CW are tax exclusive"
        valueListItem8.DataValue = "TaxInclusive"
        valueListItem8.DisplayText = "Tax all amounts: Amounts in CW are tax inclusive"
        Me.cboTaxExpenseOptions.Items.AddRange(New Infragistics.Win.ValueListItem() {valueListItem6, valueListItem7, valueListItem8})
        Me.cboTaxExpenseOptions.Location = New System.Drawing.Point(214, 266)
        Me.cboTaxExpenseOptions.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cboTaxExpenseOptions.Name = "cboTaxExpenseOptions"
        Me.cboTaxExpenseOptions.Size = New System.Drawing.Size(498, 22)
        Me.cboTaxExpenseOptions.TabIndex = 5
        appearance53.BackColor = System.Drawing.Color.Transparent
        appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = appearance53
        Me.UltraLabel4.Location = New System.Drawing.Point(50, 266)
        Me.UltraLabel4.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(130, 20)
        Me.UltraLabel4.TabIndex = 217
        Me.UltraLabel4.Text = "Taxing expenses:"
        Me.Panel20.BackColor = System.Drawing.Color.DarkGray
        Me.Panel20.Location = New System.Drawing.Point(142, 208)
        Me.Panel20.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(700, 2)
        Me.Panel20.TabIndex = 216
        appearance54.BackColor = System.Drawing.Color.Transparent
        appearance54.FontData.BoldAsString = "True"
        appearance54.ForeColor = System.Drawing.Color.Black
        appearance54.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = appearance54
        Me.UltraLabel3.Location = New System.Drawing.Point(14, 196)
        Me.UltraLabel3.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(156, 22)
        Me.UltraLabel3.TabIndex = 215
        Me.UltraLabel3.Text = "Taxing preferences"
        Me.Panel19.BackColor = System.Drawing.Color.DarkGray
        Me.Panel19.Location = New System.Drawing.Point(182, 116)
        Me.Panel19.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(660, 2)
        Me.Panel19.TabIndex = 214
        appearance55.BackColor = System.Drawing.Color.Transparent
        appearance55.FontData.BoldAsString = "True"
        appearance55.ForeColor = System.Drawing.Color.Black
        appearance55.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = appearance55
        Me.UltraLabel2.Location = New System.Drawing.Point(14, 108)
        Me.UltraLabel2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(156, 22)
        Me.UltraLabel2.TabIndex = 213
        Me.UltraLabel2.Text = "Tax codes for new items"
        appearance52.TextHAlignAsString = "Left"
        Me.chkIsTaxProcurementFreight.Appearance = appearance52
        Me.chkIsTaxProcurementFreight.BackColor = System.Drawing.Color.Transparent
        Me.chkIsTaxProcurementFreight.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsTaxProcurementFreight.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsTaxProcurementFreight.Location = New System.Drawing.Point(718, 292)
        Me.chkIsTaxProcurementFreight.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkIsTaxProcurementFreight.Name = "chkIsTaxProcurementFreight"
        Me.chkIsTaxProcurementFreight.Size = New System.Drawing.Size(114, 22)
        Me.chkIsTaxProcurementFreight.TabIndex = 7
        Me.chkIsTaxProcurementFreight.Text = "Tax P.O. Freight:"
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.Location = New System.Drawing.Point(192, 28)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 2)
        Me.Panel1.TabIndex = 211
        appearance48.BackColor = System.Drawing.Color.Transparent
        appearance48.FontData.BoldAsString = "True"
        appearance48.ForeColor = System.Drawing.Color.Black
        appearance48.TextVAlignAsString = "Middle"
        Me.UltraLabel32.Appearance = appearance48
        Me.UltraLabel32.Location = New System.Drawing.Point(14, 16)
        Me.UltraLabel32.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel32.Name = "UltraLabel32"
        Me.UltraLabel32.Size = New System.Drawing.Size(156, 22)
        Me.UltraLabel32.TabIndex = 210
        Me.UltraLabel32.Text = "Tax codes for transactions"
        appearance49.TextHAlignAsString = "Right"
        Me.txtMYOBTaxExemptCode.Appearance = appearance49
        Me.txtMYOBTaxExemptCode.AutoSize = False
        Me.txtMYOBTaxExemptCode.Location = New System.Drawing.Point(214, 66)
        Me.txtMYOBTaxExemptCode.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtMYOBTaxExemptCode.MaxLength = 3
        Me.txtMYOBTaxExemptCode.Name = "txtMYOBTaxExemptCode"
        Me.txtMYOBTaxExemptCode.Size = New System.Drawing.Size(100, 22)
        Me.txtMYOBTaxExemptCode.TabIndex = 2
        Me.txtMYOBTaxExemptCode.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        appearance56.BackColor = System.Drawing.Color.Transparent
        appearance56.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = appearance56
        Me.UltraLabel10.Location = New System.Drawing.Point(350, 42)
        Me.UltraLabel10.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel10.TabIndex = 206
        Me.UltraLabel10.Text = "GST Tax Rate:"
        Me.uneTaxRate.AutoSize = False
        Me.uneTaxRate.FormatString = "0.00""%"""
        Me.uneTaxRate.Location = New System.Drawing.Point(444, 42)
        Me.uneTaxRate.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.uneTaxRate.MaskInput = "nnn.nn%"
        Me.uneTaxRate.MaxValue = 100
        Me.uneTaxRate.MinValue = 0
        Me.uneTaxRate.Name = "uneTaxRate"
        Me.uneTaxRate.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.uneTaxRate.Size = New System.Drawing.Size(100, 22)
        Me.uneTaxRate.TabIndex = 1
        Me.uneTaxRate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.uneTaxRate.Value = 0.1
        appearance57.TextHAlignAsString = "Right"
        Me.txtMYOBTaxCodeWhenSold.Appearance = appearance57
        Me.txtMYOBTaxCodeWhenSold.Location = New System.Drawing.Point(590, 142)
        Me.txtMYOBTaxCodeWhenSold.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtMYOBTaxCodeWhenSold.MaxLength = 3
        Me.txtMYOBTaxCodeWhenSold.Name = "txtMYOBTaxCodeWhenSold"
        Me.txtMYOBTaxCodeWhenSold.Size = New System.Drawing.Size(100, 21)
        Me.txtMYOBTaxCodeWhenSold.TabIndex = 4
        appearance58.BackColor = System.Drawing.Color.Transparent
        appearance58.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = appearance58
        Me.UltraLabel14.Location = New System.Drawing.Point(448, 144)
        Me.UltraLabel14.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(134, 20)
        Me.UltraLabel14.TabIndex = 196
        Me.UltraLabel14.Text = "Tax code when sold:"
    End Sub

End Class
