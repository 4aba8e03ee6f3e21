Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        '
        'UltraTextEditor3
        '
        Me.UltraTextEditor3.MaxLength = 10
        Me.UltraTextEditor3.Name = "UltraTextEditor3"
        Me.UltraTextEditor3.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor3.TabIndex = 181
        Me.UltraTextEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel42
        '
        Appearance52.BackColor = System.Drawing.Color.Transparent
        Appearance52.TextVAlignAsString = "Middle"
        Me.UltraLabel42.Appearance = Appearance52
        Me.UltraLabel42.Location = New System.Drawing.Point(23, 602)
        Me.UltraLabel42.Name = "UltraLabel42"
        Me.UltraLabel42.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel42.TabIndex = 179
        Me.UltraLabel42.Text = "Location ID for Sales:"
        '
        'UltraCheckEditor1
        '
        Appearance47.TextHAlignAsString = "Left"
        Me.UltraCheckEditor1.Appearance = Appearance47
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
        Appearance37.BackColor = System.Drawing.Color.Transparent
        Appearance37.FontData.BoldAsString = "True"
        Appearance37.ForeColor = System.Drawing.Color.Black
        Appearance37.TextVAlignAsString = "Middle"
        Me.UltraLabel43.Appearance = Appearance37
        Me.UltraLabel43.Location = New System.Drawing.Point(16, 558)
        Me.UltraLabel43.Name = "UltraLabel43"
        Me.UltraLabel43.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel43.TabIndex = 176
        Me.UltraLabel43.Text = "Location"
        '
        'UltraCheckEditor2
        '
        Appearance38.TextHAlignAsString = "Left"
        Me.UltraCheckEditor2.Appearance = Appearance38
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
        ValueListItem5.DataValue = "ProductIDOnly"
        ValueListItem5.DisplayText = "Use Product ID Only"
        ValueListItem6.DataValue = "NonProductID"
        ValueListItem6.DisplayText = "Replace Product ID with Non-Product ID if specified"
        Me.UltraOptionSet1.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem5, ValueListItem6})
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
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.DarkGray
        Me.Panel15.Location = New System.Drawing.Point(43, 27)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(521, 1)
        Me.Panel15.TabIndex = 172
        '
        'UltraLabel44
        '
        Appearance34.BackColor = System.Drawing.Color.Transparent
        Appearance34.FontData.BoldAsString = "True"
        Appearance34.ForeColor = System.Drawing.Color.Black
        Appearance34.TextVAlignAsString = "Middle"
        Me.UltraLabel44.Appearance = Appearance34
        Me.UltraLabel44.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel44.Name = "UltraLabel44"
        Me.UltraLabel44.Size = New System.Drawing.Size(36, 21)
        Me.UltraLabel44.TabIndex = 171
        Me.UltraLabel44.Text = "Tax"
        '
        'UltraLabel45
        '
        Appearance36.BackColor = System.Drawing.Color.Transparent
        Appearance36.FontData.BoldAsString = "True"
        Appearance36.ForeColor = System.Drawing.Color.Black
        Appearance36.TextVAlignAsString = "Middle"
        Me.UltraLabel45.Appearance = Appearance36
        Me.UltraLabel45.Location = New System.Drawing.Point(16, 165)
        Me.UltraLabel45.Name = "UltraLabel45"
        Me.UltraLabel45.Size = New System.Drawing.Size(109, 21)
        Me.UltraLabel45.TabIndex = 169
        Me.UltraLabel45.Text = "Transaction Status"
        '
        'UltraLabel46
        '
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Appearance10.FontData.BoldAsString = "True"
        Appearance10.ForeColor = System.Drawing.Color.Black
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel46.Appearance = Appearance10
        Me.UltraLabel46.Location = New System.Drawing.Point(16, 247)
        Me.UltraLabel46.Name = "UltraLabel46"
        Me.UltraLabel46.Size = New System.Drawing.Size(36, 21)
        Me.UltraLabel46.TabIndex = 167
        Me.UltraLabel46.Text = "Card"
        '
        'UltraLabel47
        '
        Appearance48.BackColor = System.Drawing.Color.Transparent
        Appearance48.FontData.BoldAsString = "True"
        Appearance48.ForeColor = System.Drawing.Color.Black
        Appearance48.TextVAlignAsString = "Middle"
        Me.UltraLabel47.Appearance = Appearance48
        Me.UltraLabel47.Location = New System.Drawing.Point(16, 384)
        Me.UltraLabel47.Name = "UltraLabel47"
        Me.UltraLabel47.Size = New System.Drawing.Size(26, 21)
        Me.UltraLabel47.TabIndex = 95
        Me.UltraLabel47.Text = "Job"
        '
        'UltraLabel48
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel48.Appearance = Appearance1
        Me.UltraLabel48.Location = New System.Drawing.Point(23, 431)
        Me.UltraLabel48.Name = "UltraLabel48"
        Me.UltraLabel48.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel48.TabIndex = 93
        Me.UltraLabel48.Text = "Project Name Delimiter:"
        '
        'UltraTextEditor4
        '
        Appearance53.TextHAlignAsString = "Left"
        Me.UltraTextEditor4.Appearance = Appearance53
        Me.UltraTextEditor4.AutoSize = False
        Me.UltraTextEditor4.Location = New System.Drawing.Point(189, 431)
        Me.UltraTextEditor4.MaxLength = 1
        Me.UltraTextEditor4.Name = "UltraTextEditor4"
        Me.UltraTextEditor4.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor4.TabIndex = 121
        Me.UltraTextEditor4.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTextEditor5
        '
        Appearance44.TextHAlignAsString = "Left"
        Me.UltraTextEditor5.Appearance = Appearance44
        Me.UltraTextEditor5.AutoSize = False
        Me.UltraTextEditor5.Location = New System.Drawing.Point(189, 411)
        Me.UltraTextEditor5.MaxLength = 0
        Me.UltraTextEditor5.Name = "UltraTextEditor5"
        Me.UltraTextEditor5.Size = New System.Drawing.Size(360, 21)
        Me.UltraTextEditor5.TabIndex = 120
        Me.UltraTextEditor5.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel49
        '
        Appearance40.BackColor = System.Drawing.Color.Transparent
        Appearance40.TextVAlignAsString = "Middle"
        Me.UltraLabel49.Appearance = Appearance40
        Me.UltraLabel49.Location = New System.Drawing.Point(23, 411)
        Me.UltraLabel49.Name = "UltraLabel49"
        Me.UltraLabel49.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel49.TabIndex = 87
        Me.UltraLabel49.Text = "Job Number Format:"
        '
        'UltraComboEditor2
        '
        Me.UltraComboEditor2.AutoSize = False
        Me.UltraComboEditor2.DropDownListWidth = 140
        Me.UltraComboEditor2.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor2.Location = New System.Drawing.Point(189, 212)
        Me.UltraComboEditor2.Name = "UltraComboEditor2"
        Me.UltraComboEditor2.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor2.TabIndex = 92
        Me.UltraComboEditor2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel50
        '
        Appearance41.BackColor = System.Drawing.Color.Transparent
        Appearance41.TextVAlignAsString = "Middle"
        Me.UltraLabel50.Appearance = Appearance41
        Me.UltraLabel50.Location = New System.Drawing.Point(23, 212)
        Me.UltraLabel50.Name = "UltraLabel50"
        Me.UltraLabel50.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel50.TabIndex = 86
        Me.UltraLabel50.Text = "Invoice Delivery Status:"
        '
        'UltraCheckEditor3
        '
        Me.UltraCheckEditor3.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor3.Location = New System.Drawing.Point(23, 311)
        Me.UltraCheckEditor3.Name = "UltraCheckEditor3"
        Me.UltraCheckEditor3.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor3.TabIndex = 105
        Me.UltraCheckEditor3.Text = "Create MYOB Items:"
        '
        'UltraTextEditor6
        '
        Appearance42.TextHAlignAsString = "Right"
        Me.UltraTextEditor6.Appearance = Appearance42
        Me.UltraTextEditor6.AutoSize = False
        Me.UltraTextEditor6.Location = New System.Drawing.Point(189, 43)
        Me.UltraTextEditor6.MaxLength = 3
        Me.UltraTextEditor6.Name = "UltraTextEditor6"
        Me.UltraTextEditor6.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor6.TabIndex = 70
        Me.UltraTextEditor6.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraCheckEditor4
        '
        Me.UltraCheckEditor4.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor4.Location = New System.Drawing.Point(23, 291)
        Me.UltraCheckEditor4.Name = "UltraCheckEditor4"
        Me.UltraCheckEditor4.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor4.TabIndex = 103
        Me.UltraCheckEditor4.Text = "Create MYOB Supplier Cards:"
        '
        'UltraLabel51
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel51.Appearance = Appearance8
        Me.UltraLabel51.Location = New System.Drawing.Point(23, 83)
        Me.UltraLabel51.Name = "UltraLabel51"
        Me.UltraLabel51.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel51.TabIndex = 23
        Me.UltraLabel51.Text = "GST Tax Rate:"
        '
        'UltraCheckEditor5
        '
        Me.UltraCheckEditor5.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor5.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor5.Location = New System.Drawing.Point(23, 271)
        Me.UltraCheckEditor5.Name = "UltraCheckEditor5"
        Me.UltraCheckEditor5.Size = New System.Drawing.Size(180, 20)
        Me.UltraCheckEditor5.TabIndex = 100
        Me.UltraCheckEditor5.Text = "Create MYOB Customer Cards:"
        '
        'UltraNumericEditor1
        '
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
        '
        'UltraTextEditor7
        '
        Appearance39.TextHAlignAsString = "Right"
        Me.UltraTextEditor7.Appearance = Appearance39
        Me.UltraTextEditor7.Location = New System.Drawing.Point(449, 65)
        Me.UltraTextEditor7.MaxLength = 3
        Me.UltraTextEditor7.Name = "UltraTextEditor7"
        Me.UltraTextEditor7.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor7.TabIndex = 73
        '
        'UltraCheckEditor6
        '
        Me.UltraCheckEditor6.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor6.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor6.Location = New System.Drawing.Point(310, 271)
        Me.UltraCheckEditor6.Name = "UltraCheckEditor6"
        Me.UltraCheckEditor6.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor6.TabIndex = 101
        Me.UltraCheckEditor6.Text = "Update MYOB Customer Cards:"
        '
        'UltraLabel52
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel52.Appearance = Appearance20
        Me.UltraLabel52.Location = New System.Drawing.Point(308, 65)
        Me.UltraLabel52.Name = "UltraLabel52"
        Me.UltraLabel52.Size = New System.Drawing.Size(123, 20)
        Me.UltraLabel52.TabIndex = 80
        Me.UltraLabel52.Text = "Tax Code When Sold:"
        '
        'UltraCheckEditor7
        '
        Me.UltraCheckEditor7.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor7.Location = New System.Drawing.Point(310, 291)
        Me.UltraCheckEditor7.Name = "UltraCheckEditor7"
        Me.UltraCheckEditor7.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor7.TabIndex = 104
        Me.UltraCheckEditor7.Text = "Update MYOB Supplier Cards:"
        '
        'UltraTextEditor8
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.UltraTextEditor8.Appearance = Appearance3
        Me.UltraTextEditor8.AutoSize = False
        Me.UltraTextEditor8.Location = New System.Drawing.Point(189, 63)
        Me.UltraTextEditor8.MaxLength = 3
        Me.UltraTextEditor8.Name = "UltraTextEditor8"
        Me.UltraTextEditor8.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor8.TabIndex = 72
        Me.UltraTextEditor8.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraCheckEditor8
        '
        Me.UltraCheckEditor8.BackColor = System.Drawing.Color.Transparent
        Me.UltraCheckEditor8.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraCheckEditor8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraCheckEditor8.Location = New System.Drawing.Point(310, 311)
        Me.UltraCheckEditor8.Name = "UltraCheckEditor8"
        Me.UltraCheckEditor8.Size = New System.Drawing.Size(183, 20)
        Me.UltraCheckEditor8.TabIndex = 106
        Me.UltraCheckEditor8.Text = "Update MYOB Items:"
        '
        'UltraLabel53
        '
        Appearance45.BackColor = System.Drawing.Color.Transparent
        Appearance45.TextVAlignAsString = "Middle"
        Me.UltraLabel53.Appearance = Appearance45
        Me.UltraLabel53.Location = New System.Drawing.Point(23, 65)
        Me.UltraLabel53.Name = "UltraLabel53"
        Me.UltraLabel53.Size = New System.Drawing.Size(131, 20)
        Me.UltraLabel53.TabIndex = 78
        Me.UltraLabel53.Text = "Tax Code When Bought:"
        '
        'UltraLabel54
        '
        Appearance46.BackColor = System.Drawing.Color.Transparent
        Appearance46.TextVAlignAsString = "Middle"
        Me.UltraLabel54.Appearance = Appearance46
        Me.UltraLabel54.Location = New System.Drawing.Point(23, 192)
        Me.UltraLabel54.Name = "UltraLabel54"
        Me.UltraLabel54.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel54.TabIndex = 28
        Me.UltraLabel54.Text = "Export Sales as:"
        '
        'UltraTextEditor9
        '
        Appearance6.TextHAlignAsString = "Right"
        Me.UltraTextEditor9.Appearance = Appearance6
        Me.UltraTextEditor9.AutoSize = False
        Me.UltraTextEditor9.Location = New System.Drawing.Point(449, 45)
        Me.UltraTextEditor9.MaxLength = 3
        Me.UltraTextEditor9.Name = "UltraTextEditor9"
        Me.UltraTextEditor9.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor9.TabIndex = 71
        Me.UltraTextEditor9.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel55
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel55.Appearance = Appearance4
        Me.UltraLabel55.Location = New System.Drawing.Point(307, 45)
        Me.UltraLabel55.Name = "UltraLabel55"
        Me.UltraLabel55.Size = New System.Drawing.Size(123, 20)
        Me.UltraLabel55.TabIndex = 32
        Me.UltraLabel55.Text = "MYOB GST Tax Code:"
        '
        'UltraComboEditor3
        '
        Me.UltraComboEditor3.AutoSize = False
        Me.UltraComboEditor3.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor3.Location = New System.Drawing.Point(189, 192)
        Me.UltraComboEditor3.Name = "UltraComboEditor3"
        Me.UltraComboEditor3.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor3.TabIndex = 90
        Me.UltraComboEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraComboEditor4
        '
        Me.UltraComboEditor4.AutoSize = False
        Me.UltraComboEditor4.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.UltraComboEditor4.Location = New System.Drawing.Point(449, 192)
        Me.UltraComboEditor4.Name = "UltraComboEditor4"
        Me.UltraComboEditor4.Size = New System.Drawing.Size(100, 21)
        Me.UltraComboEditor4.TabIndex = 91
        Me.UltraComboEditor4.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel56
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel56.Appearance = Appearance16
        Me.UltraLabel56.Location = New System.Drawing.Point(23, 44)
        Me.UltraLabel56.Name = "UltraLabel56"
        Me.UltraLabel56.Size = New System.Drawing.Size(139, 21)
        Me.UltraLabel56.TabIndex = 21
        Me.UltraLabel56.Text = "MYOB Tax Exempt Code:"
        '
        'UltraLabel57
        '
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel57.Appearance = Appearance18
        Me.UltraLabel57.Location = New System.Drawing.Point(307, 192)
        Me.UltraLabel57.Name = "UltraLabel57"
        Me.UltraLabel57.Size = New System.Drawing.Size(123, 21)
        Me.UltraLabel57.TabIndex = 29
        Me.UltraLabel57.Text = "Export Purchases as:"
        '
        'UltraLabel58
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel58.Appearance = Appearance15
        Me.UltraLabel58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel58.Location = New System.Drawing.Point(189, 451)
        Me.UltraLabel58.Name = "UltraLabel58"
        Me.UltraLabel58.Size = New System.Drawing.Size(369, 39)
        Me.UltraLabel58.TabIndex = 94
        Me.UltraLabel58.Text = "For instructions on how to configure the Job Number Format please refer to the Us" &
    "er Manual. (Note: the Project Name is used only for Sales)"
        '
        'bgwCheckUpdates
        '
        Me.bgwCheckUpdates.WorkerReportsProgress = True
        '
        'myobLibraryFileBindingSource
        '
        Me.myobLibraryFileBindingSource.DataSource = GetType(MYOB.AccountRight.SDK.Contracts.CompanyFile)
        '
        'btnSoftwareUpdates
        '
        Me.btnSoftwareUpdates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance14.Image = "Invoice 16.png"
        Me.btnSoftwareUpdates.Appearance = Appearance14
        Me.btnSoftwareUpdates.ImageList = Me.ilst16
        Me.btnSoftwareUpdates.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnSoftwareUpdates.Location = New System.Drawing.Point(93, 718)
        Me.btnSoftwareUpdates.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnSoftwareUpdates.Name = "btnSoftwareUpdates"
        Me.btnSoftwareUpdates.Size = New System.Drawing.Size(186, 24)
        Me.btnSoftwareUpdates.TabIndex = 303
        Me.btnSoftwareUpdates.Text = "Check for software update"
        '
        'tsConfig
        '
        Me.tsConfig.BackColor = System.Drawing.Color.Transparent
        Me.tsConfig.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsConfig.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboConfigList, Me.btnAddConfig, Me.btnDeleteConfig})
        Me.tsConfig.Location = New System.Drawing.Point(0, 0)
        Me.tsConfig.Name = "tsConfig"
        Me.tsConfig.Size = New System.Drawing.Size(893, 25)
        Me.tsConfig.TabIndex = 309
        Me.tsConfig.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripLabel1.Text = "Multi Configuration Selection"
        '
        'cboConfigList
        '
        Me.cboConfigList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConfigList.Name = "cboConfigList"
        Me.cboConfigList.Size = New System.Drawing.Size(200, 25)
        '
        'btnAddConfig
        '
        Me.btnAddConfig.Image = CType(resources.GetObject("btnAddConfig.Image"), System.Drawing.Image)
        Me.btnAddConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddConfig.Name = "btnAddConfig"
        Me.btnAddConfig.Size = New System.Drawing.Size(23, 22)
        '
        'btnDeleteConfig
        '
        Me.btnDeleteConfig.Image = CType(resources.GetObject("btnDeleteConfig.Image"), System.Drawing.Image)
        Me.btnDeleteConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteConfig.Name = "btnDeleteConfig"
        Me.btnDeleteConfig.Size = New System.Drawing.Size(23, 22)
        '
        'frmConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(893, 706)
        Me.Controls.Add(Me.tsConfig)
        Me.Controls.Add(Me.btnSoftwareUpdates)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.utcMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.MaximizeBox = False
        Me.Name = "frmConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration"
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl7.PerformLayout()
        CType(Me.optSupplierInvoiceNumberOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceIdLookupMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optPurchaseOrderDateOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProjectNameDelima, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobNumberFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCategoryText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboInvoiceDetailOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpenseDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboPurchaseDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDeliveryStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraComboEditor7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTextEditor18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl10.ResumeLayout(False)
        CType(Me.txtSupplierCardPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optProductID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        CType(Me.cboTaxPurchaseOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTaxExpenseOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxExemptCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uneTaxRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxCodeWhenSold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBTaxCodeWhenBought, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBGSTTaxCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl9.ResumeLayout(False)
        CType(Me.txtPurchaseLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaleLocationID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl11.ResumeLayout(False)
        Me.UltraTabPageControl11.PerformLayout()
        CType(Me.txtLocationText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.txtCWPrivateKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWPublicKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAPI.ResumeLayout(False)
        Me.gbAPI.PerformLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.companyFileCombobox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.networkAddressExplanationIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myobConnectionStatusIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myobPasswordTextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.companyFileBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myobUsernameTextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.portNoTextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.networkAddressTextbox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVelriRenConnectionResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMYOBConnectionResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWCompanyID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCWSite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.utcExportSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utcExportSettings.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtEmailToFullName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimerRunInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailSubject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailToEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailFromName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailFromEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailSMTP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailUsername, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.myobLibraryFileBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsConfig.ResumeLayout(False)
        Me.tsConfig.PerformLayout()
        CType(Me.DefaultBarAndDockingController1.Controller, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
