Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc

Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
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
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.Panel15.BackColor = System.Drawing.Color.DarkGray
        Me.Panel15.Location = New System.Drawing.Point(43, 27)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(521, 1)
        Me.Panel15.TabIndex = 172
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.Black
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel44.Appearance = Appearance1
        Me.UltraLabel44.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel44.Name = "UltraLabel44"
        Me.UltraLabel44.Size = New System.Drawing.Size(36, 21)
        Me.UltraLabel44.TabIndex = 171
        Me.UltraLabel44.Text = "Tax"
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.FontData.BoldAsString = "True"
        Appearance2.ForeColor = System.Drawing.Color.Black
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel45.Appearance = Appearance2
        Me.UltraLabel45.Location = New System.Drawing.Point(16, 165)
        Me.UltraLabel45.Name = "UltraLabel45"
        Me.UltraLabel45.Size = New System.Drawing.Size(109, 21)
        Me.UltraLabel45.TabIndex = 169
        Me.UltraLabel45.Text = "Transaction Status"
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.FontData.BoldAsString = "True"
        Appearance3.ForeColor = System.Drawing.Color.Black
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel46.Appearance = Appearance3
        Me.UltraLabel46.Location = New System.Drawing.Point(16, 247)
        Me.UltraLabel46.Name = "UltraLabel46"
        Me.UltraLabel46.Size = New System.Drawing.Size(36, 21)
        Me.UltraLabel46.TabIndex = 167
        Me.UltraLabel46.Text = "Card"
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.FontData.BoldAsString = "True"
        Appearance4.ForeColor = System.Drawing.Color.Black
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel47.Appearance = Appearance4
        Me.UltraLabel47.Location = New System.Drawing.Point(16, 384)
        Me.UltraLabel47.Name = "UltraLabel47"
        Me.UltraLabel47.Size = New System.Drawing.Size(26, 21)
        Me.UltraLabel47.TabIndex = 95
        Me.UltraLabel47.Text = "Job"
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel48.Appearance = Appearance5
        Me.UltraLabel48.Location = New System.Drawing.Point(23, 431)
        Me.UltraLabel48.Name = "UltraLabel48"
        Me.UltraLabel48.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel48.TabIndex = 93
        Me.UltraLabel48.Text = "Project Name Delimiter:"
        Appearance6.TextHAlignAsString = "Left"
        Me.UltraTextEditor4.Appearance = Appearance6
        Me.UltraTextEditor4.AutoSize = False
        Me.UltraTextEditor4.Location = New System.Drawing.Point(189, 431)
        Me.UltraTextEditor4.MaxLength = 1
        Me.UltraTextEditor4.Name = "UltraTextEditor4"
        Me.UltraTextEditor4.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor4.TabIndex = 121
        Me.UltraTextEditor4.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Appearance7.TextHAlignAsString = "Left"
        Me.UltraTextEditor5.Appearance = Appearance7
        Me.UltraTextEditor5.AutoSize = False
        Me.UltraTextEditor5.Location = New System.Drawing.Point(189, 411)
        Me.UltraTextEditor5.MaxLength = 0
        Me.UltraTextEditor5.Name = "UltraTextEditor5"
        Me.UltraTextEditor5.Size = New System.Drawing.Size(360, 21)
        Me.UltraTextEditor5.TabIndex = 120
        Me.UltraTextEditor5.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel49.Appearance = Appearance8
        Me.UltraLabel49.Location = New System.Drawing.Point(23, 411)
        Me.UltraLabel49.Name = "UltraLabel49"
        Me.UltraLabel49.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel49.TabIndex = 87
        Me.UltraLabel49.Text = "Job Number Format:"
        Me.UltraComboEditor2.AutoSize = False
        Me.UltraComboEditor2.DropDownListWidth = 140
        Me.UltraComboEditor2.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor2.Location = New System.Drawing.Point(189, 212)
        Me.UltraComboEditor2.Name = "UltraComboEditor2"
        Me.UltraComboEditor2.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor2.TabIndex = 92
        Me.UltraComboEditor2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Appearance9.BackColor = System.Drawing.Color.Transparent
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel50.Appearance = Appearance9
        Me.UltraLabel50.Location = New System.Drawing.Point(23, 212)
        Me.UltraLabel50.Name = "UltraLabel50"
        Me.UltraLabel50.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel50.TabIndex = 86
        Me.UltraLabel50.Text = "Invoice Delivery Status:"
        Me.UltraCheckEditor3.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor3.Location = New System.Drawing.Point(23, 311)
        Me.UltraCheckEditor3.Name = "UltraCheckEditor3"
        Me.UltraCheckEditor3.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor3.TabIndex = 105
        Me.UltraCheckEditor3.Text = "Create MYOB Items:"
        Appearance10.TextHAlignAsString = "Right"
        Me.UltraTextEditor6.Appearance = Appearance10
        Me.UltraTextEditor6.AutoSize = False
        Me.UltraTextEditor6.Location = New System.Drawing.Point(189, 43)
        Me.UltraTextEditor6.MaxLength = 3
        Me.UltraTextEditor6.Name = "UltraTextEditor6"
        Me.UltraTextEditor6.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor6.TabIndex = 70
        Me.UltraTextEditor6.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraCheckEditor4.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor4.Location = New System.Drawing.Point(23, 291)
        Me.UltraCheckEditor4.Name = "UltraCheckEditor4"
        Me.UltraCheckEditor4.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor4.TabIndex = 103
        Me.UltraCheckEditor4.Text = "Create MYOB Supplier Cards:"
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel51.Appearance = Appearance11
        Me.UltraLabel51.Location = New System.Drawing.Point(23, 83)
        Me.UltraLabel51.Name = "UltraLabel51"
        Me.UltraLabel51.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel51.TabIndex = 23
        Me.UltraLabel51.Text = "GST Tax Rate:"
        Me.UltraCheckEditor5.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor5.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor5.Location = New System.Drawing.Point(23, 271)
        Me.UltraCheckEditor5.Name = "UltraCheckEditor5"
        Me.UltraCheckEditor5.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor5.TabIndex = 100
        Me.UltraCheckEditor5.Text = "Create MYOB Customer Cards:"
        Me.UltraNumericEditor1.AutoSize = False
        Me.UltraNumericEditor1.FormatString = "0.00""%"""
        Me.UltraNumericEditor1.Location = New System.Drawing.Point(189, 83)
        Me.UltraNumericEditor1.MaskInput = "nnn.nn%"
        Me.UltraNumericEditor1.MaxValue = 100
        Me.UltraNumericEditor1.MinValue = 0
        Me.UltraNumericEditor1.Name = "UltraNumericEditor1"
        Me.UltraNumericEditor1.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.UltraNumericEditor1.Size = New System.Drawing.Size(100, 21)
        Me.UltraNumericEditor1.TabIndex = 74
        Me.UltraNumericEditor1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraNumericEditor1.Value = 0.1R
        Appearance12.TextHAlignAsString = "Right"
        Me.UltraTextEditor7.Appearance = Appearance12
        Me.UltraTextEditor7.Location = New System.Drawing.Point(449, 65)
        Me.UltraTextEditor7.MaxLength = 3
        Me.UltraTextEditor7.Name = "UltraTextEditor7"
        Me.UltraTextEditor7.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor7.TabIndex = 73
        Me.UltraCheckEditor6.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor6.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor6.Location = New System.Drawing.Point(310, 271)
        Me.UltraCheckEditor6.Name = "UltraCheckEditor6"
        Me.UltraCheckEditor6.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor6.TabIndex = 101
        Me.UltraCheckEditor6.Text = "Update MYOB Customer Cards:"
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel52.Appearance = Appearance13
        Me.UltraLabel52.Location = New System.Drawing.Point(308, 65)
        Me.UltraLabel52.Name = "UltraLabel52"
        Me.UltraLabel52.Size = New System.Drawing.Size(123, 20)
        Me.UltraLabel52.TabIndex = 80
        Me.UltraLabel52.Text = "Tax Code When Sold:"
        Me.UltraCheckEditor7.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor7.Location = New System.Drawing.Point(310, 291)
        Me.UltraCheckEditor7.Name = "UltraCheckEditor7"
        Me.UltraCheckEditor7.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor7.TabIndex = 104
        Me.UltraCheckEditor7.Text = "Update MYOB Supplier Cards:"
        Appearance14.TextHAlignAsString = "Right"
        Me.UltraTextEditor8.Appearance = Appearance14
        Me.UltraTextEditor8.AutoSize = False
        Me.UltraTextEditor8.Location = New System.Drawing.Point(189, 63)
        Me.UltraTextEditor8.MaxLength = 3
        Me.UltraTextEditor8.Name = "UltraTextEditor8"
        Me.UltraTextEditor8.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor8.TabIndex = 72
        Me.UltraTextEditor8.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraCheckEditor8.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor8.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor8.Location = New System.Drawing.Point(310, 311)
        Me.UltraCheckEditor8.Name = "UltraCheckEditor8"
        Me.UltraCheckEditor8.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor8.TabIndex = 106
        Me.UltraCheckEditor8.Text = "Update MYOB Items:"
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel53.Appearance = Appearance15
        Me.UltraLabel53.Location = New System.Drawing.Point(23, 65)
        Me.UltraLabel53.Name = "UltraLabel53"
        Me.UltraLabel53.Size = New System.Drawing.Size(131, 20)
        Me.UltraLabel53.TabIndex = 78
        Me.UltraLabel53.Text = "Tax Code When Bought:"
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel54.Appearance = Appearance16
        Me.UltraLabel54.Location = New System.Drawing.Point(23, 192)
        Me.UltraLabel54.Name = "UltraLabel54"
        Me.UltraLabel54.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel54.TabIndex = 28
        Me.UltraLabel54.Text = "Export Sales as:"
        Appearance17.TextHAlignAsString = "Right"
        Me.UltraTextEditor9.Appearance = Appearance17
        Me.UltraTextEditor9.AutoSize = False
        Me.UltraTextEditor9.Location = New System.Drawing.Point(449, 45)
        Me.UltraTextEditor9.MaxLength = 3
        Me.UltraTextEditor9.Name = "UltraTextEditor9"
        Me.UltraTextEditor9.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor9.TabIndex = 71
        Me.UltraTextEditor9.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel55.Appearance = Appearance18
        Me.UltraLabel55.Location = New System.Drawing.Point(307, 45)
        Me.UltraLabel55.Name = "UltraLabel55"
        Me.UltraLabel55.Size = New System.Drawing.Size(123, 20)
        Me.UltraLabel55.TabIndex = 32
        Me.UltraLabel55.Text = "MYOB GST Tax Code:"
        Me.UltraComboEditor3.AutoSize = False
        Me.UltraComboEditor3.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor3.Location = New System.Drawing.Point(189, 192)
        Me.UltraComboEditor3.Name = "UltraComboEditor3"
        Me.UltraComboEditor3.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor3.TabIndex = 90
        Me.UltraComboEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraComboEditor4.AutoSize = False
        Me.UltraComboEditor4.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor4.Location = New System.Drawing.Point(449, 192)
        Me.UltraComboEditor4.Name = "UltraComboEditor4"
        Me.UltraComboEditor4.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor4.TabIndex = 91
        Me.UltraComboEditor4.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Appearance19.BackColor = System.Drawing.Color.Transparent
        Appearance19.TextVAlignAsString = "Middle"
        Me.UltraLabel56.Appearance = Appearance19
        Me.UltraLabel56.Location = New System.Drawing.Point(23, 44)
        Me.UltraLabel56.Name = "UltraLabel56"
        Me.UltraLabel56.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel56.TabIndex = 21
        Me.UltraLabel56.Text = "MYOB Tax Exempt Code:"
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel57.Appearance = Appearance20
        Me.UltraLabel57.Location = New System.Drawing.Point(307, 192)
        Me.UltraLabel57.Name = "UltraLabel57"
        Me.UltraLabel57.Size = New System.Drawing.Size(123, 21)
        Me.UltraLabel57.TabIndex = 29
        Me.UltraLabel57.Text = "Export Purchases as:"
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel58.Appearance = Appearance21
        Me.UltraLabel58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel58.Location = New System.Drawing.Point(189, 451)
        Me.UltraLabel58.Name = "UltraLabel58"
        Me.UltraLabel58.Size = New System.Drawing.Size(369, 39)
        Me.UltraLabel58.TabIndex = 94
        Me.UltraLabel58.Text = "For instructions on how to configure the Job Number Format please refer to the Us" & _
    "er Manual. (Note: the Project Name is used only for Sales)"
        '
        'bgwCheckUpdates
        '
        Me.bgwCheckUpdates.WorkerReportsProgress = True
        '
        'frmConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(882, 626)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.utcMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.txtCWPrivateKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWPublicKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAPI.ResumeLayout(False)
        Me.gbAPI.PerformLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCountry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVelriRenConnectionResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBConnectionResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWCompanyID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMyobVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMyobFileLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMyobUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMyobApplicationLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMyobPassword, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboInvoiceDetailOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpenseDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSupplierCardPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboPurchaseDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optProductID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxExemptCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uneTaxRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxCodeWhenSold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxCodeWhenBought, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBGSTTaxCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        CType(Me.optSupplierInvoiceNumberOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optPurchaseOrderDateOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.erpCWConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpMYOBConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utcMain.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.grdExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.grdInventory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraOptionSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraNumericEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
