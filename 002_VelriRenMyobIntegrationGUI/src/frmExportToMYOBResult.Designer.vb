<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportToMYOBResult
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportToMYOBResult))
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.lblResultBatchNumber = New Infragistics.Win.Misc.UltraLabel
        Me.InvoicesResultPanel = New System.Windows.Forms.Panel
        Me.lblInvoiceTotalAmountFailIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblInvoiceTotalAmountSuccessIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblInvoiceTotalAmountFail = New Infragistics.Win.Misc.UltraLabel
        Me.lblInvoiceTotalAmountSuccess = New Infragistics.Win.Misc.UltraLabel
        Me.lblInvoiceFailDocs = New Infragistics.Win.Misc.UltraLabel
        Me.lblInvoiceSuccessDocs = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.lblExpenseTotalAmountFail = New Infragistics.Win.Misc.UltraLabel
        Me.lblExpenseTotalAmountSuccess = New Infragistics.Win.Misc.UltraLabel
        Me.ExpensesResultPanel = New System.Windows.Forms.Panel
        Me.lblExpenseTotalAmountFailIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblExpenseTotalAmountSuccessIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblExpenseFailDocs = New Infragistics.Win.Misc.UltraLabel
        Me.lblExpenseSuccessDocs = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel
        Me.lblProcurementTotalAmountFail = New Infragistics.Win.Misc.UltraLabel
        Me.lblProcurementTotalAmountSuccess = New Infragistics.Win.Misc.UltraLabel
        Me.ProcurementsResultPanel = New System.Windows.Forms.Panel
        Me.lblProcurementTotalAmountFailIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblProcurementTotalAmountSuccessIcon = New Infragistics.Win.Misc.UltraLabel
        Me.lblProcurementFailDocs = New Infragistics.Win.Misc.UltraLabel
        Me.lblProcurementSuccessDocs = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel
        Me.btnCloseExportToMYOBResult = New Infragistics.Win.Misc.UltraButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.InvoicesResultPanel.SuspendLayout()
        Me.ExpensesResultPanel.SuspendLayout()
        Me.ProcurementsResultPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraLabel3
        '
        Appearance120.BackColor = System.Drawing.Color.Transparent
        Appearance120.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance120
        Me.UltraLabel3.Location = New System.Drawing.Point(31, 21)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(91, 21)
        Me.UltraLabel3.TabIndex = 80
        Me.UltraLabel3.Text = "Batch Number : "
        '
        'lblResultBatchNumber
        '
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.ForeColor = System.Drawing.Color.Red
        Appearance11.TextVAlignAsString = "Middle"
        Me.lblResultBatchNumber.Appearance = Appearance11
        Me.lblResultBatchNumber.Location = New System.Drawing.Point(132, 21)
        Me.lblResultBatchNumber.Name = "lblResultBatchNumber"
        Me.lblResultBatchNumber.Size = New System.Drawing.Size(154, 21)
        Me.lblResultBatchNumber.TabIndex = 81
        Me.lblResultBatchNumber.Text = "<batch number here>"
        '
        'InvoicesResultPanel
        '
        Me.InvoicesResultPanel.BackColor = System.Drawing.Color.White
        Me.InvoicesResultPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceTotalAmountFailIcon)
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceTotalAmountSuccessIcon)
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceTotalAmountFail)
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceTotalAmountSuccess)
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceFailDocs)
        Me.InvoicesResultPanel.Controls.Add(Me.lblInvoiceSuccessDocs)
        Me.InvoicesResultPanel.Controls.Add(Me.UltraLabel5)
        Me.InvoicesResultPanel.Controls.Add(Me.UltraLabel4)
        Me.InvoicesResultPanel.Controls.Add(Me.UltraLabel2)
        Me.InvoicesResultPanel.Location = New System.Drawing.Point(12, 13)
        Me.InvoicesResultPanel.Name = "InvoicesResultPanel"
        Me.InvoicesResultPanel.Size = New System.Drawing.Size(355, 94)
        Me.InvoicesResultPanel.TabIndex = 82
        '
        'lblInvoiceTotalAmountFailIcon
        '
        Appearance48.BackColor = System.Drawing.Color.Transparent
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        Appearance48.TextVAlignAsString = "Middle"
        Me.lblInvoiceTotalAmountFailIcon.Appearance = Appearance48
        Me.lblInvoiceTotalAmountFailIcon.Location = New System.Drawing.Point(315, 46)
        Me.lblInvoiceTotalAmountFailIcon.Name = "lblInvoiceTotalAmountFailIcon"
        Me.lblInvoiceTotalAmountFailIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblInvoiceTotalAmountFailIcon.TabIndex = 89
        Me.lblInvoiceTotalAmountFailIcon.Visible = False
        '
        'lblInvoiceTotalAmountSuccessIcon
        '
        Appearance49.BackColor = System.Drawing.Color.Transparent
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        Appearance49.TextVAlignAsString = "Middle"
        Me.lblInvoiceTotalAmountSuccessIcon.Appearance = Appearance49
        Me.lblInvoiceTotalAmountSuccessIcon.Location = New System.Drawing.Point(315, 21)
        Me.lblInvoiceTotalAmountSuccessIcon.Name = "lblInvoiceTotalAmountSuccessIcon"
        Me.lblInvoiceTotalAmountSuccessIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblInvoiceTotalAmountSuccessIcon.TabIndex = 88
        Me.lblInvoiceTotalAmountSuccessIcon.Visible = False
        '
        'lblInvoiceTotalAmountFail
        '
        Appearance50.BackColor = System.Drawing.Color.Transparent
        Appearance50.TextVAlignAsString = "Middle"
        Me.lblInvoiceTotalAmountFail.Appearance = Appearance50
        Me.lblInvoiceTotalAmountFail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInvoiceTotalAmountFail.Location = New System.Drawing.Point(203, 48)
        Me.lblInvoiceTotalAmountFail.Name = "lblInvoiceTotalAmountFail"
        Me.lblInvoiceTotalAmountFail.Size = New System.Drawing.Size(135, 21)
        Me.lblInvoiceTotalAmountFail.TabIndex = 87
        Me.lblInvoiceTotalAmountFail.Text = "Total"
        '
        'lblInvoiceTotalAmountSuccess
        '
        Appearance51.BackColor = System.Drawing.Color.Transparent
        Appearance51.TextVAlignAsString = "Middle"
        Me.lblInvoiceTotalAmountSuccess.Appearance = Appearance51
        Me.lblInvoiceTotalAmountSuccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInvoiceTotalAmountSuccess.Location = New System.Drawing.Point(203, 22)
        Me.lblInvoiceTotalAmountSuccess.Name = "lblInvoiceTotalAmountSuccess"
        Me.lblInvoiceTotalAmountSuccess.Size = New System.Drawing.Size(135, 21)
        Me.lblInvoiceTotalAmountSuccess.TabIndex = 86
        Me.lblInvoiceTotalAmountSuccess.Text = "Total"
        '
        'lblInvoiceFailDocs
        '
        Appearance52.BackColor = System.Drawing.Color.Transparent
        Appearance52.TextVAlignAsString = "Middle"
        Me.lblInvoiceFailDocs.Appearance = Appearance52
        Me.lblInvoiceFailDocs.Location = New System.Drawing.Point(95, 48)
        Me.lblInvoiceFailDocs.Name = "lblInvoiceFailDocs"
        Me.lblInvoiceFailDocs.Size = New System.Drawing.Size(86, 21)
        Me.lblInvoiceFailDocs.TabIndex = 85
        Me.lblInvoiceFailDocs.Text = "50 Documents"
        '
        'lblInvoiceSuccessDocs
        '
        Appearance72.BackColor = System.Drawing.Color.Transparent
        Appearance72.TextVAlignAsString = "Middle"
        Me.lblInvoiceSuccessDocs.Appearance = Appearance72
        Me.lblInvoiceSuccessDocs.Location = New System.Drawing.Point(95, 22)
        Me.lblInvoiceSuccessDocs.Name = "lblInvoiceSuccessDocs"
        Me.lblInvoiceSuccessDocs.Size = New System.Drawing.Size(102, 21)
        Me.lblInvoiceSuccessDocs.TabIndex = 84
        Me.lblInvoiceSuccessDocs.Text = "50 Documents"
        '
        'UltraLabel5
        '
        Appearance53.BackColor = System.Drawing.Color.Transparent
        Appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance53
        Me.UltraLabel5.Location = New System.Drawing.Point(25, 49)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(62, 21)
        Me.UltraLabel5.TabIndex = 83
        Me.UltraLabel5.Text = "Failed:"
        '
        'UltraLabel4
        '
        Appearance54.BackColor = System.Drawing.Color.Transparent
        Appearance54.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance54
        Me.UltraLabel4.Location = New System.Drawing.Point(23, 22)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(67, 21)
        Me.UltraLabel4.TabIndex = 82
        Me.UltraLabel4.Text = "Successful:"
        '
        'UltraLabel2
        '
        Appearance58.BackColor = System.Drawing.Color.Transparent
        Appearance58.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance58
        Me.UltraLabel2.Location = New System.Drawing.Point(4, -3)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(91, 21)
        Me.UltraLabel2.TabIndex = 81
        Me.UltraLabel2.Text = "Invoices:"
        '
        'lblExpenseTotalAmountFail
        '
        Appearance56.BackColor = System.Drawing.Color.Transparent
        Appearance56.TextVAlignAsString = "Middle"
        Me.lblExpenseTotalAmountFail.Appearance = Appearance56
        Me.lblExpenseTotalAmountFail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExpenseTotalAmountFail.Location = New System.Drawing.Point(203, 48)
        Me.lblExpenseTotalAmountFail.Name = "lblExpenseTotalAmountFail"
        Me.lblExpenseTotalAmountFail.Size = New System.Drawing.Size(135, 21)
        Me.lblExpenseTotalAmountFail.TabIndex = 87
        Me.lblExpenseTotalAmountFail.Text = "Total"
        '
        'lblExpenseTotalAmountSuccess
        '
        Appearance57.BackColor = System.Drawing.Color.Transparent
        Appearance57.TextVAlignAsString = "Middle"
        Me.lblExpenseTotalAmountSuccess.Appearance = Appearance57
        Me.lblExpenseTotalAmountSuccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExpenseTotalAmountSuccess.Location = New System.Drawing.Point(203, 22)
        Me.lblExpenseTotalAmountSuccess.Name = "lblExpenseTotalAmountSuccess"
        Me.lblExpenseTotalAmountSuccess.Size = New System.Drawing.Size(135, 21)
        Me.lblExpenseTotalAmountSuccess.TabIndex = 86
        Me.lblExpenseTotalAmountSuccess.Text = "Total"
        '
        'ExpensesResultPanel
        '
        Me.ExpensesResultPanel.BackColor = System.Drawing.Color.White
        Me.ExpensesResultPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseTotalAmountFailIcon)
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseTotalAmountSuccessIcon)
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseTotalAmountFail)
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseTotalAmountSuccess)
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseFailDocs)
        Me.ExpensesResultPanel.Controls.Add(Me.lblExpenseSuccessDocs)
        Me.ExpensesResultPanel.Controls.Add(Me.UltraLabel14)
        Me.ExpensesResultPanel.Controls.Add(Me.UltraLabel15)
        Me.ExpensesResultPanel.Controls.Add(Me.UltraLabel16)
        Me.ExpensesResultPanel.Location = New System.Drawing.Point(9, 12)
        Me.ExpensesResultPanel.Name = "ExpensesResultPanel"
        Me.ExpensesResultPanel.Size = New System.Drawing.Size(355, 94)
        Me.ExpensesResultPanel.TabIndex = 83
        '
        'lblExpenseTotalAmountFailIcon
        '
        Appearance59.BackColor = System.Drawing.Color.Transparent
        Appearance59.Image = CType(resources.GetObject("Appearance59.Image"), Object)
        Appearance59.TextVAlignAsString = "Middle"
        Me.lblExpenseTotalAmountFailIcon.Appearance = Appearance59
        Me.lblExpenseTotalAmountFailIcon.Location = New System.Drawing.Point(316, 47)
        Me.lblExpenseTotalAmountFailIcon.Name = "lblExpenseTotalAmountFailIcon"
        Me.lblExpenseTotalAmountFailIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblExpenseTotalAmountFailIcon.TabIndex = 91
        Me.lblExpenseTotalAmountFailIcon.Visible = False
        '
        'lblExpenseTotalAmountSuccessIcon
        '
        Appearance60.BackColor = System.Drawing.Color.Transparent
        Appearance60.Image = CType(resources.GetObject("Appearance60.Image"), Object)
        Appearance60.TextVAlignAsString = "Middle"
        Me.lblExpenseTotalAmountSuccessIcon.Appearance = Appearance60
        Me.lblExpenseTotalAmountSuccessIcon.Location = New System.Drawing.Point(316, 23)
        Me.lblExpenseTotalAmountSuccessIcon.Name = "lblExpenseTotalAmountSuccessIcon"
        Me.lblExpenseTotalAmountSuccessIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblExpenseTotalAmountSuccessIcon.TabIndex = 90
        Me.lblExpenseTotalAmountSuccessIcon.Visible = False
        '
        'lblExpenseFailDocs
        '
        Appearance61.BackColor = System.Drawing.Color.Transparent
        Appearance61.TextVAlignAsString = "Middle"
        Me.lblExpenseFailDocs.Appearance = Appearance61
        Me.lblExpenseFailDocs.Location = New System.Drawing.Point(95, 48)
        Me.lblExpenseFailDocs.Name = "lblExpenseFailDocs"
        Me.lblExpenseFailDocs.Size = New System.Drawing.Size(86, 21)
        Me.lblExpenseFailDocs.TabIndex = 85
        Me.lblExpenseFailDocs.Text = "50 Documents"
        '
        'lblExpenseSuccessDocs
        '
        Appearance55.BackColor = System.Drawing.Color.Transparent
        Appearance55.TextVAlignAsString = "Middle"
        Me.lblExpenseSuccessDocs.Appearance = Appearance55
        Me.lblExpenseSuccessDocs.Location = New System.Drawing.Point(95, 22)
        Me.lblExpenseSuccessDocs.Name = "lblExpenseSuccessDocs"
        Me.lblExpenseSuccessDocs.Size = New System.Drawing.Size(102, 21)
        Me.lblExpenseSuccessDocs.TabIndex = 84
        Me.lblExpenseSuccessDocs.Text = "50 Documents"
        '
        'UltraLabel14
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = Appearance4
        Me.UltraLabel14.Location = New System.Drawing.Point(25, 49)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(62, 21)
        Me.UltraLabel14.TabIndex = 83
        Me.UltraLabel14.Text = "Failed:"
        '
        'UltraLabel15
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance7
        Me.UltraLabel15.Location = New System.Drawing.Point(23, 22)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(67, 21)
        Me.UltraLabel15.TabIndex = 82
        Me.UltraLabel15.Text = "Successful:"
        '
        'UltraLabel16
        '
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance6
        Me.UltraLabel16.Location = New System.Drawing.Point(4, -3)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(91, 21)
        Me.UltraLabel16.TabIndex = 81
        Me.UltraLabel16.Text = "Expenses:"
        '
        'lblProcurementTotalAmountFail
        '
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblProcurementTotalAmountFail.Appearance = Appearance5
        Me.lblProcurementTotalAmountFail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProcurementTotalAmountFail.Location = New System.Drawing.Point(203, 48)
        Me.lblProcurementTotalAmountFail.Name = "lblProcurementTotalAmountFail"
        Me.lblProcurementTotalAmountFail.Size = New System.Drawing.Size(135, 21)
        Me.lblProcurementTotalAmountFail.TabIndex = 87
        Me.lblProcurementTotalAmountFail.Text = "Total"
        '
        'lblProcurementTotalAmountSuccess
        '
        Appearance71.BackColor = System.Drawing.Color.Transparent
        Appearance71.TextVAlignAsString = "Middle"
        Me.lblProcurementTotalAmountSuccess.Appearance = Appearance71
        Me.lblProcurementTotalAmountSuccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProcurementTotalAmountSuccess.Location = New System.Drawing.Point(203, 22)
        Me.lblProcurementTotalAmountSuccess.Name = "lblProcurementTotalAmountSuccess"
        Me.lblProcurementTotalAmountSuccess.Size = New System.Drawing.Size(126, 21)
        Me.lblProcurementTotalAmountSuccess.TabIndex = 86
        Me.lblProcurementTotalAmountSuccess.Text = "Total"
        '
        'ProcurementsResultPanel
        '
        Me.ProcurementsResultPanel.BackColor = System.Drawing.Color.White
        Me.ProcurementsResultPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementTotalAmountFailIcon)
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementTotalAmountSuccessIcon)
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementTotalAmountFail)
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementTotalAmountSuccess)
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementFailDocs)
        Me.ProcurementsResultPanel.Controls.Add(Me.lblProcurementSuccessDocs)
        Me.ProcurementsResultPanel.Controls.Add(Me.UltraLabel21)
        Me.ProcurementsResultPanel.Controls.Add(Me.UltraLabel22)
        Me.ProcurementsResultPanel.Controls.Add(Me.UltraLabel23)
        Me.ProcurementsResultPanel.Location = New System.Drawing.Point(9, 17)
        Me.ProcurementsResultPanel.Name = "ProcurementsResultPanel"
        Me.ProcurementsResultPanel.Size = New System.Drawing.Size(355, 94)
        Me.ProcurementsResultPanel.TabIndex = 84
        '
        'lblProcurementTotalAmountFailIcon
        '
        Appearance68.BackColor = System.Drawing.Color.Transparent
        Appearance68.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        Appearance68.TextVAlignAsString = "Middle"
        Me.lblProcurementTotalAmountFailIcon.Appearance = Appearance68
        Me.lblProcurementTotalAmountFailIcon.Location = New System.Drawing.Point(316, 47)
        Me.lblProcurementTotalAmountFailIcon.Name = "lblProcurementTotalAmountFailIcon"
        Me.lblProcurementTotalAmountFailIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblProcurementTotalAmountFailIcon.TabIndex = 91
        Me.lblProcurementTotalAmountFailIcon.Visible = False
        '
        'lblProcurementTotalAmountSuccessIcon
        '
        Appearance69.BackColor = System.Drawing.Color.Transparent
        Appearance69.Image = CType(resources.GetObject("Appearance69.Image"), Object)
        Appearance69.TextVAlignAsString = "Middle"
        Me.lblProcurementTotalAmountSuccessIcon.Appearance = Appearance69
        Me.lblProcurementTotalAmountSuccessIcon.Location = New System.Drawing.Point(316, 23)
        Me.lblProcurementTotalAmountSuccessIcon.Name = "lblProcurementTotalAmountSuccessIcon"
        Me.lblProcurementTotalAmountSuccessIcon.Size = New System.Drawing.Size(21, 21)
        Me.lblProcurementTotalAmountSuccessIcon.TabIndex = 90
        Me.lblProcurementTotalAmountSuccessIcon.Visible = False
        '
        'lblProcurementFailDocs
        '
        Appearance64.BackColor = System.Drawing.Color.Transparent
        Appearance64.TextVAlignAsString = "Middle"
        Me.lblProcurementFailDocs.Appearance = Appearance64
        Me.lblProcurementFailDocs.Location = New System.Drawing.Point(95, 48)
        Me.lblProcurementFailDocs.Name = "lblProcurementFailDocs"
        Me.lblProcurementFailDocs.Size = New System.Drawing.Size(86, 21)
        Me.lblProcurementFailDocs.TabIndex = 85
        Me.lblProcurementFailDocs.Text = "50 Documents"
        '
        'lblProcurementSuccessDocs
        '
        Appearance65.BackColor = System.Drawing.Color.Transparent
        Appearance65.TextVAlignAsString = "Middle"
        Me.lblProcurementSuccessDocs.Appearance = Appearance65
        Me.lblProcurementSuccessDocs.Location = New System.Drawing.Point(95, 22)
        Me.lblProcurementSuccessDocs.Name = "lblProcurementSuccessDocs"
        Me.lblProcurementSuccessDocs.Size = New System.Drawing.Size(102, 21)
        Me.lblProcurementSuccessDocs.TabIndex = 84
        Me.lblProcurementSuccessDocs.Text = "50 Documents"
        '
        'UltraLabel21
        '
        Appearance66.BackColor = System.Drawing.Color.Transparent
        Appearance66.TextVAlignAsString = "Middle"
        Me.UltraLabel21.Appearance = Appearance66
        Me.UltraLabel21.Location = New System.Drawing.Point(25, 49)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(62, 21)
        Me.UltraLabel21.TabIndex = 83
        Me.UltraLabel21.Text = "Failed:"
        '
        'UltraLabel22
        '
        Appearance67.BackColor = System.Drawing.Color.Transparent
        Appearance67.TextVAlignAsString = "Middle"
        Me.UltraLabel22.Appearance = Appearance67
        Me.UltraLabel22.Location = New System.Drawing.Point(23, 22)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(67, 21)
        Me.UltraLabel22.TabIndex = 82
        Me.UltraLabel22.Text = "Successful:"
        '
        'UltraLabel23
        '
        Appearance70.BackColor = System.Drawing.Color.Transparent
        Appearance70.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance70
        Me.UltraLabel23.Location = New System.Drawing.Point(4, -3)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(91, 21)
        Me.UltraLabel23.TabIndex = 81
        Me.UltraLabel23.Text = "Procurements:"
        '
        'btnCloseExportToMYOBResult
        '
        Me.btnCloseExportToMYOBResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCloseExportToMYOBResult.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnCloseExportToMYOBResult.Location = New System.Drawing.Point(297, 433)
        Me.btnCloseExportToMYOBResult.Name = "btnCloseExportToMYOBResult"
        Me.btnCloseExportToMYOBResult.Size = New System.Drawing.Size(100, 24)
        Me.btnCloseExportToMYOBResult.TabIndex = 85
        Me.btnCloseExportToMYOBResult.Text = "Close"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(30, 51)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.InvoicesResultPanel)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(398, 407)
        Me.SplitContainer1.SplitterDistance = 121
        Me.SplitContainer1.TabIndex = 86
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ExpensesResultPanel)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ProcurementsResultPanel)
        Me.SplitContainer2.Size = New System.Drawing.Size(383, 252)
        Me.SplitContainer2.SplitterDistance = 120
        Me.SplitContainer2.TabIndex = 0
        '
        'Appearance
        '
        Me.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Appearance.BackColor2 = System.Drawing.Color.Transparent
        Me.Appearance.Options.UseBackColor = True
        '
        'frmExportToMYOBResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 470)
        Me.Controls.Add(Me.btnCloseExportToMYOBResult)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.lblResultBatchNumber)
        Me.Controls.Add(Me.UltraLabel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportToMYOBResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Report"
        Me.InvoicesResultPanel.ResumeLayout(False)
        Me.ExpensesResultPanel.ResumeLayout(False)
        Me.ProcurementsResultPanel.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblResultBatchNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents InvoicesResultPanel As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInvoiceTotalAmountFail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInvoiceTotalAmountSuccess As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInvoiceFailDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInvoiceSuccessDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpenseTotalAmountFail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpenseTotalAmountSuccess As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ExpensesResultPanel As System.Windows.Forms.Panel
    Friend WithEvents lblExpenseFailDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpenseSuccessDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblProcurementTotalAmountFail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblProcurementTotalAmountSuccess As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ProcurementsResultPanel As System.Windows.Forms.Panel
    Friend WithEvents lblProcurementFailDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblProcurementSuccessDocs As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel21 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCloseExportToMYOBResult As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblInvoiceTotalAmountFailIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInvoiceTotalAmountSuccessIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpenseTotalAmountFailIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpenseTotalAmountSuccessIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblProcurementTotalAmountFailIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblProcurementTotalAmountSuccessIcon As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
End Class
