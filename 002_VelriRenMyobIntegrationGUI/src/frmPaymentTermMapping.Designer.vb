<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentTermMapping
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PaymentTermMapping", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CWPaymentTermName")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBPaymentTermName", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnRemove", 0)
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentTermMapping))
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraLabel68 = New Infragistics.Win.Misc.UltraLabel
        Me.txtPurchaseLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSaleLocationID = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel
        Me.chkIsUseLocation = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel
        Me.txtProjectNameDelima = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtJobNumberFormat = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtCategoryText = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.optCategory = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.UltraLabel63 = New Infragistics.Win.Misc.UltraLabel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTextEditor2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraCheckEditor1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTextEditor3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraTextEditor4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraTextEditor5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraOptionSet1 = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnSave = New Infragistics.Win.Misc.UltraButton
        Me.grdPaymentTermList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.btnAddRow = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTextEditor5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraOptionSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPaymentTermList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel68
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.Black
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel68.Appearance = Appearance1
        Me.UltraLabel68.Location = New System.Drawing.Point(17, 527)
        Me.UltraLabel68.Name = "UltraLabel68"
        Me.UltraLabel68.Size = New System.Drawing.Size(220, 21)
        Me.UltraLabel68.TabIndex = 218
        Me.UltraLabel68.Text = "Continued from the previous tab..."
        '
        'txtPurchaseLocationID
        '
        Appearance17.TextHAlignAsString = "Left"
        Me.txtPurchaseLocationID.Appearance = Appearance17
        Me.txtPurchaseLocationID.AutoSize = False
        Me.txtPurchaseLocationID.Location = New System.Drawing.Point(467, 267)
        Me.txtPurchaseLocationID.MaxLength = 10
        Me.txtPurchaseLocationID.Name = "txtPurchaseLocationID"
        Me.txtPurchaseLocationID.Size = New System.Drawing.Size(100, 21)
        Me.txtPurchaseLocationID.TabIndex = 6
        Me.txtPurchaseLocationID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel33
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel33.Appearance = Appearance15
        Me.UltraLabel33.Location = New System.Drawing.Point(316, 267)
        Me.UltraLabel33.Name = "UltraLabel33"
        Me.UltraLabel33.Size = New System.Drawing.Size(145, 21)
        Me.UltraLabel33.TabIndex = 217
        Me.UltraLabel33.Text = "Location ID for Purchases:"
        '
        'UltraLabel29
        '
        Appearance74.BackColor = System.Drawing.Color.Transparent
        Appearance74.TextVAlignAsString = "Middle"
        Me.UltraLabel29.Appearance = Appearance74
        Me.UltraLabel29.Location = New System.Drawing.Point(67, 201)
        Me.UltraLabel29.Name = "UltraLabel29"
        Me.UltraLabel29.Size = New System.Drawing.Size(241, 21)
        Me.UltraLabel29.TabIndex = 216
        Me.UltraLabel29.Text = "(Only available in MYOB Premier Enterprise)"
        '
        'txtSaleLocationID
        '
        Appearance72.TextHAlignAsString = "Left"
        Me.txtSaleLocationID.Appearance = Appearance72
        Me.txtSaleLocationID.AutoSize = False
        Me.txtSaleLocationID.Location = New System.Drawing.Point(183, 266)
        Me.txtSaleLocationID.MaxLength = 10
        Me.txtSaleLocationID.Name = "txtSaleLocationID"
        Me.txtSaleLocationID.Size = New System.Drawing.Size(100, 21)
        Me.txtSaleLocationID.TabIndex = 5
        Me.txtSaleLocationID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel27
        '
        Appearance73.BackColor = System.Drawing.Color.Transparent
        Appearance73.TextVAlignAsString = "Middle"
        Me.UltraLabel27.Appearance = Appearance73
        Me.UltraLabel27.Location = New System.Drawing.Point(17, 267)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel27.TabIndex = 215
        Me.UltraLabel27.Text = "Location ID for Sales:"
        '
        'chkIsUseLocation
        '
        Appearance32.TextHAlignAsString = "Left"
        Me.chkIsUseLocation.Appearance = Appearance32
        Me.chkIsUseLocation.BackColor = System.Drawing.Color.Transparent
        Me.chkIsUseLocation.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIsUseLocation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsUseLocation.Location = New System.Drawing.Point(17, 222)
        Me.chkIsUseLocation.Name = "chkIsUseLocation"
        Me.chkIsUseLocation.Size = New System.Drawing.Size(179, 20)
        Me.chkIsUseLocation.TabIndex = 4
        Me.chkIsUseLocation.Text = "Do you use MYOB Locations?"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkGray
        Me.Panel9.Location = New System.Drawing.Point(289, 213)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(559, 1)
        Me.Panel9.TabIndex = 214
        '
        'UltraLabel25
        '
        Appearance33.BackColor = System.Drawing.Color.Transparent
        Appearance33.FontData.BoldAsString = "True"
        Appearance33.ForeColor = System.Drawing.Color.Black
        Appearance33.TextVAlignAsString = "Middle"
        Me.UltraLabel25.Appearance = Appearance33
        Me.UltraLabel25.Location = New System.Drawing.Point(10, 201)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel25.TabIndex = 213
        Me.UltraLabel25.Text = "Location"
        '
        'txtProjectNameDelima
        '
        Appearance34.TextHAlignAsString = "Left"
        Me.txtProjectNameDelima.Appearance = Appearance34
        Me.txtProjectNameDelima.AutoSize = False
        Me.txtProjectNameDelima.Location = New System.Drawing.Point(650, 43)
        Me.txtProjectNameDelima.MaxLength = 1
        Me.txtProjectNameDelima.Name = "txtProjectNameDelima"
        Me.txtProjectNameDelima.Size = New System.Drawing.Size(59, 21)
        Me.txtProjectNameDelima.TabIndex = 1
        Me.txtProjectNameDelima.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtJobNumberFormat
        '
        Appearance36.TextHAlignAsString = "Left"
        Me.txtJobNumberFormat.Appearance = Appearance36
        Me.txtJobNumberFormat.AutoSize = False
        Me.txtJobNumberFormat.Location = New System.Drawing.Point(131, 43)
        Me.txtJobNumberFormat.MaxLength = 0
        Me.txtJobNumberFormat.Name = "txtJobNumberFormat"
        Me.txtJobNumberFormat.Size = New System.Drawing.Size(374, 21)
        Me.txtJobNumberFormat.TabIndex = 0
        Me.txtJobNumberFormat.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtCategoryText
        '
        Me.txtCategoryText.AutoSize = False
        Me.txtCategoryText.Enabled = False
        Me.txtCategoryText.Location = New System.Drawing.Point(249, 137)
        Me.txtCategoryText.MaxLength = 15
        Me.txtCategoryText.Name = "txtCategoryText"
        Me.txtCategoryText.Size = New System.Drawing.Size(200, 21)
        Me.txtCategoryText.TabIndex = 3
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
        Me.optCategory.Location = New System.Drawing.Point(17, 110)
        Me.optCategory.Name = "optCategory"
        Me.optCategory.Size = New System.Drawing.Size(220, 80)
        Me.optCategory.TabIndex = 2
        Me.optCategory.TextIndentation = 5
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.DarkGray
        Me.Panel17.Location = New System.Drawing.Point(80, 99)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(768, 1)
        Me.Panel17.TabIndex = 209
        '
        'UltraLabel63
        '
        Appearance48.BackColor = System.Drawing.Color.Transparent
        Appearance48.FontData.BoldAsString = "True"
        Appearance48.ForeColor = System.Drawing.Color.Black
        Appearance48.TextVAlignAsString = "Middle"
        Me.UltraLabel63.Appearance = Appearance48
        Me.UltraLabel63.Location = New System.Drawing.Point(11, 89)
        Me.UltraLabel63.Name = "UltraLabel63"
        Me.UltraLabel63.Size = New System.Drawing.Size(89, 21)
        Me.UltraLabel63.TabIndex = 208
        Me.UltraLabel63.Text = "Categories"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Location = New System.Drawing.Point(43, 32)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(807, 1)
        Me.Panel4.TabIndex = 207
        '
        'UltraLabel22
        '
        Appearance47.BackColor = System.Drawing.Color.Transparent
        Appearance47.FontData.BoldAsString = "True"
        Appearance47.ForeColor = System.Drawing.Color.Black
        Appearance47.TextVAlignAsString = "Middle"
        Me.UltraLabel22.Appearance = Appearance47
        Me.UltraLabel22.Location = New System.Drawing.Point(13, 20)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(26, 21)
        Me.UltraLabel22.TabIndex = 206
        Me.UltraLabel22.Text = "Job"
        '
        'UltraLabel17
        '
        Appearance9.BackColor = System.Drawing.Color.Transparent
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel17.Appearance = Appearance9
        Me.UltraLabel17.Location = New System.Drawing.Point(20, 43)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel17.TabIndex = 203
        Me.UltraLabel17.Text = "Job Number Format:"
        '
        'UltraLabel21
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel21.Appearance = Appearance3
        Me.UltraLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel21.Location = New System.Drawing.Point(19, 64)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(491, 18)
        Me.UltraLabel21.TabIndex = 205
        Me.UltraLabel21.Text = "For instructions, please refer to the User Manual. (Note: the Project Name is use" & _
            "d only for Sales)"
        '
        'UltraLabel20
        '
        Appearance14.BackColor = System.Drawing.Color.Transparent
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel20.Appearance = Appearance14
        Me.UltraLabel20.Location = New System.Drawing.Point(520, 43)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel20.TabIndex = 204
        Me.UltraLabel20.Text = "Project Name Delimiter:"
        '
        'UltraLabel1
        '
        Appearance19.BackColor = System.Drawing.Color.Transparent
        Appearance19.FontData.BoldAsString = "True"
        Appearance19.ForeColor = System.Drawing.Color.Black
        Appearance19.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance19
        Me.UltraLabel1.Location = New System.Drawing.Point(17, 527)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(220, 21)
        Me.UltraLabel1.TabIndex = 218
        Me.UltraLabel1.Text = "Continued from the previous tab..."
        '
        'UltraTextEditor1
        '
        Appearance22.TextHAlignAsString = "Left"
        Me.UltraTextEditor1.Appearance = Appearance22
        Me.UltraTextEditor1.AutoSize = False
        Me.UltraTextEditor1.Location = New System.Drawing.Point(467, 267)
        Me.UltraTextEditor1.MaxLength = 10
        Me.UltraTextEditor1.Name = "UltraTextEditor1"
        Me.UltraTextEditor1.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor1.TabIndex = 6
        Me.UltraTextEditor1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel2
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance4
        Me.UltraLabel2.Location = New System.Drawing.Point(316, 267)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(145, 21)
        Me.UltraLabel2.TabIndex = 217
        Me.UltraLabel2.Text = "Location ID for Purchases:"
        '
        'UltraLabel3
        '
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance21
        Me.UltraLabel3.Location = New System.Drawing.Point(67, 201)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(241, 21)
        Me.UltraLabel3.TabIndex = 216
        Me.UltraLabel3.Text = "(Only available in MYOB Premier Enterprise)"
        '
        'UltraTextEditor2
        '
        Appearance54.TextHAlignAsString = "Left"
        Me.UltraTextEditor2.Appearance = Appearance54
        Me.UltraTextEditor2.AutoSize = False
        Me.UltraTextEditor2.Location = New System.Drawing.Point(183, 266)
        Me.UltraTextEditor2.MaxLength = 10
        Me.UltraTextEditor2.Name = "UltraTextEditor2"
        Me.UltraTextEditor2.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor2.TabIndex = 5
        Me.UltraTextEditor2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel4
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance20
        Me.UltraLabel4.Location = New System.Drawing.Point(17, 267)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel4.TabIndex = 215
        Me.UltraLabel4.Text = "Location ID for Sales:"
        '
        'UltraCheckEditor1
        '
        Appearance53.TextHAlignAsString = "Left"
        Me.UltraCheckEditor1.Appearance = Appearance53
        Me.UltraCheckEditor1.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor1.Location = New System.Drawing.Point(17, 222)
        Me.UltraCheckEditor1.Name = "UltraCheckEditor1"
        Me.UltraCheckEditor1.Size = New System.Drawing.Size(179, 20)
        Me.UltraCheckEditor1.TabIndex = 4
        Me.UltraCheckEditor1.Text = "Do you use MYOB Locations?"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.Location = New System.Drawing.Point(289, 213)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(559, 1)
        Me.Panel1.TabIndex = 214
        '
        'UltraLabel5
        '
        Appearance49.BackColor = System.Drawing.Color.Transparent
        Appearance49.FontData.BoldAsString = "True"
        Appearance49.ForeColor = System.Drawing.Color.Black
        Appearance49.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance49
        Me.UltraLabel5.Location = New System.Drawing.Point(10, 201)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel5.TabIndex = 213
        Me.UltraLabel5.Text = "Location"
        '
        'UltraTextEditor3
        '
        Appearance50.TextHAlignAsString = "Left"
        Me.UltraTextEditor3.Appearance = Appearance50
        Me.UltraTextEditor3.AutoSize = False
        Me.UltraTextEditor3.Location = New System.Drawing.Point(650, 43)
        Me.UltraTextEditor3.MaxLength = 1
        Me.UltraTextEditor3.Name = "UltraTextEditor3"
        Me.UltraTextEditor3.Size = New System.Drawing.Size(59, 21)
        Me.UltraTextEditor3.TabIndex = 1
        Me.UltraTextEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTextEditor4
        '
        Appearance51.TextHAlignAsString = "Left"
        Me.UltraTextEditor4.Appearance = Appearance51
        Me.UltraTextEditor4.AutoSize = False
        Me.UltraTextEditor4.Location = New System.Drawing.Point(131, 43)
        Me.UltraTextEditor4.MaxLength = 0
        Me.UltraTextEditor4.Name = "UltraTextEditor4"
        Me.UltraTextEditor4.Size = New System.Drawing.Size(374, 21)
        Me.UltraTextEditor4.TabIndex = 0
        Me.UltraTextEditor4.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTextEditor5
        '
        Me.UltraTextEditor5.AutoSize = False
        Me.UltraTextEditor5.Enabled = False
        Me.UltraTextEditor5.Location = New System.Drawing.Point(249, 137)
        Me.UltraTextEditor5.MaxLength = 15
        Me.UltraTextEditor5.Name = "UltraTextEditor5"
        Me.UltraTextEditor5.Size = New System.Drawing.Size(200, 21)
        Me.UltraTextEditor5.TabIndex = 3
        Me.UltraTextEditor5.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraOptionSet1
        '
        Me.UltraOptionSet1.BackColor = System.Drawing.Color.Transparent
        Me.UltraOptionSet1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraOptionSet1.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem4.DataValue = "DoNotUse"
        ValueListItem4.DisplayText = "I do not use MYOB Categories"
        ValueListItem5.DataValue = "UseWithText"
        ValueListItem5.DisplayText = "I will use a default Category:"
        ValueListItem6.DataValue = "MapAccountNumber"
        ValueListItem6.DisplayText = "I will map receivable/payable accounts"
        Me.UltraOptionSet1.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6})
        Me.UltraOptionSet1.ItemSpacingHorizontal = 6
        Me.UltraOptionSet1.ItemSpacingVertical = 10
        Me.UltraOptionSet1.Location = New System.Drawing.Point(17, 110)
        Me.UltraOptionSet1.Name = "UltraOptionSet1"
        Me.UltraOptionSet1.Size = New System.Drawing.Size(220, 80)
        Me.UltraOptionSet1.TabIndex = 2
        Me.UltraOptionSet1.TextIndentation = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Location = New System.Drawing.Point(80, 99)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 1)
        Me.Panel2.TabIndex = 209
        '
        'UltraLabel6
        '
        Appearance40.BackColor = System.Drawing.Color.Transparent
        Appearance40.FontData.BoldAsString = "True"
        Appearance40.ForeColor = System.Drawing.Color.Black
        Appearance40.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance40
        Me.UltraLabel6.Location = New System.Drawing.Point(11, 89)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(89, 21)
        Me.UltraLabel6.TabIndex = 208
        Me.UltraLabel6.Text = "Categories"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Location = New System.Drawing.Point(43, 32)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(807, 1)
        Me.Panel3.TabIndex = 207
        '
        'UltraLabel7
        '
        Appearance44.BackColor = System.Drawing.Color.Transparent
        Appearance44.FontData.BoldAsString = "True"
        Appearance44.ForeColor = System.Drawing.Color.Black
        Appearance44.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance44
        Me.UltraLabel7.Location = New System.Drawing.Point(13, 20)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(26, 21)
        Me.UltraLabel7.TabIndex = 206
        Me.UltraLabel7.Text = "Job"
        '
        'UltraLabel8
        '
        Appearance42.BackColor = System.Drawing.Color.Transparent
        Appearance42.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance42
        Me.UltraLabel8.Location = New System.Drawing.Point(20, 43)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel8.TabIndex = 203
        Me.UltraLabel8.Text = "Job Number Format:"
        '
        'UltraLabel9
        '
        Appearance41.BackColor = System.Drawing.Color.Transparent
        Appearance41.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance41
        Me.UltraLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel9.Location = New System.Drawing.Point(19, 64)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(491, 18)
        Me.UltraLabel9.TabIndex = 205
        Me.UltraLabel9.Text = "For instructions, please refer to the User Manual. (Note: the Project Name is use" & _
            "d only for Sales)"
        '
        'UltraLabel10
        '
        Appearance43.BackColor = System.Drawing.Color.Transparent
        Appearance43.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance43
        Me.UltraLabel10.Location = New System.Drawing.Point(520, 43)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel10.TabIndex = 204
        Me.UltraLabel10.Text = "Project Name Delimiter:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance45.Image = "Quit 16 (undo_round_16).ico"
        Me.btnCancel.Appearance = Appearance45
        Me.btnCancel.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnCancel.Location = New System.Drawing.Point(547, 552)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 303
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance46.Image = "Save 16 (save_16).ico"
        Me.btnSave.Appearance = Appearance46
        Me.btnSave.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnSave.Location = New System.Drawing.Point(453, 552)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 24)
        Me.btnSave.TabIndex = 304
        Me.btnSave.Text = "Save"
        '
        'grdPaymentTermList
        '
        Me.grdPaymentTermList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Appearance10.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdPaymentTermList.DisplayLayout.Appearance = Appearance10
        Me.grdPaymentTermList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        UltraGridColumn1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        UltraGridColumn1.Header.Caption = "Velriren Billing Term Name"
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        UltraGridColumn1.Width = 262
        UltraGridColumn2.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        UltraGridColumn2.Header.Caption = "MYOB Payment Term Setting"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        UltraGridColumn2.Width = 224
        UltraGridColumn3.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        Appearance18.BackColor = System.Drawing.Color.DodgerBlue
        Appearance18.ForeColor = System.Drawing.Color.Red
        Appearance18.TextHAlignAsString = "Center"
        UltraGridColumn3.CellButtonAppearance = Appearance18
        UltraGridColumn3.CellDisplayStyle = Infragistics.Win.UltraWinGrid.CellDisplayStyle.FormattedText
        Appearance13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance13.BorderColor3DBase = System.Drawing.Color.Maroon
        Appearance13.FontData.BoldAsString = "True"
        UltraGridColumn3.FilterCellAppearance = Appearance13
        UltraGridColumn3.Header.Caption = ""
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.RowLayoutColumnInfo.LabelPosition = Infragistics.Win.UltraWinGrid.LabelPosition.LabelOnly
        UltraGridColumn3.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn3.Width = 136
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3})
        Appearance5.BackColor = System.Drawing.Color.White
        UltraGridBand1.Header.Appearance = Appearance5
        UltraGridBand1.Header.Enabled = False
        Me.grdPaymentTermList.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.grdPaymentTermList.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdPaymentTermList.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance27.BackColor = System.Drawing.SystemColors.ButtonFace
        Appearance27.BackColor2 = System.Drawing.SystemColors.ActiveCaption
        Appearance27.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance27.BorderColor = System.Drawing.SystemColors.Window
        Me.grdPaymentTermList.DisplayLayout.GroupByBox.Appearance = Appearance27
        Appearance65.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdPaymentTermList.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance65
        Me.grdPaymentTermList.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdPaymentTermList.DisplayLayout.GroupByBox.Hidden = True
        Appearance63.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance63.BackColor2 = System.Drawing.SystemColors.Control
        Appearance63.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance63.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdPaymentTermList.DisplayLayout.GroupByBox.PromptAppearance = Appearance63
        Me.grdPaymentTermList.DisplayLayout.MaxBandDepth = 2
        Me.grdPaymentTermList.DisplayLayout.MaxColScrollRegions = 1
        Me.grdPaymentTermList.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdPaymentTermList.DisplayLayout.NewColumnLoadStyle = Infragistics.Win.UltraWinGrid.NewColumnLoadStyle.Hide
        Appearance66.BackColor = System.Drawing.SystemColors.Window
        Appearance66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPaymentTermList.DisplayLayout.Override.ActiveCellAppearance = Appearance66
        Appearance61.BackColor = System.Drawing.Color.Transparent
        Me.grdPaymentTermList.DisplayLayout.Override.ActiveRowAppearance = Appearance61
        Me.grdPaymentTermList.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdPaymentTermList.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdPaymentTermList.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdPaymentTermList.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPaymentTermList.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPaymentTermList.DisplayLayout.Override.AllowMultiCellOperations = CType(2147483646, Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Me.grdPaymentTermList.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdPaymentTermList.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdPaymentTermList.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance62.BackColor = System.Drawing.SystemColors.Window
        Me.grdPaymentTermList.DisplayLayout.Override.CardAreaAppearance = Appearance62
        Appearance67.BorderColor = System.Drawing.Color.Silver
        Appearance67.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdPaymentTermList.DisplayLayout.Override.CellAppearance = Appearance67
        Me.grdPaymentTermList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdPaymentTermList.DisplayLayout.Override.CellPadding = 0
        Appearance68.BackColor = System.Drawing.SystemColors.Control
        Appearance68.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance68.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance68.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance68.BorderColor = System.Drawing.SystemColors.Window
        Me.grdPaymentTermList.DisplayLayout.Override.GroupByRowAppearance = Appearance68
        Appearance64.TextHAlignAsString = "Left"
        Me.grdPaymentTermList.DisplayLayout.Override.HeaderAppearance = Appearance64
        Me.grdPaymentTermList.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdPaymentTermList.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.BorderColor = System.Drawing.Color.Silver
        Me.grdPaymentTermList.DisplayLayout.Override.RowAppearance = Appearance6
        Me.grdPaymentTermList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPaymentTermList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPaymentTermList.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdPaymentTermList.DisplayLayout.Override.TemplateAddRowAppearance = Appearance7
        Me.grdPaymentTermList.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdPaymentTermList.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.grdPaymentTermList.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdPaymentTermList.DisplayLayout.UseFixedHeaders = True
        Me.grdPaymentTermList.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdPaymentTermList.Location = New System.Drawing.Point(11, 154)
        Me.grdPaymentTermList.Name = "grdPaymentTermList"
        Me.grdPaymentTermList.Size = New System.Drawing.Size(624, 392)
        Me.grdPaymentTermList.TabIndex = 305
        Me.grdPaymentTermList.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'UltraLabel15
        '
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance11
        Me.UltraLabel15.Location = New System.Drawing.Point(11, 12)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(624, 38)
        Me.UltraLabel15.TabIndex = 306
        Me.UltraLabel15.Text = "This screen allows you to precisely map each one of your Billing Terms in Connect" & _
            "wise to a corresponding customer term for your invoices. "
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance12.Image = "Save 16 (save_16).ico"
        Me.btnAddRow.Appearance = Appearance12
        Me.btnAddRow.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnAddRow.Location = New System.Drawing.Point(11, 126)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(192, 24)
        Me.btnAddRow.TabIndex = 307
        Me.btnAddRow.Text = "Add New Payment Term Mapping"
        '
        'UltraLabel11
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance8
        Me.UltraLabel11.Location = New System.Drawing.Point(12, 49)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(624, 34)
        Me.UltraLabel11.TabIndex = 308
        Me.UltraLabel11.Text = "For each billing term in Velriren, add a mapping here and enter their descript" & _
            "ions in the first column making sure they are spelled exactly the same, i.e. ""Ne" & _
            "t 10 days""."
        '
        'UltraLabel12
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance2
        Me.UltraLabel12.Location = New System.Drawing.Point(12, 86)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(386, 32)
        Me.UltraLabel12.TabIndex = 309
        Me.UltraLabel12.Text = "For each one select the corresponding payment term setting from MYOB. This mappin" & _
            "g is only for invoices."
        '
        'frmPaymentTermMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(647, 586)
        Me.Controls.Add(Me.UltraLabel12)
        Me.Controls.Add(Me.UltraLabel11)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.UltraLabel15)
        Me.Controls.Add(Me.grdPaymentTermList)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaymentTermMapping"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Payment Terms List Mapping"
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraOptionSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPaymentTermList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraLabel68 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPurchaseLocationID As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel33 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel29 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSaleLocationID As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkIsUseLocation As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel25 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProjectNameDelima As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtJobNumberFormat As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCategoryText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents optCategory As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel63 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel21 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel20 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTextEditor1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTextEditor2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraCheckEditor1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTextEditor3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTextEditor4 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTextEditor5 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraOptionSet1 As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSave As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grdPaymentTermList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnAddRow As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
End Class
