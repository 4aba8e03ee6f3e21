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
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.myobPasswordTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.companyFileBindingSource, "MyobPassword", True))
        Me.myobPasswordTextbox.Location = New System.Drawing.Point(134, 166)
        Me.myobPasswordTextbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.myobPasswordTextbox.Name = "myobPasswordTextbox"
        Me.myobPasswordTextbox.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.myobPasswordTextbox.Size = New System.Drawing.Size(198, 20)
        Me.myobPasswordTextbox.TabIndex = 186
        '
        'companyFileBindingSource
        '
        Me.companyFileBindingSource.DataSource = GetType(VelriRen.MyobLiveIntegration.MYOBLive.Entities.MyobCompanyFile)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(18, 164)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 185
        Me.Label4.Text = "Password:"
        '
        'myobUsernameTextbox
        '
        Me.myobUsernameTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.companyFileBindingSource, "MyobUsername", True))
        Me.myobUsernameTextbox.Location = New System.Drawing.Point(134, 140)
        Me.myobUsernameTextbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.myobUsernameTextbox.Name = "myobUsernameTextbox"
        Me.myobUsernameTextbox.Size = New System.Drawing.Size(198, 20)
        Me.myobUsernameTextbox.TabIndex = 184
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(18, 142)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 183
        Me.Label3.Text = "Username:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(18, 116)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 182
        Me.Label2.Text = "Company File:"
        '
        'portNoTextbox
        '
        Me.portNoTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.companyFileBindingSource, "LibraryServerPort", True))
        Me.portNoTextbox.Location = New System.Drawing.Point(134, 86)
        Me.portNoTextbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.portNoTextbox.Name = "portNoTextbox"
        Me.portNoTextbox.Size = New System.Drawing.Size(100, 20)
        Me.portNoTextbox.TabIndex = 181
        '
        'networkAddressTextbox
        '
        Me.networkAddressTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.companyFileBindingSource, "LibraryServer", True))
        Me.networkAddressTextbox.Location = New System.Drawing.Point(134, 58)
        Me.networkAddressTextbox.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.networkAddressTextbox.Name = "networkAddressTextbox"
        Me.networkAddressTextbox.Size = New System.Drawing.Size(376, 20)
        Me.networkAddressTextbox.TabIndex = 179
        '
        'networkAddressLabel
        '
        Me.networkAddressLabel.AutoSize = True
        Me.networkAddressLabel.BackColor = System.Drawing.Color.Transparent
        Me.networkAddressLabel.Location = New System.Drawing.Point(18, 62)
        Me.networkAddressLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.networkAddressLabel.Name = "networkAddressLabel"
        Me.networkAddressLabel.Size = New System.Drawing.Size(91, 13)
        Me.networkAddressLabel.TabIndex = 178
        Me.networkAddressLabel.Text = "Network Address:"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkGray
        Me.Panel6.Location = New System.Drawing.Point(158, 302)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(702, 2)
        Me.Panel6.TabIndex = 173
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGray
        Me.Panel5.Location = New System.Drawing.Point(146, 28)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(710, 2)
        Me.Panel5.TabIndex = 173
        '
        'txtVelriRenConnectionResult
        '
        Me.txtVelriRenConnectionResult.AlwaysInEditMode = True
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance1.BackColor2 = System.Drawing.Color.Transparent
        Appearance1.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance1.BorderColor2 = System.Drawing.Color.Transparent
        Me.txtVelriRenConnectionResult.Appearance = Appearance1
        Me.txtVelriRenConnectionResult.AutoSize = False
        Me.txtVelriRenConnectionResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtVelriRenConnectionResult.Location = New System.Drawing.Point(22, 498)
        Me.txtVelriRenConnectionResult.Margin = New System.Windows.Forms.Padding(0)
        Me.txtVelriRenConnectionResult.MaxLength = 1000
        Me.txtVelriRenConnectionResult.Multiline = True
        Me.txtVelriRenConnectionResult.Name = "txtVelriRenConnectionResult"
        Me.txtVelriRenConnectionResult.ReadOnly = True
        Me.txtVelriRenConnectionResult.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVelriRenConnectionResult.Size = New System.Drawing.Size(814, 71)
        Me.txtVelriRenConnectionResult.TabIndex = 80
        Me.txtVelriRenConnectionResult.TabStop = False
        Me.txtVelriRenConnectionResult.UseAppStyling = False
        Me.txtVelriRenConnectionResult.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblVelriRenConnectionResult
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblVelriRenConnectionResult.Appearance = Appearance2
        Me.lblVelriRenConnectionResult.AutoSize = True
        Me.lblVelriRenConnectionResult.Location = New System.Drawing.Point(22, 480)
        Me.lblVelriRenConnectionResult.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblVelriRenConnectionResult.Name = "lblVelriRenConnectionResult"
        Me.lblVelriRenConnectionResult.Size = New System.Drawing.Size(170, 14)
        Me.lblVelriRenConnectionResult.TabIndex = 81
        Me.lblVelriRenConnectionResult.Text = "VelriRen Connection Status:"
        '
        'UltraLabel26
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.FontData.BoldAsString = "True"
        Appearance3.ForeColor = System.Drawing.Color.Black
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel26.Appearance = Appearance3
        Me.UltraLabel26.Location = New System.Drawing.Point(16, 289)
        Me.UltraLabel26.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(144, 22)
        Me.UltraLabel26.TabIndex = 169
        Me.UltraLabel26.Text = "VelriRen Connection"
        '
        'lblCWConnectionStatus
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.FontData.BoldAsString = "True"
        Appearance4.ForeColor = System.Drawing.Color.Green
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblCWConnectionStatus.Appearance = Appearance4
        Me.lblCWConnectionStatus.AutoSize = True
        Me.lblCWConnectionStatus.Location = New System.Drawing.Point(166, 410)
        Me.lblCWConnectionStatus.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblCWConnectionStatus.Name = "lblCWConnectionStatus"
        Me.lblCWConnectionStatus.Size = New System.Drawing.Size(173, 14)
        Me.lblCWConnectionStatus.TabIndex = 51
        Me.lblCWConnectionStatus.Text = "VelriRen Connection Status"
        Me.lblCWConnectionStatus.Visible = False
        '
        'btnTestConnectionCW
        '
        Appearance5.Image = "Test Connection 16 (db_rules16).ico"
        Me.btnTestConnectionCW.Appearance = Appearance5
        Me.btnTestConnectionCW.ImageList = Me.ilst16
        Me.btnTestConnectionCW.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnTestConnectionCW.Location = New System.Drawing.Point(730, 470)
        Me.btnTestConnectionCW.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnTestConnectionCW.Name = "btnTestConnectionCW"
        Me.btnTestConnectionCW.Size = New System.Drawing.Size(122, 24)
        Me.btnTestConnectionCW.TabIndex = 50
        Me.btnTestConnectionCW.Text = "Test Connection"
        '
        'UltraLabel24
        '
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Appearance6.FontData.BoldAsString = "True"
        Appearance6.ForeColor = System.Drawing.Color.Black
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel24.Appearance = Appearance6
        Me.UltraLabel24.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel24.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(176, 22)
        Me.UltraLabel24.TabIndex = 167
        Me.UltraLabel24.Text = "MYOB Live Connection"
        '
        'txtMYOBConnectionResult
        '
        Me.txtMYOBConnectionResult.AlwaysInEditMode = True
        Appearance7.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance7.BackColor2 = System.Drawing.Color.Transparent
        Appearance7.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance7.BorderColor2 = System.Drawing.Color.Transparent
        Me.txtMYOBConnectionResult.Appearance = Appearance7
        Me.txtMYOBConnectionResult.AutoSize = False
        Me.txtMYOBConnectionResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMYOBConnectionResult.Location = New System.Drawing.Point(24, 206)
        Me.txtMYOBConnectionResult.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMYOBConnectionResult.MaxLength = 1000
        Me.txtMYOBConnectionResult.Multiline = True
        Me.txtMYOBConnectionResult.Name = "txtMYOBConnectionResult"
        Me.txtMYOBConnectionResult.ReadOnly = True
        Me.txtMYOBConnectionResult.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMYOBConnectionResult.Size = New System.Drawing.Size(812, 71)
        Me.txtMYOBConnectionResult.TabIndex = 78
        Me.txtMYOBConnectionResult.TabStop = False
        Me.txtMYOBConnectionResult.UseAppStyling = False
        Me.txtMYOBConnectionResult.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblPassword
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.lblPassword.Appearance = Appearance8
        Me.lblPassword.Location = New System.Drawing.Point(22, 382)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(138, 22)
        Me.lblPassword.TabIndex = 21
        Me.lblPassword.Text = "Private Api Key:"
        '
        'lblUsername
        '
        Appearance9.BackColor = System.Drawing.Color.Transparent
        Appearance9.TextVAlignAsString = "Middle"
        Me.lblUsername.Appearance = Appearance9
        Me.lblUsername.Location = New System.Drawing.Point(22, 362)
        Me.lblUsername.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(138, 22)
        Me.lblUsername.TabIndex = 19
        Me.lblUsername.Text = "Public Api Key:"
        '
        'btnUpdateLicense
        '
        Appearance46.Image = CType(resources.GetObject("Appearance93.Image"), Object)
        Me.btnUpdateLicense.Appearance = Appearance46
        Me.btnUpdateLicense.ImageList = Me.ilst16
        Me.btnUpdateLicense.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnUpdateLicense.Location = New System.Drawing.Point(602, 162)
        Me.btnUpdateLicense.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnUpdateLicense.Name = "btnUpdateLicense"
        Me.btnUpdateLicense.Size = New System.Drawing.Size(122, 24)
        Me.btnUpdateLicense.TabIndex = 19
        Me.btnUpdateLicense.Text = "Update License"
        Me.btnUpdateLicense.Visible = False
        '
        'txtCWCompanyID
        '
        Me.txtCWCompanyID.AutoSize = False
        Me.txtCWCompanyID.Location = New System.Drawing.Point(154, 342)
        Me.txtCWCompanyID.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCWCompanyID.MaxLength = 100
        Me.txtCWCompanyID.Name = "txtCWCompanyID"
        Me.txtCWCompanyID.Size = New System.Drawing.Size(238, 22)
        Me.txtCWCompanyID.TabIndex = 41
        Me.txtCWCompanyID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel6
        '
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance10
        Me.UltraLabel6.Location = New System.Drawing.Point(22, 342)
        Me.UltraLabel6.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel6.TabIndex = 17
        Me.UltraLabel6.Text = "Company ID:"
        '
        'txtCWSite
        '
        Me.txtCWSite.AutoSize = False
        Me.txtCWSite.Location = New System.Drawing.Point(154, 320)
        Me.txtCWSite.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtCWSite.MaxLength = 1000
        Me.txtCWSite.Name = "txtCWSite"
        Me.txtCWSite.Size = New System.Drawing.Size(398, 22)
        Me.txtCWSite.TabIndex = 40
        Me.txtCWSite.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel5
        '
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance13
        Me.UltraLabel5.Location = New System.Drawing.Point(22, 322)
        Me.UltraLabel5.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(138, 22)
        Me.UltraLabel5.TabIndex = 15
        Me.UltraLabel5.Text = "Site:"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.utcExportSettings)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(891, 617)
        '
        'utcExportSettings
        '
        Appearance18.TextTrimming = Infragistics.Win.TextTrimming.None
        Me.utcExportSettings.Appearance = Appearance18
        Me.utcExportSettings.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl7)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl8)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl9)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl10)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl6)
        Me.utcExportSettings.Controls.Add(Me.UltraTabPageControl11)
        Me.utcExportSettings.ImageList = Me.ilst16
        Me.utcExportSettings.Location = New System.Drawing.Point(14, 12)
        Me.utcExportSettings.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.utcExportSettings.Name = "utcExportSettings"
        Me.utcExportSettings.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.utcExportSettings.ShowPartialTabs = Infragistics.Win.DefaultableBoolean.[False]
        Me.utcExportSettings.Size = New System.Drawing.Size(874, 585)
        Me.utcExportSettings.TabIndex = 0
        '
        'UltraTab1
        '
        Appearance17.Image = "Invoice 16.png"
        UltraTab1.Appearance = Appearance17
        UltraTab1.Key = "Transactions"
        UltraTab1.TabPage = Me.UltraTabPageControl7
        UltraTab1.Text = "Transactions"
        '
        'UltraTab10
        '
        Appearance15.Image = "Client 16.png"
        UltraTab10.Appearance = Appearance15
        UltraTab10.Key = "CardsItems"
        UltraTab10.TabPage = Me.UltraTabPageControl10
        UltraTab10.Text = "Cards and Items"
        '
        'UltraTab2
        '
        Appearance21.Image = "Tax.png"
        UltraTab2.Appearance = Appearance21
        UltraTab2.Key = "Tax"
        UltraTab2.TabPage = Me.UltraTabPageControl8
        UltraTab2.Text = "Tax Preferences"
        '
        'UltraTab4
        '
        Appearance19.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        UltraTab4.Appearance = Appearance19
        UltraTab4.Key = "Others"
        UltraTab4.TabPage = Me.UltraTabPageControl9
        UltraTab4.Text = "Others"
        UltraTab4.Visible = False
        '
        'UltraTab5
        '
        Appearance36.Image = "Invoice 16.png"
        UltraTab5.Appearance = Appearance36
        UltraTab5.Key = "InvoicePayments"
        UltraTab5.TabPage = Me.UltraTabPageControl6
        UltraTab5.Text = "Invoice Payments"
        '
        'UltraTab6
        '
        Appearance11.Image = "multiple.ico"
        UltraTab6.Appearance = Appearance11
        UltraTab6.Key = "MultipleMYOB"
        UltraTab6.TabPage = Me.UltraTabPageControl11
        UltraTab6.Text = "Multiple MYOB Files"
        '
        'utcExportSettings
        '
        Me.utcExportSettings.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab10, UltraTab2, UltraTab4, UltraTab5, UltraTab6})
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(870, 559)
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.chkCombineInvoices)
        Me.UltraTabPageControl5.Controls.Add(Me.Panel26)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel95)
        Me.UltraTabPageControl5.Controls.Add(Me.btnTestEmail)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailToFullName)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel90)
        Me.UltraTabPageControl5.Controls.Add(Me.chkTimerEmailCheck)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel77)
        Me.UltraTabPageControl5.Controls.Add(Me.txtTimerRunInterval)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel76)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailSubject)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel78)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailToEmail)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel81)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailFromName)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel82)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailFromEmail)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel83)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailPort)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel86)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailSMTP)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel87)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailPassword)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel91)
        Me.UltraTabPageControl5.Controls.Add(Me.txtEmailUsername)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel92)
        Me.UltraTabPageControl5.Controls.Add(Me.Panel24)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel75)
        Me.UltraTabPageControl5.Controls.Add(Me.Label1)
        Me.UltraTabPageControl5.Controls.Add(Me.Panel23)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel67)
        Me.UltraTabPageControl5.Controls.Add(Me.chkDebugJSONLogging)
        Me.UltraTabPageControl5.Controls.Add(Me.lblConfigFile)
        Me.UltraTabPageControl5.Controls.Add(Me.btnOpenLogFolder)
        Me.UltraTabPageControl5.Controls.Add(Me.btnShowLogfile)
        Me.UltraTabPageControl5.Controls.Add(Me.chkDebugLogging)
        Me.UltraTabPageControl5.Controls.Add(Me.Panel8)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel23)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(891, 617)
        '
        'chkCombineInvoices
        '
        Appearance14.TextHAlignAsString = "Left"
        Me.chkCombineInvoices.Appearance = Appearance14
        Me.chkCombineInvoices.BackColor = System.Drawing.Color.Transparent
        Me.chkCombineInvoices.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkCombineInvoices.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCombineInvoices.Location = New System.Drawing.Point(28, 562)
        Me.chkCombineInvoices.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkCombineInvoices.Name = "chkCombineInvoices"
        Me.chkCombineInvoices.Size = New System.Drawing.Size(245, 20)
        Me.chkCombineInvoices.TabIndex = 344
        Me.chkCombineInvoices.Text = "Show combine invoices option on Export?"
        Me.chkCombineInvoices.Visible = False
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.DarkGray
        Me.Panel26.Location = New System.Drawing.Point(128, 542)
        Me.Panel26.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(700, 2)
        Me.Panel26.TabIndex = 343
        Me.Panel26.Visible = False
        '
        'UltraLabel95
        '
        Appearance12.BackColor = System.Drawing.Color.Transparent
        Appearance12.FontData.BoldAsString = "True"
        Appearance12.ForeColor = System.Drawing.Color.Black
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel95.Appearance = Appearance12
        Me.UltraLabel95.Location = New System.Drawing.Point(22, 532)
        Me.UltraLabel95.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel95.Name = "UltraLabel95"
        Me.UltraLabel95.Size = New System.Drawing.Size(121, 22)
        Me.UltraLabel95.TabIndex = 342
        Me.UltraLabel95.Text = "Combine Invoices"
        Me.UltraLabel95.Visible = False
        '
        'btnTestEmail
        '
        Me.btnTestEmail.Location = New System.Drawing.Point(487, 475)
        Me.btnTestEmail.Name = "btnTestEmail"
        Me.btnTestEmail.Size = New System.Drawing.Size(75, 23)
        Me.btnTestEmail.TabIndex = 341
        Me.btnTestEmail.Text = "Test Email"
        Me.btnTestEmail.UseVisualStyleBackColor = True
        '
        'txtEmailToFullName
        '
        Me.txtEmailToFullName.Location = New System.Drawing.Point(167, 418)
        Me.txtEmailToFullName.Name = "txtEmailToFullName"
        Me.txtEmailToFullName.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailToFullName.TabIndex = 339
        '
        'UltraLabel90
        '
        Appearance90.BackColor = System.Drawing.Color.White
        Me.UltraLabel90.Appearance = Appearance90
        Me.UltraLabel90.AutoSize = True
        Me.UltraLabel90.Location = New System.Drawing.Point(53, 421)
        Me.UltraLabel90.Name = "UltraLabel90"
        Me.UltraLabel90.Size = New System.Drawing.Size(67, 14)
        Me.UltraLabel90.TabIndex = 340
        Me.UltraLabel90.Text = "To Fullname"
        '
        'chkTimerEmailCheck
        '
        Me.chkTimerEmailCheck.BackColor = System.Drawing.Color.Transparent
        Me.chkTimerEmailCheck.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTimerEmailCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTimerEmailCheck.Location = New System.Drawing.Point(53, 183)
        Me.chkTimerEmailCheck.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkTimerEmailCheck.Name = "chkTimerEmailCheck"
        Me.chkTimerEmailCheck.Size = New System.Drawing.Size(116, 20)
        Me.chkTimerEmailCheck.TabIndex = 338
        Me.chkTimerEmailCheck.Text = "Email run results"
        '
        'UltraLabel77
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel77.Appearance = Appearance16
        Me.UltraLabel77.Location = New System.Drawing.Point(324, 155)
        Me.UltraLabel77.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel77.Name = "UltraLabel77"
        Me.UltraLabel77.Size = New System.Drawing.Size(124, 22)
        Me.UltraLabel77.TabIndex = 337
        Me.UltraLabel77.Text = "minutes"
        '
        'txtTimerRunInterval
        '
        Appearance20.TextHAlignAsString = "Left"
        Me.txtTimerRunInterval.Appearance = Appearance20
        Me.txtTimerRunInterval.AutoSize = False
        Me.txtTimerRunInterval.Location = New System.Drawing.Point(254, 155)
        Me.txtTimerRunInterval.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtTimerRunInterval.MaxLength = 4
        Me.txtTimerRunInterval.Name = "txtTimerRunInterval"
        Me.txtTimerRunInterval.Size = New System.Drawing.Size(58, 22)
        Me.txtTimerRunInterval.TabIndex = 335
        Me.txtTimerRunInterval.Text = "60"
        Me.txtTimerRunInterval.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel76
        '
        Appearance23.BackColor = System.Drawing.Color.Transparent
        Appearance23.TextVAlignAsString = "Middle"
        Me.UltraLabel76.Appearance = Appearance23
        Me.UltraLabel76.Location = New System.Drawing.Point(53, 155)
        Me.UltraLabel76.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel76.Name = "UltraLabel76"
        Me.UltraLabel76.Size = New System.Drawing.Size(205, 22)
        Me.UltraLabel76.TabIndex = 336
        Me.UltraLabel76.Text = "Run CW Import - MYOB Export Every "
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.Location = New System.Drawing.Point(167, 477)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailSubject.TabIndex = 203
        '
        'UltraLabel78
        '
        Appearance22.BackColor = System.Drawing.Color.White
        Me.UltraLabel78.Appearance = Appearance22
        Me.UltraLabel78.AutoSize = True
        Me.UltraLabel78.Location = New System.Drawing.Point(53, 480)
        Me.UltraLabel78.Name = "UltraLabel78"
        Me.UltraLabel78.Size = New System.Drawing.Size(77, 14)
        Me.UltraLabel78.TabIndex = 204
        Me.UltraLabel78.Text = "Email Subject:"
        '
        'txtEmailToEmail
        '
        Me.txtEmailToEmail.Location = New System.Drawing.Point(167, 391)
        Me.txtEmailToEmail.Name = "txtEmailToEmail"
        Me.txtEmailToEmail.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailToEmail.TabIndex = 199
        '
        'UltraLabel81
        '
        Appearance26.BackColor = System.Drawing.Color.White
        Me.UltraLabel81.Appearance = Appearance26
        Me.UltraLabel81.AutoSize = True
        Me.UltraLabel81.Location = New System.Drawing.Point(53, 394)
        Me.UltraLabel81.Name = "UltraLabel81"
        Me.UltraLabel81.Size = New System.Drawing.Size(97, 14)
        Me.UltraLabel81.TabIndex = 200
        Me.UltraLabel81.Text = "To Email Address:"
        '
        'txtEmailFromName
        '
        Me.txtEmailFromName.Location = New System.Drawing.Point(167, 364)
        Me.txtEmailFromName.Name = "txtEmailFromName"
        Me.txtEmailFromName.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailFromName.TabIndex = 197
        '
        'UltraLabel82
        '
        Appearance25.BackColor = System.Drawing.Color.White
        Me.UltraLabel82.Appearance = Appearance25
        Me.UltraLabel82.AutoSize = True
        Me.UltraLabel82.Location = New System.Drawing.Point(53, 367)
        Me.UltraLabel82.Name = "UltraLabel82"
        Me.UltraLabel82.Size = New System.Drawing.Size(98, 14)
        Me.UltraLabel82.TabIndex = 198
        Me.UltraLabel82.Text = "Email From Name:"
        '
        'txtEmailFromEmail
        '
        Me.txtEmailFromEmail.Location = New System.Drawing.Point(167, 337)
        Me.txtEmailFromEmail.Name = "txtEmailFromEmail"
        Me.txtEmailFromEmail.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailFromEmail.TabIndex = 195
        '
        'UltraLabel83
        '
        Appearance32.BackColor = System.Drawing.Color.White
        Me.UltraLabel83.Appearance = Appearance32
        Me.UltraLabel83.AutoSize = True
        Me.UltraLabel83.Location = New System.Drawing.Point(53, 340)
        Me.UltraLabel83.Name = "UltraLabel83"
        Me.UltraLabel83.Size = New System.Drawing.Size(110, 14)
        Me.UltraLabel83.TabIndex = 196
        Me.UltraLabel83.Text = "Email From Address:"
        '
        'txtEmailPort
        '
        Me.txtEmailPort.Location = New System.Drawing.Point(487, 252)
        Me.txtEmailPort.Name = "txtEmailPort"
        Me.txtEmailPort.Size = New System.Drawing.Size(85, 21)
        Me.txtEmailPort.TabIndex = 194
        '
        'UltraLabel86
        '
        Appearance28.BackColor = System.Drawing.Color.White
        Me.UltraLabel86.Appearance = Appearance28
        Me.UltraLabel86.AutoSize = True
        Me.UltraLabel86.Location = New System.Drawing.Point(452, 255)
        Me.UltraLabel86.Name = "UltraLabel86"
        Me.UltraLabel86.Size = New System.Drawing.Size(28, 14)
        Me.UltraLabel86.TabIndex = 193
        Me.UltraLabel86.Text = "Port:"
        '
        'txtEmailSMTP
        '
        Me.txtEmailSMTP.Location = New System.Drawing.Point(167, 252)
        Me.txtEmailSMTP.Name = "txtEmailSMTP"
        Me.txtEmailSMTP.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailSMTP.TabIndex = 187
        '
        'UltraLabel87
        '
        Appearance42.BackColor = System.Drawing.Color.White
        Me.UltraLabel87.Appearance = Appearance42
        Me.UltraLabel87.AutoSize = True
        Me.UltraLabel87.Location = New System.Drawing.Point(53, 255)
        Me.UltraLabel87.Name = "UltraLabel87"
        Me.UltraLabel87.Size = New System.Drawing.Size(75, 14)
        Me.UltraLabel87.TabIndex = 192
        Me.UltraLabel87.Text = "SMTP Server:"
        '
        'txtEmailPassword
        '
        Me.txtEmailPassword.Location = New System.Drawing.Point(167, 306)
        Me.txtEmailPassword.Name = "txtEmailPassword"
        Me.txtEmailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPassword.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailPassword.TabIndex = 189
        '
        'UltraLabel91
        '
        Appearance44.BackColor = System.Drawing.Color.White
        Me.UltraLabel91.Appearance = Appearance44
        Me.UltraLabel91.AutoSize = True
        Me.UltraLabel91.Location = New System.Drawing.Point(53, 309)
        Me.UltraLabel91.Name = "UltraLabel91"
        Me.UltraLabel91.Size = New System.Drawing.Size(57, 14)
        Me.UltraLabel91.TabIndex = 191
        Me.UltraLabel91.Text = "Password:"
        '
        'txtEmailUsername
        '
        Me.txtEmailUsername.Location = New System.Drawing.Point(167, 279)
        Me.txtEmailUsername.Name = "txtEmailUsername"
        Me.txtEmailUsername.Size = New System.Drawing.Size(279, 21)
        Me.txtEmailUsername.TabIndex = 188

    End Sub

End Class
