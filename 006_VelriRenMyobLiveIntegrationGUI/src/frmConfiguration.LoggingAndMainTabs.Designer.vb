Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction", -1)
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn20 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorNumber")
        Dim UltraGridColumn21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MemberID")
        Dim UltraGridColumn22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentType")
        Dim UltraGridColumn23 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn24 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn25 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("APAccountNumber")
        Dim UltraGridColumn26 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim UltraGridColumn27 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExpenseTransaction_ExpenseDetail")
        Dim UltraGridColumn41 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn42 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction_ExpenseDetail", -1)
        Dim UltraGridColumn28 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn29 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim UltraGridColumn30 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn31 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim UltraGridColumn32 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim UltraGridColumn33 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim UltraGridColumn34 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyName")
        Dim UltraGridColumn35 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAccoutNumber")
        Dim UltraGridColumn36 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn37 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Billable")
        Dim UltraGridColumn38 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Reimbursable")
        Dim UltraGridColumn39 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAdvance")
        Dim UltraGridColumn40 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand3 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseEntityCollection", -1)
        Dim UltraGridColumn49 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Id")
        Dim UltraGridColumn43 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorCompany")
        Dim UltraGridColumn44 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorAccountNumber")
        Dim UltraGridColumn45 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseNumber")
        Dim UltraGridColumn46 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Date")
        Dim UltraGridColumn47 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim UltraGridColumn48 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseLine")
        Dim UltraGridColumn51 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn52 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridBand4 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseLine", -1)
        Dim UltraGridColumn50 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Id")
        Dim UltraGridColumn53 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseId")
        Dim UltraGridColumn54 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemId")
        Dim UltraGridColumn55 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn56 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Quantity")
        Dim UltraGridColumn57 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UnitCost")
        Dim UltraGridColumn58 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Amount")
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        '
        'UltraLabel92
        '
        Appearance15.BackColor = System.Drawing.Color.White
        Me.UltraLabel92.Appearance = Appearance15
        Me.UltraLabel92.AutoSize = True
        Me.UltraLabel92.Location = New System.Drawing.Point(53, 282)
        Me.UltraLabel92.Name = "UltraLabel92"
        Me.UltraLabel92.Size = New System.Drawing.Size(64, 14)
        Me.UltraLabel92.TabIndex = 190
        Me.UltraLabel92.Text = "User Name:"
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.DarkGray
        Me.Panel24.Location = New System.Drawing.Point(108, 228)
        Me.Panel24.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(756, 2)
        Me.Panel24.TabIndex = 186
        '
        'UltraLabel75
        '
        Appearance66.BackColor = System.Drawing.Color.Transparent
        Appearance66.FontData.BoldAsString = "True"
        Appearance66.ForeColor = System.Drawing.Color.Black
        Appearance66.TextVAlignAsString = "Middle"
        Me.UltraLabel75.Appearance = Appearance66
        Me.UltraLabel75.Location = New System.Drawing.Point(16, 216)
        Me.UltraLabel75.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel75.Name = "UltraLabel75"
        Me.UltraLabel75.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel75.TabIndex = 185
        Me.UltraLabel75.Text = "Email Settings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 173)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 184
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.DarkGray
        Me.Panel23.Location = New System.Drawing.Point(108, 137)
        Me.Panel23.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(756, 2)
        Me.Panel23.TabIndex = 183
        '
        'UltraLabel67
        '
        Appearance67.BackColor = System.Drawing.Color.Transparent
        Appearance67.FontData.BoldAsString = "True"
        Appearance67.ForeColor = System.Drawing.Color.Black
        Appearance67.TextVAlignAsString = "Middle"
        Me.UltraLabel67.Appearance = Appearance67
        Me.UltraLabel67.Location = New System.Drawing.Point(16, 125)
        Me.UltraLabel67.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel67.Name = "UltraLabel67"
        Me.UltraLabel67.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel67.TabIndex = 182
        Me.UltraLabel67.Text = "Timer Control"
        '
        'chkDebugJSONLogging
        '
        Me.chkDebugJSONLogging.BackColor = System.Drawing.Color.Transparent
        Me.chkDebugJSONLogging.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkDebugJSONLogging.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDebugJSONLogging.Location = New System.Drawing.Point(178, 46)
        Me.chkDebugJSONLogging.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkDebugJSONLogging.Name = "chkDebugJSONLogging"
        Me.chkDebugJSONLogging.Size = New System.Drawing.Size(154, 20)
        Me.chkDebugJSONLogging.TabIndex = 181
        Me.chkDebugJSONLogging.Text = "Enable JSON  log details:"
        '
        'lblConfigFile
        '
        Me.lblConfigFile.AutoSize = True
        Me.lblConfigFile.Location = New System.Drawing.Point(30, 108)
        Me.lblConfigFile.Name = "lblConfigFile"
        Me.lblConfigFile.Size = New System.Drawing.Size(0, 13)
        Me.lblConfigFile.TabIndex = 180
        '
        'btnOpenLogFolder
        '
        Me.btnOpenLogFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenLogFolder.Image = CType(resources.GetObject("btnOpenLogFolder.Image"), System.Drawing.Image)
        Me.btnOpenLogFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenLogFolder.Location = New System.Drawing.Point(613, 42)
        Me.btnOpenLogFolder.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnOpenLogFolder.Name = "btnOpenLogFolder"
        Me.btnOpenLogFolder.Size = New System.Drawing.Size(138, 24)
        Me.btnOpenLogFolder.TabIndex = 179
        Me.btnOpenLogFolder.Text = "Open Log Folder"
        Me.btnOpenLogFolder.UseVisualStyleBackColor = True
        Me.btnOpenLogFolder.Visible = False
        '
        'btnShowLogfile
        '
        Me.btnShowLogfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowLogfile.Image = CType(resources.GetObject("btnShowLogfile.Image"), System.Drawing.Image)
        Me.btnShowLogfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShowLogfile.Location = New System.Drawing.Point(753, 42)
        Me.btnShowLogfile.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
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
        Me.chkDebugLogging.Location = New System.Drawing.Point(22, 46)
        Me.chkDebugLogging.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkDebugLogging.Name = "chkDebugLogging"
        Me.chkDebugLogging.Size = New System.Drawing.Size(140, 20)
        Me.chkDebugLogging.TabIndex = 175
        Me.chkDebugLogging.Text = "Enable detailed log file:"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkGray
        Me.Panel8.Location = New System.Drawing.Point(108, 28)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(756, 2)
        Me.Panel8.TabIndex = 174
        '
        'UltraLabel23
        '
        Appearance68.BackColor = System.Drawing.Color.Transparent
        Appearance68.FontData.BoldAsString = "True"
        Appearance68.ForeColor = System.Drawing.Color.Black
        Appearance68.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance68
        Me.UltraLabel23.Location = New System.Drawing.Point(16, 16)
        Me.UltraLabel23.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(90, 22)
        Me.UltraLabel23.TabIndex = 173
        Me.UltraLabel23.Text = "Application Log"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance69.Image = "Save 16 (save_16).ico"
        Me.btnSave.Appearance = Appearance69
        Me.btnSave.ImageList = Me.ilst16
        Me.btnSave.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnSave.Location = New System.Drawing.Point(794, 680)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 24)
        Me.btnSave.TabIndex = 300
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance70.Image = "Quit 16 (undo_round_16).ico"
        Me.btnCancel.Appearance = Appearance70
        Me.btnCancel.ImageList = Me.ilst16
        Me.btnCancel.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnCancel.Location = New System.Drawing.Point(693, 680)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 301
        Me.btnCancel.Text = "Cancel"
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
        Me.utcMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance71.TextTrimming = Infragistics.Win.TextTrimming.Character
        Me.utcMain.Appearance = Appearance71
        Me.utcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl2)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl1)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl5)
        Me.utcMain.ImageList = Me.ilst16
        Me.utcMain.Location = New System.Drawing.Point(-2, 29)
        Me.utcMain.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.utcMain.Name = "utcMain"
        Me.utcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.utcMain.ShowPartialTabs = Infragistics.Win.DefaultableBoolean.[False]
        Me.utcMain.Size = New System.Drawing.Size(895, 643)
        Me.utcMain.TabIndex = 0
        Appearance72.Image = CType(resources.GetObject("Appearance232.Image"), Object)
        UltraTab10.Appearance = Appearance72
        UltraTab10.TabPage = Me.UltraTabPageControl2
        UltraTab10.Text = "Connection"
        Appearance76.Image = CType(resources.GetObject("Appearance233.Image"), Object)
        UltraTab11.Appearance = Appearance76
        UltraTab11.TabPage = Me.UltraTabPageControl1
        UltraTab11.Text = "Export Settings"
        Appearance75.Image = CType(resources.GetObject("Appearance235.Image"), Object)
        UltraTab13.Appearance = Appearance75
        UltraTab13.TabPage = Me.UltraTabPageControl5
        UltraTab13.Text = "Advanced"
        Me.utcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab10, UltraTab11, UltraTab13})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(891, 617)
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
        Appearance24.BackColor = System.Drawing.SystemColors.Window
        Appearance24.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdExpenses.DisplayLayout.Appearance = Appearance24
        UltraGridColumn19.Header.VisiblePosition = 0
        UltraGridColumn20.Header.VisiblePosition = 2
        UltraGridColumn21.Header.VisiblePosition = 3
        UltraGridColumn22.Header.VisiblePosition = 4
        UltraGridColumn23.Header.VisiblePosition = 5
        UltraGridColumn24.Header.VisiblePosition = 6
        UltraGridColumn25.Header.VisiblePosition = 7
        UltraGridColumn26.Header.VisiblePosition = 8
        UltraGridColumn27.Header.VisiblePosition = 10
        UltraGridColumn41.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        UltraGridColumn41.DataType = GetType(Boolean)
        UltraGridColumn41.Header.VisiblePosition = 1
        UltraGridColumn41.Width = 98
        UltraGridColumn42.Header.Caption = "Export Status"
        UltraGridColumn42.Header.VisiblePosition = 9
        UltraGridColumn42.Width = 98
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn19, UltraGridColumn20, UltraGridColumn21, UltraGridColumn22, UltraGridColumn23, UltraGridColumn24, UltraGridColumn25, UltraGridColumn26, UltraGridColumn27, UltraGridColumn41, UltraGridColumn42})
        UltraGridColumn28.Header.VisiblePosition = 0
        UltraGridColumn29.Header.VisiblePosition = 1
        UltraGridColumn30.Header.VisiblePosition = 2
        UltraGridColumn31.Header.VisiblePosition = 3
        UltraGridColumn32.Header.VisiblePosition = 4
        UltraGridColumn33.Header.VisiblePosition = 5
        UltraGridColumn34.Header.VisiblePosition = 6
        UltraGridColumn35.Header.VisiblePosition = 7
        UltraGridColumn36.Header.VisiblePosition = 8
        UltraGridColumn37.Header.VisiblePosition = 9
        UltraGridColumn38.Header.VisiblePosition = 10
        UltraGridColumn39.Header.VisiblePosition = 11
        UltraGridColumn40.Header.VisiblePosition = 12
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn28, UltraGridColumn29, UltraGridColumn30, UltraGridColumn31, UltraGridColumn32, UltraGridColumn33, UltraGridColumn34, UltraGridColumn35, UltraGridColumn36, UltraGridColumn37, UltraGridColumn38, UltraGridColumn39, UltraGridColumn40})
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.grdExpenses.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance85.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance85.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance85.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance85.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.GroupByBox.Appearance = Appearance85
        Appearance86.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance86
        Me.grdExpenses.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.GroupByBox.Hidden = True
        Appearance87.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance87.BackColor2 = System.Drawing.SystemColors.Control
        Appearance87.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance87.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.PromptAppearance = Appearance87
        Me.grdExpenses.DisplayLayout.MaxBandDepth = 1
        Me.grdExpenses.DisplayLayout.MaxColScrollRegions = 1
        Me.grdExpenses.DisplayLayout.MaxRowScrollRegions = 1
        Appearance88.BackColor = System.Drawing.SystemColors.Window
        Appearance88.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdExpenses.DisplayLayout.Override.ActiveCellAppearance = Appearance88
        Appearance89.BackColor = System.Drawing.Color.Transparent
        Me.grdExpenses.DisplayLayout.Override.ActiveRowAppearance = Appearance89
        Me.grdExpenses.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdExpenses.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdExpenses.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdExpenses.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdExpenses.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance90.BackColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.CardAreaAppearance = Appearance90
        Appearance91.BorderColor = System.Drawing.Color.Silver
        Appearance91.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdExpenses.DisplayLayout.Override.CellAppearance = Appearance91
        Me.grdExpenses.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdExpenses.DisplayLayout.Override.CellPadding = 0
        Appearance92.BackColor = System.Drawing.SystemColors.Control
        Appearance92.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance92.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance92.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance92.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.GroupByRowAppearance = Appearance92
        Appearance14.TextHAlignAsString = "Left"
        Me.grdExpenses.DisplayLayout.Override.HeaderAppearance = Appearance14
        Me.grdExpenses.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdExpenses.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance39.BackColor = System.Drawing.SystemColors.Window
        Appearance39.BorderColor = System.Drawing.Color.Silver
        Me.grdExpenses.DisplayLayout.Override.RowAppearance = Appearance39
        Me.grdExpenses.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdExpenses.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance40.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdExpenses.DisplayLayout.Override.TemplateAddRowAppearance = Appearance40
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
        Appearance93.BackColor = System.Drawing.SystemColors.Window
        Appearance93.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdInventory.DisplayLayout.Appearance = Appearance93
        Me.grdInventory.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn49.Header.VisiblePosition = 0
        UltraGridColumn49.Hidden = True
        UltraGridColumn49.Width = 53
        UltraGridColumn43.Header.Caption = "Vendor Company"
        UltraGridColumn43.Header.VisiblePosition = 2
        UltraGridColumn43.Width = 248
        UltraGridColumn44.Header.Caption = "Account Number"
        UltraGridColumn44.Header.VisiblePosition = 3
        UltraGridColumn44.Width = 171
        UltraGridColumn45.Header.Caption = "Purchase Number"
        UltraGridColumn45.Header.VisiblePosition = 4
        UltraGridColumn45.Width = 116
        UltraGridColumn46.Format = "dd/MM/yyyy"
        UltraGridColumn46.Header.VisiblePosition = 5
        UltraGridColumn46.Width = 82
        UltraGridColumn47.Format = "c"
        UltraGridColumn47.Header.VisiblePosition = 6
        UltraGridColumn47.Width = 89
        UltraGridColumn48.Header.VisiblePosition = 8
        UltraGridColumn48.Width = 81
        UltraGridColumn51.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        UltraGridColumn51.DataType = GetType(Boolean)
        UltraGridColumn51.Header.VisiblePosition = 1
        UltraGridColumn51.Width = 90
        UltraGridColumn52.Header.Caption = "Export Status"
        UltraGridColumn52.Header.VisiblePosition = 7
        UltraGridColumn52.Width = 88
        UltraGridBand3.Columns.AddRange(New Object() {UltraGridColumn49, UltraGridColumn43, UltraGridColumn44, UltraGridColumn45, UltraGridColumn46, UltraGridColumn47, UltraGridColumn48, UltraGridColumn51, UltraGridColumn52})
        UltraGridColumn50.Header.VisiblePosition = 0
        UltraGridColumn50.Hidden = True
        UltraGridColumn50.Width = 115
        UltraGridColumn53.Header.VisiblePosition = 1
        UltraGridColumn53.Hidden = True
        UltraGridColumn53.Width = 134
        UltraGridColumn54.Header.Caption = "Item ID"
        UltraGridColumn54.Header.VisiblePosition = 2
        UltraGridColumn54.Width = 265
        UltraGridColumn55.Header.VisiblePosition = 3
        UltraGridColumn55.Width = 262
        UltraGridColumn56.Format = "0"
        UltraGridColumn56.Header.VisiblePosition = 4
        UltraGridColumn56.Width = 99
        UltraGridColumn57.Format = "c"
        UltraGridColumn57.Header.Caption = "Unit Cost"
        UltraGridColumn57.Header.VisiblePosition = 5
        UltraGridColumn57.Width = 136
        UltraGridColumn58.Format = "c"
        UltraGridColumn58.Header.VisiblePosition = 6
        UltraGridColumn58.Width = 103
        UltraGridBand4.Columns.AddRange(New Object() {UltraGridColumn50, UltraGridColumn53, UltraGridColumn54, UltraGridColumn55, UltraGridColumn56, UltraGridColumn57, UltraGridColumn58})
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(UltraGridBand3)
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(UltraGridBand4)
        Me.grdInventory.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance82.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance82.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance82.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance82.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.GroupByBox.Appearance = Appearance82
        Appearance83.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance83
        Me.grdInventory.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.GroupByBox.Hidden = True
        Appearance84.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance84.BackColor2 = System.Drawing.SystemColors.Control
        Appearance84.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance84.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.PromptAppearance = Appearance84
        Me.grdInventory.DisplayLayout.MaxBandDepth = 2
        Me.grdInventory.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInventory.DisplayLayout.MaxRowScrollRegions = 1
        Appearance94.BackColor = System.Drawing.SystemColors.Window
        Appearance94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInventory.DisplayLayout.Override.ActiveCellAppearance = Appearance94
        Appearance95.BackColor = System.Drawing.Color.Transparent
        Me.grdInventory.DisplayLayout.Override.ActiveRowAppearance = Appearance95
        Me.grdInventory.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdInventory.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdInventory.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInventory.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdInventory.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance96.BackColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.CardAreaAppearance = Appearance96
        Appearance97.BorderColor = System.Drawing.Color.Silver
        Appearance97.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInventory.DisplayLayout.Override.CellAppearance = Appearance97
        Me.grdInventory.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdInventory.DisplayLayout.Override.CellPadding = 0
        Appearance98.BackColor = System.Drawing.SystemColors.Control
        Appearance98.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance98.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance98.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance98.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.GroupByRowAppearance = Appearance98
        Appearance99.TextHAlignAsString = "Left"
        Me.grdInventory.DisplayLayout.Override.HeaderAppearance = Appearance99
        Me.grdInventory.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdInventory.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance100.BackColor = System.Drawing.SystemColors.Window
        Appearance100.BorderColor = System.Drawing.Color.Silver
        Me.grdInventory.DisplayLayout.Override.RowAppearance = Appearance100
        Me.grdInventory.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdInventory.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance101.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdInventory.DisplayLayout.Override.TemplateAddRowAppearance = Appearance101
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
        Appearance73.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        Me.btnHelp.Appearance = Appearance73
        Me.btnHelp.ImageList = Me.ilst16
        Me.btnHelp.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnHelp.Location = New System.Drawing.Point(6, 718)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(88, 24)
        Me.btnHelp.TabIndex = 299
        Me.btnHelp.Text = "Help"
        '
        'UltraLabel36
        '
        Appearance102.BackColor = System.Drawing.Color.Transparent
        Appearance102.FontData.BoldAsString = "True"
        Appearance102.ForeColor = System.Drawing.Color.Black
        Appearance102.TextVAlignAsString = "Middle"
        Me.UltraLabel36.Appearance = Appearance102
        Me.UltraLabel36.Location = New System.Drawing.Point(16, 493)
        Me.UltraLabel36.Name = "UltraLabel36"
        Me.UltraLabel36.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel36.TabIndex = 174
        Me.UltraLabel36.Text = "Item"
        '
        'UltraTextEditor1
        '
        Appearance22.TextHAlignAsString = "Left"
        Me.UltraTextEditor1.Appearance = Appearance22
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
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Appearance16.TextVAlignAsString = "Middle"
        Me.UltraLabel37.Appearance = Appearance16
        Me.UltraLabel37.Location = New System.Drawing.Point(189, 357)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(230, 21)
        Me.UltraLabel37.TabIndex = 189
        Me.UltraLabel37.Text = "(The maximum MYOB Card is 16 characters)"
        '
        'UltraLabel38
        '
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel38.Appearance = Appearance18
        Me.UltraLabel38.Location = New System.Drawing.Point(23, 337)
        Me.UltraLabel38.Name = "UltraLabel38"
        Me.UltraLabel38.Size = New System.Drawing.Size(150, 21)
        Me.UltraLabel38.TabIndex = 187
        Me.UltraLabel38.Text = "Supplier Card ID Prefix:"
        '
        'UltraTextEditor2
        '
        Appearance77.TextHAlignAsString = "Left"
        Me.UltraTextEditor2.Appearance = Appearance77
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
        Appearance78.BackColor = System.Drawing.Color.Transparent
        Appearance78.TextVAlignAsString = "Middle"
        Me.UltraLabel39.Appearance = Appearance78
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
        Appearance79.BackColor = System.Drawing.Color.Transparent
        Appearance79.TextVAlignAsString = "Middle"
        Me.UltraLabel40.Appearance = Appearance79
        Me.UltraLabel40.Location = New System.Drawing.Point(308, 212)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(142, 21)
        Me.UltraLabel40.TabIndex = 183
        Me.UltraLabel40.Text = "Purchase Delivery Status:"
        '
        'UltraLabel41
        '
        Appearance80.BackColor = System.Drawing.Color.Transparent
        Appearance80.TextVAlignAsString = "Middle"
        Me.UltraLabel41.Appearance = Appearance80
        Me.UltraLabel41.Location = New System.Drawing.Point(65, 558)
        Me.UltraLabel41.Name = "UltraLabel41"
        Me.UltraLabel41.Size = New System.Drawing.Size(229, 21)
        Me.UltraLabel41.TabIndex = 182
        Me.UltraLabel41.Text = "(Only available in MYOB Premier Enterprise)"
        '
        'UltraTextEditor3
        '
        Appearance81.TextHAlignAsString = "Left"
        Me.UltraTextEditor3.Appearance = Appearance81
        Me.UltraTextEditor3.AutoSize = False
        Me.UltraTextEditor3.Location = New System.Drawing.Point(189, 601)
        Me.UltraTextEditor3.MaxLength = 16
        Me.UltraTextEditor3.Name = "UltraTextEditor3"
        Me.UltraTextEditor3.Size = New System.Drawing.Size(121, 21)
        Me.UltraTextEditor3.TabIndex = 180
        Me.UltraTextEditor3.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]

    End Sub

End Class
