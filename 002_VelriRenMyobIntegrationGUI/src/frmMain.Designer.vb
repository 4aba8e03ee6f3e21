Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Transaction", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentType")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyName")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ProjectName")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxableTotal")
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesTax")
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("StateTax")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CountyTax")
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CityTax")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn15 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable")
        Dim UltraGridColumn16 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxCode")
        Dim UltraGridColumn17 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxGroup")
        Dim UltraGridColumn18 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxGroupRate")
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxAccountNumber")
        Dim UltraGridColumn20 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PiggyBackFlag")
        Dim UltraGridColumn21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine1")
        Dim UltraGridColumn22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine2")
        Dim UltraGridColumn23 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine3")
        Dim UltraGridColumn24 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("City")
        Dim UltraGridColumn25 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("State")
        Dim UltraGridColumn26 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PostalCode")
        Dim UltraGridColumn27 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BillingTerms")
        Dim UltraGridColumn28 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BillingTermsXref")
        Dim UltraGridColumn29 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DueDate")
        Dim UltraGridColumn30 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DueDays")
        Dim UltraGridColumn31 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim UltraGridColumn32 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim UltraGridColumn33 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim UltraGridColumn34 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAccountNumber")
        Dim UltraGridColumn35 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxAgencyXRef")
        Dim UltraGridColumn36 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("StateTaxXref")
        Dim UltraGridColumn37 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CountyTaxXref")
        Dim UltraGridColumn38 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CityTaxXref")
        Dim UltraGridColumn39 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesRepID")
        Dim UltraGridColumn40 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesRepName")
        Dim UltraGridColumn41 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PONumber")
        Dim UltraGridColumn42 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim UltraGridColumn43 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn44 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn45 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CurrencyID")
        Dim UltraGridColumn46 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesTerritory")
        Dim UltraGridColumn47 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsCardIDTrancated")
        Dim UltraGridColumn48 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsDocumentNumberTruncated")
        Dim UltraGridColumn49 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Transaction_TransactionDetail")
        Dim UltraGridColumn50 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Transaction_Customer")
        Dim UltraGridColumn51 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn52 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridColumn53 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnExportStatus", 2)
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Transaction_TransactionDetail", 0)
        Dim UltraGridColumn54 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn55 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentType")
        Dim UltraGridColumn56 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn57 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim UltraGridColumn58 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim UltraGridColumn59 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Cost")
        Dim UltraGridColumn60 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CostAccountNumber")
        Dim UltraGridColumn61 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("InventoryAccountNumber")
        Dim UltraGridColumn62 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesCode")
        Dim UltraGridColumn63 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable")
        Dim UltraGridColumn64 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemID", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Descending, False)
        Dim UltraGridColumn65 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Quantity")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn66 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemPrice")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn67 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn68 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn69 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn70 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim UltraGridColumn71 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim UltraGridColumn72 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLItemID")
        Dim UltraGridColumn73 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemTypeXref")
        Dim UltraGridColumn74 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("InventoryXref")
        Dim UltraGridColumn75 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CogsXref")
        Dim UltraGridColumn76 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesDescription")
        Dim UltraGridColumn77 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxRate")
        Dim UltraGridColumn78 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxCode")
        Dim UltraGridColumn79 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxAgencyXref")
        Dim UltraGridColumn80 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxNote")
        Dim UltraGridColumn81 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn82 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn83 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobNumber")
        Dim UltraGridColumn84 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemNumber")
        Dim UltraGridColumn85 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Location")
        Dim UltraGridColumn86 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable2")
        Dim UltraGridColumn87 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable3")
        Dim UltraGridColumn88 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable4")
        Dim UltraGridColumn89 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable5")
        Dim UltraGridColumn90 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CurrencyID")
        Dim UltraGridColumn91 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UomName")
        Dim UltraGridColumn92 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PriceLevelXref")
        Dim UltraGridColumn93 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LocationXref")
        Dim UltraGridColumn94 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UomScheduleXref")
        Dim UltraGridColumn95 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxCodeXref")
        Dim UltraGridColumn96 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemDescription")
        Dim UltraGridColumn97 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BinDescription")
        Dim UltraGridBand3 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Transaction_Customer", 0)
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand4 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction", -1)
        Dim UltraGridColumn98 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID")
        Dim UltraGridColumn99 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn100 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorNumber")
        Dim UltraGridColumn101 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorName")
        Dim UltraGridColumn102 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MemberID")
        Dim UltraGridColumn103 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentType")
        Dim UltraGridColumn104 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn105 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn106 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("APAccountNumber")
        Dim UltraGridColumn107 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn108 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CurrencyID")
        Dim UltraGridColumn109 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn110 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn111 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsCardIDTruncated")
        Dim UltraGridColumn112 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorTruncatedNumber")
        Dim UltraGridColumn113 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExpenseTransaction_ExpenseDetail")
        Dim UltraGridColumn114 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExpenseTransaction_Vendors")
        Dim UltraGridColumn115 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn116 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridColumn117 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnExportStatus", 2)
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand5 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction_ExpenseDetail", 0)
        Dim UltraGridColumn118 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExpenseID")
        Dim UltraGridColumn119 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim UltraGridColumn120 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn121 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim UltraGridColumn122 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim UltraGridColumn123 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn124 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyName")
        Dim UltraGridColumn125 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAccountNumber")
        Dim UltraGridColumn126 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn127 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Billable")
        Dim UltraGridColumn128 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Reimbursable")
        Dim UltraGridColumn129 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyAdvance")
        Dim UltraGridColumn130 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim UltraGridColumn131 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobNumber")
        Dim UltraGridColumn132 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn133 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn134 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn135 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorTruncatedNumber")
        Dim UltraGridColumn136 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridBand6 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("ExpenseTransaction_Vendors", 0)
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand7 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseTransaction", -1)
        Dim UltraGridColumn137 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID")
        Dim UltraGridColumn138 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn139 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn140 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorName")
        Dim UltraGridColumn141 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorNumber")
        Dim UltraGridColumn142 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorAccountNumber")
        Dim UltraGridColumn143 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("APAccountNumber")
        Dim UltraGridColumn144 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine1")
        Dim UltraGridColumn145 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine2")
        Dim UltraGridColumn146 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AddressLine3")
        Dim UltraGridColumn147 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("City")
        Dim UltraGridColumn148 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("State")
        Dim UltraGridColumn149 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PostalCode")
        Dim UltraGridColumn150 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn151 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn152 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn153 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn154 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn155 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CurrencyID")
        Dim UltraGridColumn156 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BillingTerms")
        Dim UltraGridColumn157 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PackingSlip")
        Dim UltraGridColumn158 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsCardIDTrancated")
        Dim UltraGridColumn159 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BillingTermsXref")
        Dim UltraGridColumn160 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CompanyType")
        Dim UltraGridColumn161 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsDocumentNumberTruncated")
        Dim UltraGridColumn162 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseDate")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn163 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorInvoiceNumber")
        Dim UltraGridColumn164 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorInvoiceDate")
        Dim UltraGridColumn165 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseTransaction_PurchaseDetail")
        Dim UltraGridColumn166 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Vendor_PurchaseTransaction")
        Dim UltraGridColumn167 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn168 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridColumn169 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnExportStatus", 2)
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn170 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FreightAmount", 3)
        Dim UltraGridColumn171 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsApplyFreight", 4)
        Dim UltraGridColumn172 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsFreightTaxable", 5)
        Dim UltraGridColumn173 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("KeyName", 6)
        Dim UltraGridBand8 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("PurchaseTransaction_PurchaseDetail", 0)
        Dim UltraGridColumn174 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseID")
        Dim UltraGridColumn175 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentNumber")
        Dim UltraGridColumn176 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DocumentDate")
        Dim UltraGridColumn177 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountNumber")
        Dim UltraGridColumn178 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Class")
        Dim UltraGridColumn179 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Cost")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn180 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CostAccountNumber")
        Dim UltraGridColumn181 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("InventoryAccountNumber")
        Dim UltraGridColumn182 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesCode")
        Dim UltraGridColumn183 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Taxable")
        Dim UltraGridColumn184 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemID")
        Dim UltraGridColumn185 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Quantity")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn186 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemPrice")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn187 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn188 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn189 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLEntryRecID")
        Dim UltraGridColumn190 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLTypeID")
        Dim UltraGridColumn191 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GLItemID")
        Dim UltraGridColumn192 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemTypeXref")
        Dim UltraGridColumn193 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("InventoryXref")
        Dim UltraGridColumn194 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CogsXref")
        Dim UltraGridColumn195 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SalesDescription")
        Dim UltraGridColumn196 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim UltraGridColumn197 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxNote")
        Dim UltraGridColumn198 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsValid")
        Dim UltraGridColumn199 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobNumber")
        Dim UltraGridColumn200 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemNumber")
        Dim UltraGridColumn201 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Location")
        Dim UltraGridColumn202 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage")
        Dim UltraGridColumn203 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CurrencyID")
        Dim UltraGridColumn204 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemDescription")
        Dim UltraGridColumn205 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UomName")
        Dim UltraGridColumn206 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PriceLevelXref")
        Dim UltraGridColumn207 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LocationXref")
        Dim UltraGridColumn208 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UomScheduleXref")
        Dim UltraGridColumn209 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorAccountNumber")
        Dim UltraGridColumn210 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VendorNumber")
        Dim UltraGridColumn211 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxCode")
        Dim UltraGridColumn212 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SubCatDescription")
        Dim UltraGridColumn213 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Serialized")
        Dim UltraGridColumn214 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Dropshipped")
        Dim UltraGridColumn215 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SerialNumbers")
        Dim UltraGridColumn216 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LineNumber")
        Dim UltraGridColumn217 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBQuantity")
        Dim UltraGridColumn218 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBExTaxPrice")
        Dim UltraGridColumn219 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBIncTaxPrice")
        Dim UltraGridColumn220 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBExTaxTotal")
        Dim UltraGridColumn221 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBIncTaxTotal")
        Dim UltraGridColumn222 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MYOBTax")
        Dim UltraGridColumn223 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("IsFreightPurchaseLine", 0)
        Dim UltraGridBand9 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Vendor_PurchaseTransaction", 0)
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand10 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Invoice", -1)
        Dim UltraGridColumn224 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SaleID")
        Dim UltraGridColumn225 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("InvoiceNumber")
        Dim UltraGridColumn226 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Date")
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn227 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalLines")
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn228 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxExclusiveFreight")
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn229 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaxInclusiveFreight")
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn230 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalTax")
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn231 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalPaid")
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn232 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Outstanding")
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn233 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Company")
        Dim UltraGridColumn234 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Exclude", 0)
        Dim UltraGridColumn235 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExportStatus", 1)
        Dim UltraGridColumn236 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnExportStatus", 2)
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn237 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Total", 3)
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn238 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LastPaymentDate", 4)
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn239 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorMessage", 5)
        Dim UltraGridColumn240 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Credit", 6)
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn241 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalToApply", 7)
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance119 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance121 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance122 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance123 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance124 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance125 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraDataBand1 As Infragistics.Win.UltraWinDataSource.UltraDataBand = New Infragistics.Win.UltraWinDataSource.UltraDataBand("PurchaseTransaction_PurchaseDetail")
        Dim UltraDataColumn1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("PurchaseID")
        Dim UltraDataColumn2 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("DocumentNumber")
        Dim UltraDataColumn3 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("DocumentDate")
        Dim UltraDataColumn4 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("AccountNumber")
        Dim UltraDataColumn5 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Class")
        Dim UltraDataColumn6 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Cost")
        Dim UltraDataColumn7 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("CostAccountNumber")
        Dim UltraDataColumn8 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("InventoryAccountNumber")
        Dim UltraDataColumn9 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("SalesCode")
        Dim UltraDataColumn10 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Taxable")
        Dim UltraDataColumn11 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ItemID")
        Dim UltraDataColumn12 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Quantity")
        Dim UltraDataColumn13 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ItemPrice")
        Dim UltraDataColumn14 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Total")
        Dim UltraDataColumn15 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Description")
        Dim UltraDataColumn16 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("GLEntryRecID")
        Dim UltraDataColumn17 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("GLTypeID")
        Dim UltraDataColumn18 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("GLItemID")
        Dim UltraDataColumn19 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ItemTypeXref")
        Dim UltraDataColumn20 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("InventoryXref")
        Dim UltraDataColumn21 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("CogsXref")
        Dim UltraDataColumn22 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("SalesDescription")
        Dim UltraDataColumn23 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Memo")
        Dim UltraDataColumn24 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("TaxNote")
        Dim UltraDataColumn25 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("IsValid")
        Dim UltraDataColumn26 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("JobNumber")
        Dim UltraDataColumn27 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ItemNumber")
        Dim UltraDataColumn28 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Location")
        Dim UltraDataColumn29 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ErrorMessage")
        Dim UltraDataColumn30 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("CurrencyID")
        Dim UltraDataColumn31 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ItemDescription")
        Dim UltraDataColumn32 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("UomName")
        Dim UltraDataColumn33 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("PriceLevelXref")
        Dim UltraDataColumn34 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("LocationXref")
        Dim UltraDataColumn35 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("UomScheduleXref")
        Dim UltraDataColumn36 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorAccountNumber")
        Dim UltraDataColumn37 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorNumber")
        Dim UltraDataColumn38 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("TaxCode")
        Dim UltraDataColumn39 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("SubCatDescription")
        Dim UltraDataColumn40 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Serialized")
        Dim UltraDataColumn41 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Dropshipped")
        Dim UltraDataColumn42 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("SerialNumbers")
        Dim UltraDataColumn43 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("LineNumber")
        Dim UltraDataBand2 As Infragistics.Win.UltraWinDataSource.UltraDataBand = New Infragistics.Win.UltraWinDataSource.UltraDataBand("Vendor_PurchaseTransaction")
        Dim UltraDataColumn44 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ID")
        Dim UltraDataColumn45 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("DocumentNumber")
        Dim UltraDataColumn46 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("DocumentDate")
        Dim UltraDataColumn47 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorName")
        Dim UltraDataColumn48 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorNumber")
        Dim UltraDataColumn49 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorAccountNumber")
        Dim UltraDataColumn50 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("APAccountNumber")
        Dim UltraDataColumn51 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("AddressLine1")
        Dim UltraDataColumn52 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("AddressLine2")
        Dim UltraDataColumn53 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("AddressLine3")
        Dim UltraDataColumn54 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("City")
        Dim UltraDataColumn55 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("State")
        Dim UltraDataColumn56 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("PostalCode")
        Dim UltraDataColumn57 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Description")
        Dim UltraDataColumn58 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Memo")
        Dim UltraDataColumn59 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Total")
        Dim UltraDataColumn60 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("IsValid")
        Dim UltraDataColumn61 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("ErrorMessage")
        Dim UltraDataColumn62 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("CurrencyID")
        Dim UltraDataColumn63 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("BillingTerms")
        Dim UltraDataColumn64 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("PackingSlip")
        Dim UltraDataColumn65 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("IsCardIDTrancated")
        Dim UltraDataColumn66 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("BillingTermsXref")
        Dim UltraDataColumn67 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("CompanyType")
        Dim UltraDataColumn68 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("IsDocumentNumberTruncated")
        Dim UltraDataColumn69 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("PurchaseDate")
        Dim UltraDataColumn70 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorInvoiceNumber")
        Dim UltraDataColumn71 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("VendorInvoiceDate")
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cboExportSales = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblInvoiceTotalAmountForExport = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.grdInvoices = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblErrors = New Infragistics.Win.Misc.UltraLabel()
        Me.cboInvoiceExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblProgress = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cboExportExpenses = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblExpenseTotalAmountForExport = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboExpenseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.grdExpenses = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cboExportPurchases = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblPurchaseTotalAmountForExport = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboPurchaseExportOptions = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.grdInventory = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdInvoicePayments = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ilst16 = New System.Windows.Forms.ImageList(Me.components)
        Me.utcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.frmMain_Fill_Panel = New System.Windows.Forms.Panel()
        Me.btnExcludeNone = New Infragistics.Win.Misc.UltraButton()
        Me.pgbProgress = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.btnExcludeAll = New Infragistics.Win.Misc.UltraButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnConfiguration = New System.Windows.Forms.ToolStripButton()
        Me.btnAbout = New System.Windows.Forms.ToolStripButton()
        Me.btnSoftwareUpdates = New System.Windows.Forms.ToolStripButton()
        Me.btnVersion = New System.Windows.Forms.ToolStripButton()
        Me.btnQuit = New System.Windows.Forms.ToolStripButton()
        Me.btnUpdateLicense = New System.Windows.Forms.ToolStripButton()
        Me.lblMyobLicenseExpiry = New System.Windows.Forms.ToolStripLabel()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New Infragistics.Win.Misc.UltraButton()
        Me.btnCollapseAll = New Infragistics.Win.Misc.UltraButton()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.programUpdater = New wyDay.Controls.AutomaticUpdater()
        Me.ugbMYOBToVelriren = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.dteInvoiceDateTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.dteInvoiceDateFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.ugbVelrirenToMYOB = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.dteThruDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.chkIncludeInvoices = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIncludeInventory = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIncludeExpenses = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboModule = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.btnSearch = New Infragistics.Win.Misc.UltraButton()
        Me.btnExpandAll = New Infragistics.Win.Misc.UltraButton()
        Me.ilstExportStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.bgwExportToMYOB = New System.ComponentModel.BackgroundWorker()
        Me.bgwCheckMyobLicense = New System.ComponentModel.BackgroundWorker()
        Me.bgwRetrieveDataFromCW = New System.ComponentModel.BackgroundWorker()
        Me.bgwExportToCW = New System.ComponentModel.BackgroundWorker()
        Me.bgwRetrieveDataFromMYOB = New System.ComponentModel.BackgroundWorker()
        Me.UltraDataSource1 = New Infragistics.Win.UltraWinDataSource.UltraDataSource(Me.components)
        Me.UpdatesTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.grdInvoicePayments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utcMain.SuspendLayout()
        Me.frmMain_Fill_Panel.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugbMYOBToVelriren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugbMYOBToVelriren.SuspendLayout()
        CType(Me.dteInvoiceDateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteInvoiceDateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugbVelrirenToMYOB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugbVelrirenToMYOB.SuspendLayout()
        CType(Me.dteThruDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.cboExportSales)
        Me.UltraTabPageControl2.Controls.Add(Me.lblInvoiceTotalAmountForExport)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel15)
        Me.UltraTabPageControl2.Controls.Add(Me.grdInvoices)
        Me.UltraTabPageControl2.Controls.Add(Me.lblErrors)
        Me.UltraTabPageControl2.Controls.Add(Me.cboInvoiceExportOptions)
        Me.UltraTabPageControl2.Controls.Add(Me.lblProgress)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 34)
        Me.UltraTabPageControl2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(2022, 826)
        '
        'cboExportSales
        '
        Me.cboExportSales.AutoSize = False
        Me.cboExportSales.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportSales.Location = New System.Drawing.Point(508, 15)
        Me.cboExportSales.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboExportSales.Name = "cboExportSales"
        Me.cboExportSales.Size = New System.Drawing.Size(200, 40)
        Me.cboExportSales.TabIndex = 32
        Me.cboExportSales.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblInvoiceTotalAmountForExport
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblInvoiceTotalAmountForExport.Appearance = Appearance1
        Me.lblInvoiceTotalAmountForExport.Location = New System.Drawing.Point(1088, 17)
        Me.lblInvoiceTotalAmountForExport.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblInvoiceTotalAmountForExport.Name = "lblInvoiceTotalAmountForExport"
        Me.lblInvoiceTotalAmountForExport.Size = New System.Drawing.Size(364, 40)
        Me.lblInvoiceTotalAmountForExport.TabIndex = 80
        Me.lblInvoiceTotalAmountForExport.Text = "$0.00"
        '
        'UltraLabel3
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.Location = New System.Drawing.Point(732, 17)
        Me.UltraLabel3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(364, 40)
        Me.UltraLabel3.TabIndex = 79
        Me.UltraLabel3.Text = "Total Amount Selected for export :"
        '
        'UltraLabel15
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance3
        Me.UltraLabel15.Location = New System.Drawing.Point(32, 17)
        Me.UltraLabel15.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(200, 40)
        Me.UltraLabel15.TabIndex = 78
        Me.UltraLabel15.Text = "Export Invoices as:"
        '
        'grdInvoices
        '
        Me.grdInvoices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdInvoices.DisplayLayout.Appearance = Appearance4
        Me.grdInvoices.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Hidden = True
        UltraGridColumn1.Width = 85
        UltraGridColumn2.Header.VisiblePosition = 10
        UltraGridColumn2.Hidden = True
        UltraGridColumn2.Width = 14
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn3.Format = "dd/MM/yyyy"
        UltraGridColumn3.Header.Caption = "Date"
        UltraGridColumn3.Header.VisiblePosition = 7
        UltraGridColumn3.Width = 137
        UltraGridColumn4.Header.Caption = "Company Name"
        UltraGridColumn4.Header.VisiblePosition = 2
        UltraGridColumn4.Width = 859
        UltraGridColumn5.Header.VisiblePosition = 12
        UltraGridColumn5.Hidden = True
        UltraGridColumn5.Width = 35
        Appearance5.TextHAlignAsString = "Right"
        UltraGridColumn6.CellAppearance = Appearance5
        UltraGridColumn6.Format = "c"
        Appearance6.TextHAlignAsString = "Right"
        UltraGridColumn6.Header.Appearance = Appearance6
        UltraGridColumn6.Header.Caption = "Amount"
        UltraGridColumn6.Header.VisiblePosition = 8
        UltraGridColumn6.Width = 162
        UltraGridColumn7.Header.VisiblePosition = 13
        UltraGridColumn7.Hidden = True
        UltraGridColumn7.Width = 51
        UltraGridColumn8.Header.VisiblePosition = 14
        UltraGridColumn8.Hidden = True
        UltraGridColumn8.Width = 33
        UltraGridColumn9.Header.VisiblePosition = 15
        UltraGridColumn9.Hidden = True
        UltraGridColumn9.Width = 50
        UltraGridColumn10.Header.VisiblePosition = 11
        UltraGridColumn10.Hidden = True
        UltraGridColumn10.Width = 81
        UltraGridColumn11.Header.VisiblePosition = 16
        UltraGridColumn11.Hidden = True
        UltraGridColumn11.Width = 43
        UltraGridColumn12.Header.Caption = "Invoice No."
        UltraGridColumn12.Header.VisiblePosition = 5
        UltraGridColumn12.Width = 150
        UltraGridColumn13.Header.VisiblePosition = 17
        UltraGridColumn13.Hidden = True
        UltraGridColumn13.Width = 30
        UltraGridColumn14.Header.VisiblePosition = 18
        UltraGridColumn14.Hidden = True
        UltraGridColumn14.Width = 19
        UltraGridColumn15.Header.VisiblePosition = 20
        UltraGridColumn15.Hidden = True
        UltraGridColumn15.Width = 49
        UltraGridColumn16.Header.VisiblePosition = 21
        UltraGridColumn16.Hidden = True
        UltraGridColumn16.Width = 44
        UltraGridColumn17.Header.VisiblePosition = 22
        UltraGridColumn17.Hidden = True
        UltraGridColumn17.Width = 41
        UltraGridColumn18.Header.VisiblePosition = 19
        UltraGridColumn18.Hidden = True
        UltraGridColumn18.Width = 74
        UltraGridColumn19.Header.VisiblePosition = 24
        UltraGridColumn19.Hidden = True
        UltraGridColumn19.Width = 45
        UltraGridColumn20.Header.VisiblePosition = 23
        UltraGridColumn20.Hidden = True
        UltraGridColumn20.Width = 37
        UltraGridColumn21.Header.VisiblePosition = 25
        UltraGridColumn21.Hidden = True
        UltraGridColumn21.Width = 36
        UltraGridColumn22.Header.VisiblePosition = 26
        UltraGridColumn22.Hidden = True
        UltraGridColumn22.Width = 45
        UltraGridColumn23.Header.VisiblePosition = 27
        UltraGridColumn23.Hidden = True
        UltraGridColumn23.Width = 40
        UltraGridColumn24.Header.VisiblePosition = 28
        UltraGridColumn24.Hidden = True
        UltraGridColumn24.Width = 47
        UltraGridColumn25.Header.VisiblePosition = 29
        UltraGridColumn25.Hidden = True
        UltraGridColumn25.Width = 46
        UltraGridColumn26.Header.VisiblePosition = 30
        UltraGridColumn26.Hidden = True
        UltraGridColumn26.Width = 51
        UltraGridColumn27.Header.VisiblePosition = 32
        UltraGridColumn27.Hidden = True
        UltraGridColumn27.Width = 53
        UltraGridColumn28.Header.VisiblePosition = 33
        UltraGridColumn28.Hidden = True
        UltraGridColumn28.Width = 45
        UltraGridColumn29.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn29.Format = "dd/MM/yyyy"
        UltraGridColumn29.Header.VisiblePosition = 6
        UltraGridColumn29.Hidden = True
        UltraGridColumn29.Width = 88
        UltraGridColumn30.Header.VisiblePosition = 31
        UltraGridColumn30.Hidden = True
        UltraGridColumn30.Width = 89
        UltraGridColumn31.Header.VisiblePosition = 4
        UltraGridColumn31.Hidden = True
        UltraGridColumn31.Width = 118
        UltraGridColumn32.Header.VisiblePosition = 34
        UltraGridColumn32.Hidden = True
        UltraGridColumn32.Width = 40
        UltraGridColumn33.Header.VisiblePosition = 35
        UltraGridColumn33.Hidden = True
        UltraGridColumn33.Width = 53
        UltraGridColumn34.Header.Caption = "Company Acc. No. / Card ID"
        UltraGridColumn34.Header.VisiblePosition = 3
        UltraGridColumn34.Width = 304
        UltraGridColumn35.Header.VisiblePosition = 36
        UltraGridColumn35.Hidden = True
        UltraGridColumn35.Width = 45
        UltraGridColumn36.Header.VisiblePosition = 38
        UltraGridColumn36.Hidden = True
        UltraGridColumn36.Width = 52
        UltraGridColumn37.Header.VisiblePosition = 37
        UltraGridColumn37.Hidden = True
        UltraGridColumn37.Width = 89
        UltraGridColumn38.Header.VisiblePosition = 39
        UltraGridColumn38.Hidden = True
        UltraGridColumn38.Width = 55
        UltraGridColumn39.Header.VisiblePosition = 40
        UltraGridColumn39.Hidden = True
        UltraGridColumn39.Width = 87
        UltraGridColumn40.Header.VisiblePosition = 41
        UltraGridColumn40.Hidden = True
        UltraGridColumn40.Width = 63
        UltraGridColumn41.Header.VisiblePosition = 42
        UltraGridColumn41.Hidden = True
        UltraGridColumn41.Width = 65
        UltraGridColumn42.Header.VisiblePosition = 49
        UltraGridColumn42.Hidden = True
        UltraGridColumn42.Width = 65
        UltraGridColumn43.Header.VisiblePosition = 43
        UltraGridColumn43.Hidden = True
        UltraGridColumn43.Width = 89
        UltraGridColumn44.Header.VisiblePosition = 44
        UltraGridColumn44.Hidden = True
        UltraGridColumn44.Width = 89
        UltraGridColumn45.Header.VisiblePosition = 45
        UltraGridColumn45.Hidden = True
        UltraGridColumn45.Width = 89
        UltraGridColumn46.Header.VisiblePosition = 46
        UltraGridColumn46.Hidden = True
        UltraGridColumn46.Width = 89
        UltraGridColumn47.Header.VisiblePosition = 47
        UltraGridColumn47.Hidden = True
        UltraGridColumn47.Width = 106
        UltraGridColumn48.Header.VisiblePosition = 48
        UltraGridColumn48.Hidden = True
        UltraGridColumn48.Width = 148
        UltraGridColumn49.Header.VisiblePosition = 51
        UltraGridColumn50.Header.VisiblePosition = 52
        UltraGridColumn51.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        UltraGridColumn51.DataType = GetType(Boolean)
        UltraGridColumn51.Header.VisiblePosition = 1
        UltraGridColumn51.Width = 98
        UltraGridColumn52.Header.Caption = "Export Status"
        UltraGridColumn52.Header.VisiblePosition = 9
        UltraGridColumn52.Width = 162
        UltraGridColumn53.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance7.FontData.SizeInPoints = 1.0!
        Appearance7.ForeColor = System.Drawing.SystemColors.Control
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraGridColumn53.CellButtonAppearance = Appearance7
        UltraGridColumn53.Header.Caption = ""
        UltraGridColumn53.Header.VisiblePosition = 50
        UltraGridColumn53.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn53.Width = 43
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12, UltraGridColumn13, UltraGridColumn14, UltraGridColumn15, UltraGridColumn16, UltraGridColumn17, UltraGridColumn18, UltraGridColumn19, UltraGridColumn20, UltraGridColumn21, UltraGridColumn22, UltraGridColumn23, UltraGridColumn24, UltraGridColumn25, UltraGridColumn26, UltraGridColumn27, UltraGridColumn28, UltraGridColumn29, UltraGridColumn30, UltraGridColumn31, UltraGridColumn32, UltraGridColumn33, UltraGridColumn34, UltraGridColumn35, UltraGridColumn36, UltraGridColumn37, UltraGridColumn38, UltraGridColumn39, UltraGridColumn40, UltraGridColumn41, UltraGridColumn42, UltraGridColumn43, UltraGridColumn44, UltraGridColumn45, UltraGridColumn46, UltraGridColumn47, UltraGridColumn48, UltraGridColumn49, UltraGridColumn50, UltraGridColumn51, UltraGridColumn52, UltraGridColumn53})
        UltraGridColumn54.Header.VisiblePosition = 11
        UltraGridColumn54.Hidden = True
        UltraGridColumn54.Width = 115
        UltraGridColumn55.Header.VisiblePosition = 12
        UltraGridColumn55.Hidden = True
        UltraGridColumn55.Width = 20
        UltraGridColumn56.Header.VisiblePosition = 13
        UltraGridColumn56.Hidden = True
        UltraGridColumn56.Width = 16
        UltraGridColumn57.Header.Caption = "Income Acc. No."
        UltraGridColumn57.Header.VisiblePosition = 4
        UltraGridColumn57.Width = 139
        UltraGridColumn58.Header.VisiblePosition = 14
        UltraGridColumn58.Hidden = True
        UltraGridColumn58.Width = 46
        UltraGridColumn59.Header.VisiblePosition = 15
        UltraGridColumn59.Hidden = True
        UltraGridColumn59.Width = 53
        UltraGridColumn60.Header.Caption = "Cost Acc No."
        UltraGridColumn60.Header.VisiblePosition = 5
        UltraGridColumn60.Width = 143
        UltraGridColumn61.Header.Caption = "Inventory Acc. No."
        UltraGridColumn61.Header.VisiblePosition = 6
        UltraGridColumn61.Width = 164
        UltraGridColumn62.Header.VisiblePosition = 16
        UltraGridColumn62.Hidden = True
        UltraGridColumn62.Width = 49
        UltraGridColumn63.Header.VisiblePosition = 17
        UltraGridColumn63.Hidden = True
        UltraGridColumn63.Width = 63
        UltraGridColumn64.Header.Caption = "Product ID"
        UltraGridColumn64.Header.VisiblePosition = 0
        UltraGridColumn64.Hidden = True
        UltraGridColumn64.Width = 41
        Appearance8.TextHAlignAsString = "Right"
        UltraGridColumn65.CellAppearance = Appearance8
        UltraGridColumn65.Format = "0.00"
        Appearance9.TextHAlignAsString = "Right"
        UltraGridColumn65.Header.Appearance = Appearance9
        UltraGridColumn65.Header.VisiblePosition = 7
        UltraGridColumn65.Width = 116
        Appearance10.TextHAlignAsString = "Right"
        UltraGridColumn66.CellAppearance = Appearance10
        UltraGridColumn66.Format = "c"
        Appearance11.TextHAlignAsString = "Right"
        UltraGridColumn66.Header.Appearance = Appearance11
        UltraGridColumn66.Header.Caption = "Unit Price"
        UltraGridColumn66.Header.VisiblePosition = 8
        UltraGridColumn66.Width = 120
        Appearance12.TextHAlignAsString = "Right"
        UltraGridColumn67.CellAppearance = Appearance12
        UltraGridColumn67.Format = "c"
        Appearance13.TextHAlignAsString = "Right"
        UltraGridColumn67.Header.Appearance = Appearance13
        UltraGridColumn67.Header.Caption = "Amount"
        UltraGridColumn67.Header.VisiblePosition = 9
        UltraGridColumn67.Width = 149
        UltraGridColumn68.Header.Caption = "Notes"
        UltraGridColumn68.Header.VisiblePosition = 2
        UltraGridColumn68.Hidden = True
        UltraGridColumn68.Width = 169
        UltraGridColumn69.Header.VisiblePosition = 3
        UltraGridColumn69.Width = 542
        UltraGridColumn70.Header.VisiblePosition = 18
        UltraGridColumn70.Hidden = True
        UltraGridColumn70.Width = 48
        UltraGridColumn71.Header.VisiblePosition = 19
        UltraGridColumn71.Hidden = True
        UltraGridColumn71.Width = 48
        UltraGridColumn72.Header.VisiblePosition = 20
        UltraGridColumn72.Hidden = True
        UltraGridColumn72.Width = 58
        UltraGridColumn73.Header.VisiblePosition = 21
        UltraGridColumn73.Hidden = True
        UltraGridColumn73.Width = 69
        UltraGridColumn74.Header.VisiblePosition = 22
        UltraGridColumn74.Hidden = True
        UltraGridColumn74.Width = 56
        UltraGridColumn75.Header.VisiblePosition = 23
        UltraGridColumn75.Hidden = True
        UltraGridColumn75.Width = 73
        UltraGridColumn76.Header.VisiblePosition = 24
        UltraGridColumn76.Hidden = True
        UltraGridColumn76.Width = 83
        UltraGridColumn77.Header.VisiblePosition = 25
        UltraGridColumn77.Hidden = True
        UltraGridColumn77.Width = 82
        UltraGridColumn78.Header.VisiblePosition = 26
        UltraGridColumn78.Hidden = True
        UltraGridColumn78.Width = 88
        UltraGridColumn79.Header.VisiblePosition = 27
        UltraGridColumn79.Hidden = True
        UltraGridColumn79.Width = 99
        UltraGridColumn80.Header.VisiblePosition = 28
        UltraGridColumn80.Hidden = True
        UltraGridColumn80.Width = 109
        UltraGridColumn81.Header.VisiblePosition = 29
        UltraGridColumn81.Hidden = True
        UltraGridColumn81.Width = 80
        UltraGridColumn82.Header.VisiblePosition = 30
        UltraGridColumn82.Hidden = True
        UltraGridColumn82.Width = 88
        UltraGridColumn83.Header.Caption = "Job No."
        UltraGridColumn83.Header.VisiblePosition = 10
        UltraGridColumn83.Width = 164
        UltraGridColumn84.Header.Caption = "Item No."
        UltraGridColumn84.Header.VisiblePosition = 1
        UltraGridColumn84.Width = 178
        UltraGridColumn85.Header.VisiblePosition = 31
        UltraGridColumn85.Width = 181
        UltraGridColumn86.Header.VisiblePosition = 32
        UltraGridColumn86.Hidden = True
        UltraGridColumn86.Width = 46
        UltraGridColumn87.Header.VisiblePosition = 33
        UltraGridColumn87.Hidden = True
        UltraGridColumn87.Width = 48
        UltraGridColumn88.Header.VisiblePosition = 34
        UltraGridColumn88.Hidden = True
        UltraGridColumn88.Width = 50
        UltraGridColumn89.Header.VisiblePosition = 35
        UltraGridColumn89.Hidden = True
        UltraGridColumn89.Width = 52
        UltraGridColumn90.Header.VisiblePosition = 36
        UltraGridColumn90.Hidden = True
        UltraGridColumn90.Width = 55
        UltraGridColumn91.Header.VisiblePosition = 37
        UltraGridColumn91.Hidden = True
        UltraGridColumn91.Width = 58
        UltraGridColumn92.Header.VisiblePosition = 38
        UltraGridColumn92.Hidden = True
        UltraGridColumn92.Width = 61
        UltraGridColumn93.Header.VisiblePosition = 39
        UltraGridColumn93.Hidden = True
        UltraGridColumn93.Width = 65
        UltraGridColumn94.Header.VisiblePosition = 40
        UltraGridColumn94.Hidden = True
        UltraGridColumn94.Width = 85
        UltraGridColumn95.Header.VisiblePosition = 41
        UltraGridColumn95.Hidden = True
        UltraGridColumn95.Width = 84
        UltraGridColumn96.Header.VisiblePosition = 42
        UltraGridColumn96.Hidden = True
        UltraGridColumn96.Width = 71
        UltraGridColumn97.Header.VisiblePosition = 43
        UltraGridColumn97.Hidden = True
        UltraGridColumn97.Width = 89
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn54, UltraGridColumn55, UltraGridColumn56, UltraGridColumn57, UltraGridColumn58, UltraGridColumn59, UltraGridColumn60, UltraGridColumn61, UltraGridColumn62, UltraGridColumn63, UltraGridColumn64, UltraGridColumn65, UltraGridColumn66, UltraGridColumn67, UltraGridColumn68, UltraGridColumn69, UltraGridColumn70, UltraGridColumn71, UltraGridColumn72, UltraGridColumn73, UltraGridColumn74, UltraGridColumn75, UltraGridColumn76, UltraGridColumn77, UltraGridColumn78, UltraGridColumn79, UltraGridColumn80, UltraGridColumn81, UltraGridColumn82, UltraGridColumn83, UltraGridColumn84, UltraGridColumn85, UltraGridColumn86, UltraGridColumn87, UltraGridColumn88, UltraGridColumn89, UltraGridColumn90, UltraGridColumn91, UltraGridColumn92, UltraGridColumn93, UltraGridColumn94, UltraGridColumn95, UltraGridColumn96, UltraGridColumn97})
        Me.grdInvoices.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.grdInvoices.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.grdInvoices.DisplayLayout.BandsSerializer.Add(UltraGridBand3)
        Me.grdInvoices.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInvoices.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInvoices.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInvoices.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.grdInvoices.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInvoices.DisplayLayout.GroupByBox.Hidden = True
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInvoices.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.grdInvoices.DisplayLayout.MaxBandDepth = 2
        Me.grdInvoices.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInvoices.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdInvoices.DisplayLayout.NewColumnLoadStyle = Infragistics.Win.UltraWinGrid.NewColumnLoadStyle.Hide
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInvoices.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.Color.Transparent
        Me.grdInvoices.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.grdInvoices.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdInvoices.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdInvoices.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdInvoices.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoices.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoices.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdInvoices.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInvoices.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdInvoices.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.grdInvoices.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInvoices.DisplayLayout.Override.CellAppearance = Appearance20
        Me.grdInvoices.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Me.grdInvoices.DisplayLayout.Override.CellPadding = 0
        Appearance21.BackColor = System.Drawing.SystemColors.Control
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInvoices.DisplayLayout.Override.GroupByRowAppearance = Appearance21
        Appearance22.TextHAlignAsString = "Left"
        Me.grdInvoices.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.grdInvoices.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdInvoices.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.grdInvoices.DisplayLayout.Override.RowAppearance = Appearance23
        Me.grdInvoices.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoices.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdInvoices.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdInvoices.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.grdInvoices.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdInvoices.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdInvoices.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdInvoices.Location = New System.Drawing.Point(30, 65)
        Me.grdInvoices.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grdInvoices.Name = "grdInvoices"
        Me.grdInvoices.Size = New System.Drawing.Size(1974, 782)
        Me.grdInvoices.TabIndex = 35
        Me.grdInvoices.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'lblErrors
        '
        Appearance25.BackColor = System.Drawing.Color.Transparent
        Appearance25.FontData.BoldAsString = "True"
        Appearance25.ForeColor = System.Drawing.Color.Red
        Appearance25.TextHAlignAsString = "Right"
        Appearance25.TextVAlignAsString = "Middle"
        Me.lblErrors.Appearance = Appearance25
        Me.lblErrors.Location = New System.Drawing.Point(306, 800)
        Me.lblErrors.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblErrors.Name = "lblErrors"
        Me.lblErrors.Size = New System.Drawing.Size(896, 54)
        Me.lblErrors.TabIndex = 11
        Me.lblErrors.Visible = False
        '
        'cboInvoiceExportOptions
        '
        Me.cboInvoiceExportOptions.AutoSize = False
        Me.cboInvoiceExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboInvoiceExportOptions.Location = New System.Drawing.Point(268, 15)
        Me.cboInvoiceExportOptions.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboInvoiceExportOptions.Name = "cboInvoiceExportOptions"
        Me.cboInvoiceExportOptions.Size = New System.Drawing.Size(234, 40)
        Me.cboInvoiceExportOptions.TabIndex = 31
        '
        'lblProgress
        '
        Appearance26.BackColor = System.Drawing.Color.Transparent
        Appearance26.TextHAlignAsString = "Right"
        Appearance26.TextVAlignAsString = "Middle"
        Me.lblProgress.Appearance = Appearance26
        Me.lblProgress.Location = New System.Drawing.Point(1214, 800)
        Me.lblProgress.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(582, 54)
        Me.lblProgress.TabIndex = 4
        Me.lblProgress.Text = "Exporting Transaction 1 of 2 to MYOB"
        Me.lblProgress.Visible = False
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.cboExportExpenses)
        Me.UltraTabPageControl3.Controls.Add(Me.lblExpenseTotalAmountForExport)
        Me.UltraTabPageControl3.Controls.Add(Me.UltraLabel7)
        Me.UltraTabPageControl3.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl3.Controls.Add(Me.cboExpenseExportOptions)
        Me.UltraTabPageControl3.Controls.Add(Me.grdExpenses)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-20000, -19231)
        Me.UltraTabPageControl3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(2022, 826)
        '
        'cboExportExpenses
        '
        Me.cboExportExpenses.AutoSize = False
        Me.cboExportExpenses.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportExpenses.Location = New System.Drawing.Point(508, 15)
        Me.cboExportExpenses.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboExportExpenses.Name = "cboExportExpenses"
        Me.cboExportExpenses.Size = New System.Drawing.Size(200, 40)
        Me.cboExportExpenses.TabIndex = 80
        Me.cboExportExpenses.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblExpenseTotalAmountForExport
        '
        Appearance27.BackColor = System.Drawing.Color.Transparent
        Appearance27.TextVAlignAsString = "Middle"
        Me.lblExpenseTotalAmountForExport.Appearance = Appearance27
        Me.lblExpenseTotalAmountForExport.Location = New System.Drawing.Point(1088, 17)
        Me.lblExpenseTotalAmountForExport.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblExpenseTotalAmountForExport.Name = "lblExpenseTotalAmountForExport"
        Me.lblExpenseTotalAmountForExport.Size = New System.Drawing.Size(364, 40)
        Me.lblExpenseTotalAmountForExport.TabIndex = 82
        Me.lblExpenseTotalAmountForExport.Text = "$0.00"
        '
        'UltraLabel7
        '
        Appearance28.BackColor = System.Drawing.Color.Transparent
        Appearance28.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance28
        Me.UltraLabel7.Location = New System.Drawing.Point(732, 17)
        Me.UltraLabel7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(366, 40)
        Me.UltraLabel7.TabIndex = 81
        Me.UltraLabel7.Text = "Total Amount Selected for export :"
        '
        'UltraLabel6
        '
        Appearance29.BackColor = System.Drawing.Color.Transparent
        Appearance29.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance29
        Me.UltraLabel6.Location = New System.Drawing.Point(32, 17)
        Me.UltraLabel6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(224, 40)
        Me.UltraLabel6.TabIndex = 80
        Me.UltraLabel6.Text = "Export Expenses as:"
        '
        'cboExpenseExportOptions
        '
        Me.cboExpenseExportOptions.AutoSize = False
        Me.cboExpenseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExpenseExportOptions.Location = New System.Drawing.Point(268, 15)
        Me.cboExpenseExportOptions.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboExpenseExportOptions.Name = "cboExpenseExportOptions"
        Me.cboExpenseExportOptions.Size = New System.Drawing.Size(234, 40)
        Me.cboExpenseExportOptions.TabIndex = 79
        '
        'grdExpenses
        '
        Me.grdExpenses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance30.BackColor = System.Drawing.SystemColors.Window
        Appearance30.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdExpenses.DisplayLayout.Appearance = Appearance30
        Me.grdExpenses.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn98.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn98.Header.VisiblePosition = 0
        UltraGridColumn98.Hidden = True
        UltraGridColumn98.Width = 43
        UltraGridColumn99.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn99.Header.Caption = "Description"
        UltraGridColumn99.Header.VisiblePosition = 6
        UltraGridColumn99.Width = 335
        UltraGridColumn100.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn100.Header.VisiblePosition = 2
        UltraGridColumn100.Hidden = True
        UltraGridColumn100.Width = 64
        UltraGridColumn101.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn101.Header.Caption = "Member Name"
        UltraGridColumn101.Header.VisiblePosition = 3
        UltraGridColumn101.Width = 383
        UltraGridColumn102.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn102.Header.VisiblePosition = 9
        UltraGridColumn102.Hidden = True
        UltraGridColumn102.Width = 67
        UltraGridColumn103.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn103.Header.VisiblePosition = 10
        UltraGridColumn103.Hidden = True
        UltraGridColumn103.Width = 76
        UltraGridColumn104.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance31.TextHAlignAsString = "Center"
        UltraGridColumn104.CellAppearance = Appearance31
        Appearance32.TextHAlignAsString = "Center"
        UltraGridColumn104.Header.Appearance = Appearance32
        UltraGridColumn104.Header.Caption = "Document Date"
        UltraGridColumn104.Header.VisiblePosition = 7
        UltraGridColumn104.Width = 187
        UltraGridColumn105.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn105.Header.Caption = "Expense #"
        UltraGridColumn105.Header.VisiblePosition = 5
        UltraGridColumn105.Width = 189
        UltraGridColumn106.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn106.Header.VisiblePosition = 11
        UltraGridColumn106.Hidden = True
        UltraGridColumn106.Width = 95
        UltraGridColumn107.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance33.TextHAlignAsString = "Right"
        UltraGridColumn107.CellAppearance = Appearance33
        UltraGridColumn107.Format = "c"
        Appearance34.TextHAlignAsString = "Right"
        UltraGridColumn107.Header.Appearance = Appearance34
        UltraGridColumn107.Header.Caption = "Amount"
        UltraGridColumn107.Header.VisiblePosition = 8
        UltraGridColumn107.Width = 154
        UltraGridColumn108.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn108.Header.VisiblePosition = 12
        UltraGridColumn108.Hidden = True
        UltraGridColumn108.Width = 86
        UltraGridColumn109.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn109.Header.VisiblePosition = 13
        UltraGridColumn109.Hidden = True
        UltraGridColumn109.Width = 94
        UltraGridColumn110.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn110.Header.VisiblePosition = 14
        UltraGridColumn110.Hidden = True
        UltraGridColumn110.Width = 108
        UltraGridColumn111.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn111.Header.VisiblePosition = 15
        UltraGridColumn111.Hidden = True
        UltraGridColumn111.Width = 144
        UltraGridColumn112.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn112.Header.Caption = "Vendor Acc. No. / Card ID"
        UltraGridColumn112.Header.VisiblePosition = 4
        UltraGridColumn112.Width = 304
        UltraGridColumn113.Header.VisiblePosition = 18
        UltraGridColumn114.Header.VisiblePosition = 19
        UltraGridColumn115.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        UltraGridColumn115.DataType = GetType(Boolean)
        UltraGridColumn115.Header.VisiblePosition = 1
        UltraGridColumn115.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        UltraGridColumn115.Width = 94
        UltraGridColumn116.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn116.Header.Caption = "Export Status"
        UltraGridColumn116.Header.VisiblePosition = 16
        UltraGridColumn116.Width = 218
        UltraGridColumn117.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance35.FontData.SizeInPoints = 1.0!
        Appearance35.ForeColor = System.Drawing.SystemColors.Control
        Appearance35.TextHAlignAsString = "Center"
        Appearance35.TextVAlignAsString = "Middle"
        UltraGridColumn117.CellAppearance = Appearance35
        UltraGridColumn117.Header.Caption = ""
        UltraGridColumn117.Header.VisiblePosition = 17
        UltraGridColumn117.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn117.Width = 51
        UltraGridBand4.Columns.AddRange(New Object() {UltraGridColumn98, UltraGridColumn99, UltraGridColumn100, UltraGridColumn101, UltraGridColumn102, UltraGridColumn103, UltraGridColumn104, UltraGridColumn105, UltraGridColumn106, UltraGridColumn107, UltraGridColumn108, UltraGridColumn109, UltraGridColumn110, UltraGridColumn111, UltraGridColumn112, UltraGridColumn113, UltraGridColumn114, UltraGridColumn115, UltraGridColumn116, UltraGridColumn117})
        UltraGridColumn118.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn118.Header.VisiblePosition = 0
        UltraGridColumn118.Hidden = True
        UltraGridColumn118.Width = 27
        UltraGridColumn119.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn119.Header.VisiblePosition = 1
        UltraGridColumn119.Hidden = True
        UltraGridColumn119.Width = 51
        UltraGridColumn120.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn120.Header.VisiblePosition = 2
        UltraGridColumn120.Hidden = True
        UltraGridColumn120.Width = 58
        UltraGridColumn121.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn121.Header.Caption = "GL Acc. No."
        UltraGridColumn121.Header.VisiblePosition = 4
        UltraGridColumn121.Width = 324
        UltraGridColumn122.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn122.Header.VisiblePosition = 5
        UltraGridColumn122.Hidden = True
        UltraGridColumn122.Width = 57
        UltraGridColumn123.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance36.TextHAlignAsString = "Right"
        UltraGridColumn123.CellAppearance = Appearance36
        UltraGridColumn123.Format = "c"
        Appearance37.TextHAlignAsString = "Right"
        UltraGridColumn123.Header.Appearance = Appearance37
        UltraGridColumn123.Header.Caption = "Amount"
        UltraGridColumn123.Header.VisiblePosition = 6
        UltraGridColumn123.Width = 274
        UltraGridColumn124.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn124.Header.VisiblePosition = 7
        UltraGridColumn124.Hidden = True
        UltraGridColumn124.Width = 58
        UltraGridColumn125.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn125.Header.VisiblePosition = 8
        UltraGridColumn125.Hidden = True
        UltraGridColumn125.Width = 103
        UltraGridColumn126.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance38.TextHAlignAsString = "Center"
        UltraGridColumn126.CellAppearance = Appearance38
        Appearance39.TextHAlignAsString = "Center"
        UltraGridColumn126.Header.Appearance = Appearance39
        UltraGridColumn126.Header.VisiblePosition = 9
        UltraGridColumn126.Hidden = True
        UltraGridColumn126.Width = 71
        UltraGridColumn127.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn127.Header.VisiblePosition = 10
        UltraGridColumn127.Hidden = True
        UltraGridColumn127.Width = 75
        UltraGridColumn128.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn128.Header.VisiblePosition = 11
        UltraGridColumn128.Hidden = True
        UltraGridColumn128.Width = 79
        UltraGridColumn129.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn129.Header.VisiblePosition = 12
        UltraGridColumn129.Hidden = True
        UltraGridColumn129.Width = 106
        UltraGridColumn130.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn130.Header.VisiblePosition = 13
        UltraGridColumn130.Hidden = True
        UltraGridColumn130.Width = 96
        UltraGridColumn131.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn131.Header.Caption = "Job No."
        UltraGridColumn131.Header.VisiblePosition = 14
        UltraGridColumn131.Width = 258
        UltraGridColumn132.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn132.Header.VisiblePosition = 15
        UltraGridColumn132.Hidden = True
        UltraGridColumn132.Width = 102
        UltraGridColumn133.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn133.Header.VisiblePosition = 16
        UltraGridColumn133.Hidden = True
        UltraGridColumn133.Width = 117
        UltraGridColumn134.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn134.Header.VisiblePosition = 17
        UltraGridColumn134.Hidden = True
        UltraGridColumn134.Width = 56
        UltraGridColumn135.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn135.Header.VisiblePosition = 18
        UltraGridColumn135.Hidden = True
        UltraGridColumn135.Width = 211
        UltraGridColumn136.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn136.Header.VisiblePosition = 3
        UltraGridColumn136.Width = 1040
        UltraGridBand5.Columns.AddRange(New Object() {UltraGridColumn118, UltraGridColumn119, UltraGridColumn120, UltraGridColumn121, UltraGridColumn122, UltraGridColumn123, UltraGridColumn124, UltraGridColumn125, UltraGridColumn126, UltraGridColumn127, UltraGridColumn128, UltraGridColumn129, UltraGridColumn130, UltraGridColumn131, UltraGridColumn132, UltraGridColumn133, UltraGridColumn134, UltraGridColumn135, UltraGridColumn136})
        UltraGridBand6.Hidden = True
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(UltraGridBand4)
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(UltraGridBand5)
        Me.grdExpenses.DisplayLayout.BandsSerializer.Add(UltraGridBand6)
        Me.grdExpenses.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance40.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance40.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance40.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance40.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.GroupByBox.Appearance = Appearance40
        Appearance41.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance41
        Me.grdExpenses.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpenses.DisplayLayout.GroupByBox.Hidden = True
        Appearance42.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance42.BackColor2 = System.Drawing.SystemColors.Control
        Appearance42.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance42.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdExpenses.DisplayLayout.GroupByBox.PromptAppearance = Appearance42
        Me.grdExpenses.DisplayLayout.MaxBandDepth = 2
        Me.grdExpenses.DisplayLayout.MaxColScrollRegions = 1
        Me.grdExpenses.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdExpenses.DisplayLayout.NewColumnLoadStyle = Infragistics.Win.UltraWinGrid.NewColumnLoadStyle.Hide
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Appearance43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdExpenses.DisplayLayout.Override.ActiveCellAppearance = Appearance43
        Appearance44.BackColor = System.Drawing.Color.Transparent
        Me.grdExpenses.DisplayLayout.Override.ActiveRowAppearance = Appearance44
        Me.grdExpenses.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdExpenses.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdExpenses.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdExpenses.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdExpenses.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdExpenses.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance45.BackColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.CardAreaAppearance = Appearance45
        Appearance46.BorderColor = System.Drawing.Color.Silver
        Appearance46.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdExpenses.DisplayLayout.Override.CellAppearance = Appearance46
        Me.grdExpenses.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Me.grdExpenses.DisplayLayout.Override.CellPadding = 0
        Appearance47.BackColor = System.Drawing.SystemColors.Control
        Appearance47.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance47.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance47.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance47.BorderColor = System.Drawing.SystemColors.Window
        Me.grdExpenses.DisplayLayout.Override.GroupByRowAppearance = Appearance47
        Appearance48.TextHAlignAsString = "Left"
        Me.grdExpenses.DisplayLayout.Override.HeaderAppearance = Appearance48
        Me.grdExpenses.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdExpenses.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance49.BackColor = System.Drawing.SystemColors.Window
        Appearance49.BorderColor = System.Drawing.Color.Silver
        Me.grdExpenses.DisplayLayout.Override.RowAppearance = Appearance49
        Me.grdExpenses.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpenses.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdExpenses.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance50.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdExpenses.DisplayLayout.Override.TemplateAddRowAppearance = Appearance50
        Me.grdExpenses.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdExpenses.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdExpenses.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdExpenses.Location = New System.Drawing.Point(30, 67)
        Me.grdExpenses.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grdExpenses.Name = "grdExpenses"
        Me.grdExpenses.Size = New System.Drawing.Size(1974, 780)
        Me.grdExpenses.TabIndex = 36
        Me.grdExpenses.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.cboExportPurchases)
        Me.UltraTabPageControl4.Controls.Add(Me.lblPurchaseTotalAmountForExport)
        Me.UltraTabPageControl4.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl4.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl4.Controls.Add(Me.cboPurchaseExportOptions)
        Me.UltraTabPageControl4.Controls.Add(Me.grdInventory)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-20000, -19231)
        Me.UltraTabPageControl4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(2022, 826)
        '
        'cboExportPurchases
        '
        Me.cboExportPurchases.AutoSize = False
        Me.cboExportPurchases.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboExportPurchases.Location = New System.Drawing.Point(508, 15)
        Me.cboExportPurchases.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboExportPurchases.Name = "cboExportPurchases"
        Me.cboExportPurchases.Size = New System.Drawing.Size(200, 40)
        Me.cboExportPurchases.TabIndex = 80
        Me.cboExportPurchases.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblPurchaseTotalAmountForExport
        '
        Appearance51.BackColor = System.Drawing.Color.Transparent
        Appearance51.TextVAlignAsString = "Middle"
        Me.lblPurchaseTotalAmountForExport.Appearance = Appearance51
        Me.lblPurchaseTotalAmountForExport.Location = New System.Drawing.Point(1088, 17)
        Me.lblPurchaseTotalAmountForExport.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblPurchaseTotalAmountForExport.Name = "lblPurchaseTotalAmountForExport"
        Me.lblPurchaseTotalAmountForExport.Size = New System.Drawing.Size(364, 40)
        Me.lblPurchaseTotalAmountForExport.TabIndex = 84
        Me.lblPurchaseTotalAmountForExport.Text = "$0.00"
        '
        'UltraLabel9
        '
        Appearance52.BackColor = System.Drawing.Color.Transparent
        Appearance52.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance52
        Me.UltraLabel9.Location = New System.Drawing.Point(732, 17)
        Me.UltraLabel9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(366, 40)
        Me.UltraLabel9.TabIndex = 83
        Me.UltraLabel9.Text = "Total Amount Selected for export :"
        '
        'UltraLabel1
        '
        Appearance53.BackColor = System.Drawing.Color.Transparent
        Appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance53
        Me.UltraLabel1.Location = New System.Drawing.Point(32, 17)
        Me.UltraLabel1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(212, 40)
        Me.UltraLabel1.TabIndex = 80
        Me.UltraLabel1.Text = "Export Purchase as:"
        '
        'cboPurchaseExportOptions
        '
        Me.cboPurchaseExportOptions.AutoSize = False
        Me.cboPurchaseExportOptions.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboPurchaseExportOptions.Location = New System.Drawing.Point(268, 15)
        Me.cboPurchaseExportOptions.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboPurchaseExportOptions.Name = "cboPurchaseExportOptions"
        Me.cboPurchaseExportOptions.Size = New System.Drawing.Size(234, 40)
        Me.cboPurchaseExportOptions.TabIndex = 79
        '
        'grdInventory
        '
        Me.grdInventory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance54.BackColor = System.Drawing.SystemColors.Window
        Appearance54.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdInventory.DisplayLayout.Appearance = Appearance54
        Me.grdInventory.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn137.Header.VisiblePosition = 0
        UltraGridColumn137.Hidden = True
        UltraGridColumn137.Width = 74
        UltraGridColumn138.Header.Caption = "PO#"
        UltraGridColumn138.Header.VisiblePosition = 4
        UltraGridColumn138.Width = 154
        UltraGridColumn139.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn139.Header.Caption = "Document Date"
        UltraGridColumn139.Header.VisiblePosition = 6
        UltraGridColumn139.Hidden = True
        UltraGridColumn139.Width = 90
        UltraGridColumn140.Header.Caption = "Supplier Name"
        UltraGridColumn140.Header.VisiblePosition = 2
        UltraGridColumn140.Width = 334
        UltraGridColumn141.Header.VisiblePosition = 15
        UltraGridColumn141.Hidden = True
        UltraGridColumn141.Width = 101
        UltraGridColumn142.Header.Caption = "Company Acc. No. / Card ID"
        UltraGridColumn142.Header.VisiblePosition = 3
        UltraGridColumn142.Width = 275
        UltraGridColumn143.Header.VisiblePosition = 13
        UltraGridColumn143.Hidden = True
        UltraGridColumn143.Width = 54
        UltraGridColumn144.Header.VisiblePosition = 14
        UltraGridColumn144.Hidden = True
        UltraGridColumn144.Width = 46
        UltraGridColumn145.Header.VisiblePosition = 16
        UltraGridColumn145.Hidden = True
        UltraGridColumn145.Width = 48
        UltraGridColumn146.Header.VisiblePosition = 17
        UltraGridColumn146.Hidden = True
        UltraGridColumn146.Width = 50
        UltraGridColumn147.Header.VisiblePosition = 18
        UltraGridColumn147.Hidden = True
        UltraGridColumn147.Width = 52
        UltraGridColumn148.Header.VisiblePosition = 19
        UltraGridColumn148.Hidden = True
        UltraGridColumn148.Width = 61
        UltraGridColumn149.Header.VisiblePosition = 20
        UltraGridColumn149.Hidden = True
        UltraGridColumn149.Width = 64
        UltraGridColumn150.Header.VisiblePosition = 21
        UltraGridColumn150.Hidden = True
        UltraGridColumn150.Width = 68
        UltraGridColumn151.Header.VisiblePosition = 22
        UltraGridColumn151.Hidden = True
        UltraGridColumn151.Width = 73
        Appearance55.TextHAlignAsString = "Right"
        UltraGridColumn152.CellAppearance = Appearance55
        UltraGridColumn152.Format = "c"
        Appearance56.TextHAlignAsString = "Right"
        UltraGridColumn152.Header.Appearance = Appearance56
        UltraGridColumn152.Header.Caption = "Amount"
        UltraGridColumn152.Header.VisiblePosition = 8
        UltraGridColumn152.Width = 125
        UltraGridColumn153.Header.VisiblePosition = 24
        UltraGridColumn153.Hidden = True
        UltraGridColumn153.Width = 80
        UltraGridColumn154.Header.VisiblePosition = 30
        UltraGridColumn154.Hidden = True
        UltraGridColumn154.Width = 86
        UltraGridColumn155.Header.VisiblePosition = 23
        UltraGridColumn155.Hidden = True
        UltraGridColumn155.Width = 82
        UltraGridColumn156.Header.VisiblePosition = 27
        UltraGridColumn156.Hidden = True
        UltraGridColumn156.Width = 89
        UltraGridColumn157.Header.Caption = "Packing Slip"
        UltraGridColumn157.Header.VisiblePosition = 5
        UltraGridColumn157.Width = 148
        UltraGridColumn158.Header.VisiblePosition = 25
        UltraGridColumn158.Hidden = True
        UltraGridColumn158.Width = 106
        UltraGridColumn159.Header.VisiblePosition = 26
        UltraGridColumn159.Hidden = True
        UltraGridColumn159.Width = 97
        UltraGridColumn160.Header.VisiblePosition = 29
        UltraGridColumn160.Hidden = True
        UltraGridColumn160.Width = 82
        UltraGridColumn161.Header.VisiblePosition = 28
        UltraGridColumn161.Hidden = True
        UltraGridColumn161.Width = 148
        UltraGridColumn162.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance57.TextHAlignAsString = "Center"
        UltraGridColumn162.CellAppearance = Appearance57
        UltraGridColumn162.Header.Caption = "PO Date"
        UltraGridColumn162.Header.VisiblePosition = 7
        UltraGridColumn162.Width = 191
        UltraGridColumn163.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn163.Header.Caption = "Vendor Inv #"
        UltraGridColumn163.Header.VisiblePosition = 9
        UltraGridColumn163.Width = 181
        UltraGridColumn164.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn164.Header.Caption = "Vendor Inv Date"
        UltraGridColumn164.Header.VisiblePosition = 10
        UltraGridColumn164.Width = 197
        UltraGridColumn165.Header.VisiblePosition = 36
        UltraGridColumn166.Header.VisiblePosition = 35
        UltraGridColumn167.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        UltraGridColumn167.DataType = GetType(Boolean)
        UltraGridColumn167.Header.VisiblePosition = 1
        UltraGridColumn167.Width = 96
        UltraGridColumn168.Header.Caption = "Export Status"
        UltraGridColumn168.Header.VisiblePosition = 11
        UltraGridColumn168.Width = 175
        UltraGridColumn169.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance58.FontData.SizeInPoints = 1.0!
        Appearance58.ForeColor = System.Drawing.SystemColors.Control
        Appearance58.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance58.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraGridColumn169.CellButtonAppearance = Appearance58
        UltraGridColumn169.Header.Caption = ""
        UltraGridColumn169.Header.VisiblePosition = 12
        UltraGridColumn169.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn169.Width = 39
        UltraGridColumn170.Header.VisiblePosition = 31
        UltraGridColumn170.Hidden = True
        UltraGridColumn170.Width = 103
        UltraGridColumn171.Header.VisiblePosition = 32
        UltraGridColumn171.Hidden = True
        UltraGridColumn171.Width = 93
        UltraGridColumn172.Header.VisiblePosition = 33
        UltraGridColumn172.Hidden = True
        UltraGridColumn172.Width = 113
        UltraGridColumn173.Header.VisiblePosition = 34
        UltraGridColumn173.Hidden = True
        UltraGridColumn173.Width = 103
        UltraGridBand7.Columns.AddRange(New Object() {UltraGridColumn137, UltraGridColumn138, UltraGridColumn139, UltraGridColumn140, UltraGridColumn141, UltraGridColumn142, UltraGridColumn143, UltraGridColumn144, UltraGridColumn145, UltraGridColumn146, UltraGridColumn147, UltraGridColumn148, UltraGridColumn149, UltraGridColumn150, UltraGridColumn151, UltraGridColumn152, UltraGridColumn153, UltraGridColumn154, UltraGridColumn155, UltraGridColumn156, UltraGridColumn157, UltraGridColumn158, UltraGridColumn159, UltraGridColumn160, UltraGridColumn161, UltraGridColumn162, UltraGridColumn163, UltraGridColumn164, UltraGridColumn165, UltraGridColumn166, UltraGridColumn167, UltraGridColumn168, UltraGridColumn169, UltraGridColumn170, UltraGridColumn171, UltraGridColumn172, UltraGridColumn173})
        UltraGridColumn174.Header.VisiblePosition = 0
        UltraGridColumn174.Hidden = True
        UltraGridColumn174.Width = 84
        UltraGridColumn175.Header.VisiblePosition = 12
        UltraGridColumn175.Hidden = True
        UltraGridColumn175.Width = 14
        UltraGridColumn176.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn176.Header.VisiblePosition = 13
        UltraGridColumn176.Hidden = True
        UltraGridColumn176.Width = 38
        UltraGridColumn177.Header.Caption = "Income Acc. No."
        UltraGridColumn177.Header.VisiblePosition = 3
        UltraGridColumn177.Width = 162
        UltraGridColumn178.Header.VisiblePosition = 14
        UltraGridColumn178.Hidden = True
        UltraGridColumn178.Width = 79
        UltraGridColumn179.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance59.TextHAlignAsString = "Right"
        UltraGridColumn179.CellAppearance = Appearance59
        UltraGridColumn179.Format = "c"
        Appearance60.TextHAlignAsString = "Right"
        UltraGridColumn179.Header.Appearance = Appearance60
        UltraGridColumn179.Header.Caption = "Unit Cost"
        UltraGridColumn179.Header.VisiblePosition = 8
        UltraGridColumn179.Width = 129
        UltraGridColumn180.Header.Caption = "Cost Acc. No."
        UltraGridColumn180.Header.VisiblePosition = 4
        UltraGridColumn180.Width = 166
        UltraGridColumn181.Header.Caption = "Inventory Acc. No."
        UltraGridColumn181.Header.VisiblePosition = 5
        UltraGridColumn181.Width = 222
        UltraGridColumn182.Header.VisiblePosition = 15
        UltraGridColumn182.Hidden = True
        UltraGridColumn182.Width = 31
        UltraGridColumn183.Header.VisiblePosition = 16
        UltraGridColumn183.Hidden = True
        UltraGridColumn183.Width = 32
        UltraGridColumn184.Header.VisiblePosition = 17
        UltraGridColumn184.Hidden = True
        UltraGridColumn184.Width = 33
        Appearance61.TextHAlignAsString = "Right"
        UltraGridColumn185.CellAppearance = Appearance61
        Appearance62.TextHAlignAsString = "Right"
        UltraGridColumn185.Header.Appearance = Appearance62
        UltraGridColumn185.Header.VisiblePosition = 6
        UltraGridColumn185.Width = 129
        Appearance63.TextHAlignAsString = "Right"
        UltraGridColumn186.CellAppearance = Appearance63
        UltraGridColumn186.Format = "c"
        Appearance64.TextHAlignAsString = "Right"
        UltraGridColumn186.Header.Appearance = Appearance64
        UltraGridColumn186.Header.Caption = "Unit Price"
        UltraGridColumn186.Header.VisiblePosition = 7
        UltraGridColumn186.Hidden = True
        UltraGridColumn186.Width = 63
        Appearance65.TextHAlignAsString = "Right"
        UltraGridColumn187.CellAppearance = Appearance65
        UltraGridColumn187.Format = "c"
        Appearance66.TextHAlignAsString = "Right"
        UltraGridColumn187.Header.Appearance = Appearance66
        UltraGridColumn187.Header.Caption = "Amount"
        UltraGridColumn187.Header.VisiblePosition = 9
        UltraGridColumn187.Width = 162
        UltraGridColumn188.Header.VisiblePosition = 2
        UltraGridColumn188.Width = 412
        UltraGridColumn189.Header.VisiblePosition = 18
        UltraGridColumn189.Hidden = True
        UltraGridColumn189.Width = 34
        UltraGridColumn190.Header.VisiblePosition = 19
        UltraGridColumn190.Hidden = True
        UltraGridColumn190.Width = 35
        UltraGridColumn191.Header.VisiblePosition = 20
        UltraGridColumn191.Hidden = True
        UltraGridColumn191.Width = 36
        UltraGridColumn192.Header.VisiblePosition = 21
        UltraGridColumn192.Hidden = True
        UltraGridColumn192.Width = 37
        UltraGridColumn193.Header.VisiblePosition = 22
        UltraGridColumn193.Hidden = True
        UltraGridColumn193.Width = 48
        UltraGridColumn194.Header.VisiblePosition = 23
        UltraGridColumn194.Hidden = True
        UltraGridColumn194.Width = 48
        UltraGridColumn195.Header.VisiblePosition = 24
        UltraGridColumn195.Hidden = True
        UltraGridColumn195.Width = 52
        UltraGridColumn196.Header.VisiblePosition = 25
        UltraGridColumn196.Hidden = True
        UltraGridColumn196.Width = 54
        UltraGridColumn197.Header.VisiblePosition = 26
        UltraGridColumn197.Hidden = True
        UltraGridColumn197.Width = 57
        UltraGridColumn198.Header.VisiblePosition = 27
        UltraGridColumn198.Hidden = True
        UltraGridColumn198.Width = 55
        UltraGridColumn199.Header.Caption = "Job No."
        UltraGridColumn199.Header.VisiblePosition = 10
        UltraGridColumn199.Width = 151
        UltraGridColumn200.Header.Caption = "Item No."
        UltraGridColumn200.Header.VisiblePosition = 1
        UltraGridColumn200.Width = 137
        UltraGridColumn201.Header.VisiblePosition = 11
        UltraGridColumn201.Width = 226
        UltraGridColumn202.Header.VisiblePosition = 28
        UltraGridColumn202.Hidden = True
        UltraGridColumn202.Width = 52
        UltraGridColumn203.Header.VisiblePosition = 29
        UltraGridColumn203.Hidden = True
        UltraGridColumn203.Width = 55
        UltraGridColumn204.Header.VisiblePosition = 30
        UltraGridColumn204.Hidden = True
        UltraGridColumn204.Width = 60
        UltraGridColumn205.Header.VisiblePosition = 31
        UltraGridColumn205.Hidden = True
        UltraGridColumn205.Width = 61
        UltraGridColumn206.Header.VisiblePosition = 32
        UltraGridColumn206.Hidden = True
        UltraGridColumn206.Width = 65
        UltraGridColumn207.Header.VisiblePosition = 33
        UltraGridColumn207.Hidden = True
        UltraGridColumn207.Width = 69
        UltraGridColumn208.Header.VisiblePosition = 34
        UltraGridColumn208.Hidden = True
        UltraGridColumn208.Width = 86
        UltraGridColumn209.Header.VisiblePosition = 35
        UltraGridColumn209.Hidden = True
        UltraGridColumn209.Width = 117
        UltraGridColumn210.Header.VisiblePosition = 36
        UltraGridColumn210.Hidden = True
        UltraGridColumn210.Width = 83
        UltraGridColumn211.Header.VisiblePosition = 37
        UltraGridColumn211.Hidden = True
        UltraGridColumn211.Width = 88
        UltraGridColumn212.Header.VisiblePosition = 38
        UltraGridColumn212.Hidden = True
        UltraGridColumn212.Width = 77
        UltraGridColumn213.Header.VisiblePosition = 39
        UltraGridColumn213.Hidden = True
        UltraGridColumn213.Width = 89
        UltraGridColumn214.Header.VisiblePosition = 40
        UltraGridColumn214.Hidden = True
        UltraGridColumn214.Width = 64
        UltraGridColumn215.Header.VisiblePosition = 41
        UltraGridColumn215.Hidden = True
        UltraGridColumn215.Width = 64
        UltraGridColumn216.Header.VisiblePosition = 42
        UltraGridColumn216.Hidden = True
        UltraGridColumn216.Width = 64
        UltraGridColumn217.Header.VisiblePosition = 43
        UltraGridColumn217.Hidden = True
        UltraGridColumn217.Width = 59
        UltraGridColumn218.Header.VisiblePosition = 44
        UltraGridColumn218.Hidden = True
        UltraGridColumn218.Width = 68
        UltraGridColumn219.Header.VisiblePosition = 45
        UltraGridColumn219.Hidden = True
        UltraGridColumn219.Width = 69
        UltraGridColumn220.Header.VisiblePosition = 46
        UltraGridColumn220.Hidden = True
        UltraGridColumn220.Width = 68
        UltraGridColumn221.Header.VisiblePosition = 47
        UltraGridColumn221.Hidden = True
        UltraGridColumn221.Width = 69
        UltraGridColumn222.Header.VisiblePosition = 48
        UltraGridColumn222.Hidden = True
        UltraGridColumn222.Width = 89
        UltraGridColumn223.Header.VisiblePosition = 49
        UltraGridColumn223.Hidden = True
        UltraGridColumn223.Width = 103
        UltraGridBand8.Columns.AddRange(New Object() {UltraGridColumn174, UltraGridColumn175, UltraGridColumn176, UltraGridColumn177, UltraGridColumn178, UltraGridColumn179, UltraGridColumn180, UltraGridColumn181, UltraGridColumn182, UltraGridColumn183, UltraGridColumn184, UltraGridColumn185, UltraGridColumn186, UltraGridColumn187, UltraGridColumn188, UltraGridColumn189, UltraGridColumn190, UltraGridColumn191, UltraGridColumn192, UltraGridColumn193, UltraGridColumn194, UltraGridColumn195, UltraGridColumn196, UltraGridColumn197, UltraGridColumn198, UltraGridColumn199, UltraGridColumn200, UltraGridColumn201, UltraGridColumn202, UltraGridColumn203, UltraGridColumn204, UltraGridColumn205, UltraGridColumn206, UltraGridColumn207, UltraGridColumn208, UltraGridColumn209, UltraGridColumn210, UltraGridColumn211, UltraGridColumn212, UltraGridColumn213, UltraGridColumn214, UltraGridColumn215, UltraGridColumn216, UltraGridColumn217, UltraGridColumn218, UltraGridColumn219, UltraGridColumn220, UltraGridColumn221, UltraGridColumn222, UltraGridColumn223})
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(UltraGridBand7)
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(UltraGridBand8)
        Me.grdInventory.DisplayLayout.BandsSerializer.Add(UltraGridBand9)
        Me.grdInventory.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance67.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance67.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance67.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance67.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.GroupByBox.Appearance = Appearance67
        Appearance68.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance68
        Me.grdInventory.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInventory.DisplayLayout.GroupByBox.Hidden = True
        Appearance69.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance69.BackColor2 = System.Drawing.SystemColors.Control
        Appearance69.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance69.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInventory.DisplayLayout.GroupByBox.PromptAppearance = Appearance69
        Me.grdInventory.DisplayLayout.MaxBandDepth = 10
        Me.grdInventory.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInventory.DisplayLayout.MaxRowScrollRegions = 1
        Appearance70.BackColor = System.Drawing.SystemColors.Window
        Appearance70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInventory.DisplayLayout.Override.ActiveCellAppearance = Appearance70
        Appearance71.BackColor = System.Drawing.Color.Transparent
        Me.grdInventory.DisplayLayout.Override.ActiveRowAppearance = Appearance71
        Me.grdInventory.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdInventory.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdInventory.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdInventory.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInventory.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdInventory.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance72.BackColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.CardAreaAppearance = Appearance72
        Appearance73.BorderColor = System.Drawing.Color.Silver
        Appearance73.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInventory.DisplayLayout.Override.CellAppearance = Appearance73
        Me.grdInventory.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Me.grdInventory.DisplayLayout.Override.CellPadding = 0
        Appearance74.BackColor = System.Drawing.SystemColors.Control
        Appearance74.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance74.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance74.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance74.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInventory.DisplayLayout.Override.GroupByRowAppearance = Appearance74
        Appearance75.TextHAlignAsString = "Left"
        Me.grdInventory.DisplayLayout.Override.HeaderAppearance = Appearance75
        Me.grdInventory.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdInventory.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance76.BackColor = System.Drawing.SystemColors.Window
        Appearance76.BorderColor = System.Drawing.Color.Silver
        Me.grdInventory.DisplayLayout.Override.RowAppearance = Appearance76
        Me.grdInventory.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInventory.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdInventory.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance77.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdInventory.DisplayLayout.Override.TemplateAddRowAppearance = Appearance77
        Me.grdInventory.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdInventory.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdInventory.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdInventory.Location = New System.Drawing.Point(32, 65)
        Me.grdInventory.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grdInventory.Name = "grdInventory"
        Me.grdInventory.Size = New System.Drawing.Size(1974, 788)
        Me.grdInventory.TabIndex = 2
        Me.grdInventory.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.grdInvoicePayments)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-20000, -19231)
        Me.UltraTabPageControl5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(2022, 826)
        '
        'grdInvoicePayments
        '
        Me.grdInvoicePayments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance78.BackColor = System.Drawing.SystemColors.Window
        Appearance78.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdInvoicePayments.DisplayLayout.Appearance = Appearance78
        Me.grdInvoicePayments.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn224.Header.VisiblePosition = 0
        UltraGridColumn224.Hidden = True
        UltraGridColumn224.Width = 67
        UltraGridColumn225.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn225.Header.Caption = "Invoice Number"
        UltraGridColumn225.Header.VisiblePosition = 3
        UltraGridColumn225.Width = 156
        UltraGridColumn226.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance79.TextHAlignAsString = "Center"
        UltraGridColumn226.CellAppearance = Appearance79
        UltraGridColumn226.Format = "dd/MM/yyyy"
        Appearance80.TextHAlignAsString = "Center"
        UltraGridColumn226.Header.Appearance = Appearance80
        UltraGridColumn226.Header.Caption = "Document Date"
        UltraGridColumn226.Header.VisiblePosition = 4
        UltraGridColumn226.Width = 171
        UltraGridColumn227.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance81.TextHAlignAsString = "Right"
        UltraGridColumn227.CellAppearance = Appearance81
        UltraGridColumn227.Format = "c"
        Appearance82.TextHAlignAsString = "Right"
        UltraGridColumn227.Header.Appearance = Appearance82
        UltraGridColumn227.Header.VisiblePosition = 5
        UltraGridColumn227.Hidden = True
        UltraGridColumn227.Width = 73
        UltraGridColumn228.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance83.TextHAlignAsString = "Right"
        UltraGridColumn228.CellAppearance = Appearance83
        UltraGridColumn228.Format = "c"
        Appearance84.TextHAlignAsString = "Right"
        UltraGridColumn228.Header.Appearance = Appearance84
        UltraGridColumn228.Header.VisiblePosition = 6
        UltraGridColumn228.Hidden = True
        UltraGridColumn228.Width = 92
        UltraGridColumn229.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance85.TextHAlignAsString = "Right"
        UltraGridColumn229.CellAppearance = Appearance85
        UltraGridColumn229.Format = "c"
        Appearance86.TextHAlignAsString = "Right"
        UltraGridColumn229.Header.Appearance = Appearance86
        UltraGridColumn229.Header.VisiblePosition = 7
        UltraGridColumn229.Hidden = True
        UltraGridColumn229.Width = 90
        UltraGridColumn230.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance87.TextHAlignAsString = "Right"
        UltraGridColumn230.CellAppearance = Appearance87
        UltraGridColumn230.Format = "c"
        Appearance88.TextHAlignAsString = "Right"
        UltraGridColumn230.Header.Appearance = Appearance88
        UltraGridColumn230.Header.VisiblePosition = 8
        UltraGridColumn230.Hidden = True
        UltraGridColumn230.Width = 73
        UltraGridColumn231.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance89.TextHAlignAsString = "Right"
        UltraGridColumn231.CellAppearance = Appearance89
        UltraGridColumn231.Format = "c"
        Appearance90.TextHAlignAsString = "Right"
        UltraGridColumn231.Header.Appearance = Appearance90
        UltraGridColumn231.Header.Caption = "Total Paid"
        UltraGridColumn231.Header.VisiblePosition = 12
        UltraGridColumn231.Width = 156
        UltraGridColumn232.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance91.TextHAlignAsString = "Right"
        UltraGridColumn232.CellAppearance = Appearance91
        UltraGridColumn232.Format = "c"
        Appearance92.TextHAlignAsString = "Right"
        UltraGridColumn232.Header.Appearance = Appearance92
        UltraGridColumn232.Header.VisiblePosition = 14
        UltraGridColumn232.Width = 148
        UltraGridColumn233.Header.VisiblePosition = 2
        UltraGridColumn233.Width = 362
        UltraGridColumn234.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        UltraGridColumn234.DataType = GetType(Boolean)
        UltraGridColumn234.Header.VisiblePosition = 1
        UltraGridColumn234.Width = 81
        UltraGridColumn235.Header.Caption = "Export Status"
        UltraGridColumn235.Header.VisiblePosition = 15
        UltraGridColumn235.Width = 175
        UltraGridColumn236.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance93.FontData.SizeInPoints = 1.0!
        Appearance93.ForeColor = System.Drawing.SystemColors.Control
        Appearance93.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance93.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraGridColumn236.CellButtonAppearance = Appearance93
        UltraGridColumn236.Header.Caption = ""
        UltraGridColumn236.Header.VisiblePosition = 16
        UltraGridColumn236.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn236.Width = 38
        Appearance94.TextHAlignAsString = "Right"
        UltraGridColumn237.CellAppearance = Appearance94
        UltraGridColumn237.DataType = GetType(Double)
        UltraGridColumn237.Format = "c"
        Appearance95.TextHAlignAsString = "Right"
        UltraGridColumn237.Header.Appearance = Appearance95
        UltraGridColumn237.Header.Caption = "Invoice Total"
        UltraGridColumn237.Header.VisiblePosition = 9
        UltraGridColumn237.Width = 132
        UltraGridColumn238.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance96.TextHAlignAsString = "Center"
        UltraGridColumn238.CellAppearance = Appearance96
        UltraGridColumn238.Format = "dd/MM/yyyy"
        Appearance97.TextHAlignAsString = "Center"
        UltraGridColumn238.Header.Appearance = Appearance97
        UltraGridColumn238.Header.Caption = "Date of Last Payment"
        UltraGridColumn238.Header.VisiblePosition = 10
        UltraGridColumn238.Width = 205
        UltraGridColumn239.Header.VisiblePosition = 17
        UltraGridColumn239.Hidden = True
        UltraGridColumn239.Width = 103
        UltraGridColumn240.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance98.TextHAlignAsString = "Right"
        UltraGridColumn240.CellAppearance = Appearance98
        UltraGridColumn240.Format = "c"
        UltraGridColumn240.Header.VisiblePosition = 11
        UltraGridColumn240.Width = 177
        UltraGridColumn241.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance99.TextHAlignAsString = "Right"
        UltraGridColumn241.CellAppearance = Appearance99
        UltraGridColumn241.Format = "c"
        UltraGridColumn241.Header.Caption = "Total To Apply"
        UltraGridColumn241.Header.VisiblePosition = 13
        UltraGridColumn241.Width = 177
        UltraGridBand10.Columns.AddRange(New Object() {UltraGridColumn224, UltraGridColumn225, UltraGridColumn226, UltraGridColumn227, UltraGridColumn228, UltraGridColumn229, UltraGridColumn230, UltraGridColumn231, UltraGridColumn232, UltraGridColumn233, UltraGridColumn234, UltraGridColumn235, UltraGridColumn236, UltraGridColumn237, UltraGridColumn238, UltraGridColumn239, UltraGridColumn240, UltraGridColumn241})
        Me.grdInvoicePayments.DisplayLayout.BandsSerializer.Add(UltraGridBand10)
        Me.grdInvoicePayments.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInvoicePayments.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance100.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance100.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance100.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance100.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInvoicePayments.DisplayLayout.GroupByBox.Appearance = Appearance100
        Appearance101.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInvoicePayments.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance101
        Me.grdInvoicePayments.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInvoicePayments.DisplayLayout.GroupByBox.Hidden = True
        Appearance102.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance102.BackColor2 = System.Drawing.SystemColors.Control
        Appearance102.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance102.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdInvoicePayments.DisplayLayout.GroupByBox.PromptAppearance = Appearance102
        Me.grdInvoicePayments.DisplayLayout.MaxBandDepth = 2
        Me.grdInvoicePayments.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInvoicePayments.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdInvoicePayments.DisplayLayout.NewColumnLoadStyle = Infragistics.Win.UltraWinGrid.NewColumnLoadStyle.Hide
        Appearance103.BackColor = System.Drawing.SystemColors.Window
        Appearance103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInvoicePayments.DisplayLayout.Override.ActiveCellAppearance = Appearance103
        Appearance104.BackColor = System.Drawing.Color.Transparent
        Me.grdInvoicePayments.DisplayLayout.Override.ActiveRowAppearance = Appearance104
        Me.grdInvoicePayments.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdInvoicePayments.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdInvoicePayments.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdInvoicePayments.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoicePayments.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoicePayments.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdInvoicePayments.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInvoicePayments.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdInvoicePayments.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance105.BackColor = System.Drawing.SystemColors.Window
        Me.grdInvoicePayments.DisplayLayout.Override.CardAreaAppearance = Appearance105
        Appearance106.BorderColor = System.Drawing.Color.Silver
        Appearance106.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInvoicePayments.DisplayLayout.Override.CellAppearance = Appearance106
        Me.grdInvoicePayments.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Me.grdInvoicePayments.DisplayLayout.Override.CellPadding = 0
        Appearance107.BackColor = System.Drawing.SystemColors.Control
        Appearance107.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance107.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance107.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance107.BorderColor = System.Drawing.SystemColors.Window
        Me.grdInvoicePayments.DisplayLayout.Override.GroupByRowAppearance = Appearance107
        Appearance108.TextHAlignAsString = "Left"
        Me.grdInvoicePayments.DisplayLayout.Override.HeaderAppearance = Appearance108
        Me.grdInvoicePayments.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdInvoicePayments.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance109.BackColor = System.Drawing.SystemColors.Window
        Appearance109.BorderColor = System.Drawing.Color.Silver
        Me.grdInvoicePayments.DisplayLayout.Override.RowAppearance = Appearance109
        Me.grdInvoicePayments.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvoicePayments.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdInvoicePayments.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance110.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdInvoicePayments.DisplayLayout.Override.TemplateAddRowAppearance = Appearance110
        Me.grdInvoicePayments.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdInvoicePayments.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdInvoicePayments.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdInvoicePayments.Location = New System.Drawing.Point(2, 58)
        Me.grdInvoicePayments.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grdInvoicePayments.Name = "grdInvoicePayments"
        Me.grdInvoicePayments.Size = New System.Drawing.Size(2018, 790)
        Me.grdInvoicePayments.TabIndex = 36
        Me.grdInvoicePayments.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(886, 470)
        '
        'ilst16
        '
        Me.ilst16.ImageStream = CType(resources.GetObject("ilst16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilst16.TransparentColor = System.Drawing.Color.Transparent
        Me.ilst16.Images.SetKeyName(0, "Export 16.ico")
        Me.ilst16.Images.SetKeyName(1, "Quit 16 (undo_round_16).ico")
        Me.ilst16.Images.SetKeyName(2, "Unposted Invoices 16 (invoice_16).ico")
        Me.ilst16.Images.SetKeyName(3, "Unposted Expenses 16 (currency_dollar_16).ico")
        Me.ilst16.Images.SetKeyName(4, "Unposeted Inventory 16 (stock_incoming_16).ico")
        Me.ilst16.Images.SetKeyName(5, "About 16 (Help).png")
        Me.ilst16.Images.SetKeyName(6, "Configuration 16 (Configuration).png")
        Me.ilst16.Images.SetKeyName(7, "Create Batch 16 (Add).png")
        Me.ilst16.Images.SetKeyName(8, "Creation 16 (Information).png")
        Me.ilst16.Images.SetKeyName(9, "Enter Product Key 16 (Keys Orange).ico")
        Me.ilst16.Images.SetKeyName(10, "Common - Search 16 (search_16).ico")
        Me.ilst16.Images.SetKeyName(11, "Myob Export - Export Successful 16 (Symbol Check).ico")
        Me.ilst16.Images.SetKeyName(12, "Myob Export - Export Failed 16 (Symbol Error).ico")
        Me.ilst16.Images.SetKeyName(13, "invoice_incoming_16_h.ico")
        '
        'utcMain
        '
        Me.utcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance111.TextTrimming = Infragistics.Win.TextTrimming.Character
        Me.utcMain.Appearance = Appearance111
        Me.utcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl2)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl3)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl4)
        Me.utcMain.Controls.Add(Me.UltraTabPageControl5)
        Me.utcMain.ImageList = Me.ilst16
        Me.utcMain.Location = New System.Drawing.Point(6, 181)
        Me.utcMain.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.utcMain.Name = "utcMain"
        Me.utcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.utcMain.ShowPartialTabs = Infragistics.Win.DefaultableBoolean.[False]
        Me.utcMain.Size = New System.Drawing.Size(2026, 863)
        Me.utcMain.TabIndex = 30
        Appearance112.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        UltraTab1.Appearance = Appearance112
        UltraTab1.Key = TabKeyInvoices
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = TabTextInvoices
        Appearance113.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        UltraTab2.Appearance = Appearance113
        UltraTab2.Key = "UnpostedExpenses"
        UltraTab2.TabPage = Me.UltraTabPageControl3
        UltraTab2.Text = "Unposted Expenses"
        Appearance114.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        UltraTab3.Appearance = Appearance114
        UltraTab3.Key = TabKeyInventory
        UltraTab3.TabPage = Me.UltraTabPageControl4
        UltraTab3.Text = TabTextInventory
        Appearance115.Image = "invoice_incoming_16_h.ico"
        UltraTab4.Appearance = Appearance115
        UltraTab4.Key = "InvoicePayments"
        UltraTab4.TabPage = Me.UltraTabPageControl5
        UltraTab4.Text = "Invoice Payments"
        Me.utcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-20000, -19231)
        Me.UltraTabSharedControlsPage1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(2022, 826)
        '
        'frmMain_Fill_Panel
        '
        Me.frmMain_Fill_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.frmMain_Fill_Panel.Controls.Add(Me.btnExcludeNone)
        Me.frmMain_Fill_Panel.Controls.Add(Me.pgbProgress)
        Me.frmMain_Fill_Panel.Controls.Add(Me.btnExcludeAll)
        Me.frmMain_Fill_Panel.Controls.Add(Me.ToolStrip1)
        Me.frmMain_Fill_Panel.Controls.Add(Me.btnExport)
        Me.frmMain_Fill_Panel.Controls.Add(Me.btnCollapseAll)
        Me.frmMain_Fill_Panel.Controls.Add(Me.utcMain)
        Me.frmMain_Fill_Panel.Controls.Add(Me.UltraGroupBox1)
        Me.frmMain_Fill_Panel.Controls.Add(Me.btnExpandAll)
        Me.frmMain_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMain_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmMain_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmMain_Fill_Panel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.frmMain_Fill_Panel.Name = "frmMain_Fill_Panel"
        Me.frmMain_Fill_Panel.Size = New System.Drawing.Size(2038, 1106)
        Me.frmMain_Fill_Panel.TabIndex = 2
        '
        'btnExcludeNone
        '
        Me.btnExcludeNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcludeNone.ImageList = Me.ilst16
        Me.btnExcludeNone.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnExcludeNone.Location = New System.Drawing.Point(310, 1056)
        Me.btnExcludeNone.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnExcludeNone.Name = "btnExcludeNone"
        Me.btnExcludeNone.Size = New System.Drawing.Size(200, 46)
        Me.btnExcludeNone.TabIndex = 63
        Me.btnExcludeNone.Text = "Exclude None"
        '
        'pgbProgress
        '
        Me.pgbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbProgress.Location = New System.Drawing.Point(518, 1056)
        Me.pgbProgress.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.pgbProgress.Name = "pgbProgress"
        Me.pgbProgress.Size = New System.Drawing.Size(1308, 46)
        Me.pgbProgress.TabIndex = 3
        Me.pgbProgress.Text = "[Formatted]"
        '
        'btnExcludeAll
        '
        Me.btnExcludeAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcludeAll.ImageList = Me.ilst16
        Me.btnExcludeAll.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnExcludeAll.Location = New System.Drawing.Point(112, 1056)
        Me.btnExcludeAll.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnExcludeAll.Name = "btnExcludeAll"
        Me.btnExcludeAll.Size = New System.Drawing.Size(200, 46)
        Me.btnExcludeAll.TabIndex = 62
        Me.btnExcludeAll.Text = "Exclude All"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnConfiguration, Me.btnAbout, Me.btnSoftwareUpdates, Me.btnVersion, Me.btnQuit, Me.btnUpdateLicense, Me.lblMyobLicenseExpiry, Me.btnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(2038, 39)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnConfiguration
        '
        Me.btnConfiguration.Image = CType(resources.GetObject("btnConfiguration.Image"), System.Drawing.Image)
        Me.btnConfiguration.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConfiguration.Name = "btnConfiguration"
        Me.btnConfiguration.Size = New System.Drawing.Size(182, 36)
        Me.btnConfiguration.Text = "Configuration"
        '
        'btnAbout
        '
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(100, 36)
        Me.btnAbout.Text = "About"
        '
        'btnSoftwareUpdates
        '
        Me.btnSoftwareUpdates.BackColor = System.Drawing.Color.Transparent
        Me.btnSoftwareUpdates.Image = CType(resources.GetObject("btnSoftwareUpdates.Image"), System.Drawing.Image)
        Me.btnSoftwareUpdates.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSoftwareUpdates.Name = "btnSoftwareUpdates"
        Me.btnSoftwareUpdates.Size = New System.Drawing.Size(312, 36)
        Me.btnSoftwareUpdates.Text = "Look for software updates"
        '
        'btnVersion
        '
        Me.btnVersion.Image = CType(resources.GetObject("btnVersion.Image"), System.Drawing.Image)
        Me.btnVersion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVersion.Name = "btnVersion"
        Me.btnVersion.Size = New System.Drawing.Size(192, 36)
        Me.btnVersion.Text = "Version history"
        '
        'btnQuit
        '
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(81, 36)
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.Visible = False
        '
        'btnUpdateLicense
        '
        Me.btnUpdateLicense.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUpdateLicense.Image = CType(resources.GetObject("btnUpdateLicense.Image"), System.Drawing.Image)
        Me.btnUpdateLicense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUpdateLicense.Name = "btnUpdateLicense"
        Me.btnUpdateLicense.Size = New System.Drawing.Size(197, 36)
        Me.btnUpdateLicense.Text = "Update License"
        '
        'lblMyobLicenseExpiry
        '
        Me.lblMyobLicenseExpiry.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblMyobLicenseExpiry.Name = "lblMyobLicenseExpiry"
        Me.lblMyobLicenseExpiry.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lblMyobLicenseExpiry.Size = New System.Drawing.Size(401, 36)
        Me.lblMyobLicenseExpiry.Text = "Myob License Expiry Date: Loading..."
        '
        'btnHelp
        '
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(85, 36)
        Me.btnHelp.Text = "Help"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance116.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        Me.btnExport.Appearance = Appearance116
        Me.btnExport.ImageList = Me.ilst16
        Me.btnExport.Location = New System.Drawing.Point(1832, 1056)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(200, 46)
        Me.btnExport.TabIndex = 100
        Me.btnExport.Text = "Export"
        '
        'btnCollapseAll
        '
        Me.btnCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCollapseAll.ImageList = Me.ilst16
        Me.btnCollapseAll.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnCollapseAll.Location = New System.Drawing.Point(52, 1056)
        Me.btnCollapseAll.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnCollapseAll.Name = "btnCollapseAll"
        Me.btnCollapseAll.Size = New System.Drawing.Size(48, 46)
        Me.btnCollapseAll.TabIndex = 61
        Me.btnCollapseAll.Text = "-"
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox1.Controls.Add(Me.programUpdater)
        Me.UltraGroupBox1.Controls.Add(Me.ugbMYOBToVelriren)
        Me.UltraGroupBox1.Controls.Add(Me.ugbVelrirenToMYOB)
        Me.UltraGroupBox1.Controls.Add(Me.cboModule)
        Me.UltraGroupBox1.Controls.Add(Me.btnSearch)
        Me.UltraGroupBox1.HeaderPosition = Infragistics.Win.Misc.GroupBoxHeaderPosition.TopOnBorder
        Me.UltraGroupBox1.Location = New System.Drawing.Point(6, 58)
        Me.UltraGroupBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(2026, 115)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "Filters"
        '
        'programUpdater
        '
        Me.programUpdater.Animate = False
        Me.programUpdater.ContainerForm = Me
        Me.programUpdater.GUID = "53949613-4cd3-443d-8aa9-1f65f5e0597b"
        Me.programUpdater.KeepHidden = True
        Me.programUpdater.Location = New System.Drawing.Point(1970, -4)
        Me.programUpdater.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.programUpdater.Name = "programUpdater"
        Me.programUpdater.Size = New System.Drawing.Size(16, 24)
        Me.programUpdater.TabIndex = 3
        Me.programUpdater.UpdateType = wyDay.Controls.UpdateType.DoNothing
        Me.programUpdater.Visible = False
        Me.programUpdater.wyUpdateCommandline = Nothing
        '
        'ugbMYOBToVelriren
        '
        Appearance117.BackColor = System.Drawing.Color.Transparent
        Me.ugbMYOBToVelriren.Appearance = Appearance117
        Me.ugbMYOBToVelriren.Controls.Add(Me.UltraLabel5)
        Me.ugbMYOBToVelriren.Controls.Add(Me.dteInvoiceDateTo)
        Me.ugbMYOBToVelriren.Controls.Add(Me.UltraLabel4)
        Me.ugbMYOBToVelriren.Controls.Add(Me.dteInvoiceDateFrom)
        Me.ugbMYOBToVelriren.Location = New System.Drawing.Point(518, 117)
        Me.ugbMYOBToVelriren.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ugbMYOBToVelriren.Name = "ugbMYOBToVelriren"
        Me.ugbMYOBToVelriren.Size = New System.Drawing.Size(1228, 69)
        Me.ugbMYOBToVelriren.TabIndex = 47
        '
        'UltraLabel5
        '
        Appearance118.BackColor = System.Drawing.Color.Transparent
        Appearance118.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance118
        Me.UltraLabel5.Location = New System.Drawing.Point(476, 15)
        Me.UltraLabel5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(60, 40)
        Me.UltraLabel5.TabIndex = 49
        Me.UltraLabel5.Text = "and:"
        '
        'dteInvoiceDateTo
        '
        Me.dteInvoiceDateTo.DateTime = New Date(2012, 2, 13, 0, 0, 0, 0)
        Me.dteInvoiceDateTo.Location = New System.Drawing.Point(536, 17)
        Me.dteInvoiceDateTo.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.dteInvoiceDateTo.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dteInvoiceDateTo.Name = "dteInvoiceDateTo"
        Me.dteInvoiceDateTo.Size = New System.Drawing.Size(186, 34)
        Me.dteInvoiceDateTo.TabIndex = 48
        Me.dteInvoiceDateTo.Value = New Date(2012, 2, 13, 0, 0, 0, 0)
        '
        'UltraLabel4
        '
        Appearance119.BackColor = System.Drawing.Color.Transparent
        Appearance119.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance119
        Me.UltraLabel4.Location = New System.Drawing.Point(12, 17)
        Me.UltraLabel4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(254, 40)
        Me.UltraLabel4.TabIndex = 47
        Me.UltraLabel4.Text = "Payment date between:"
        '
        'dteInvoiceDateFrom
        '
        Me.dteInvoiceDateFrom.DateTime = New Date(2012, 2, 13, 0, 0, 0, 0)
        Me.dteInvoiceDateFrom.Location = New System.Drawing.Point(278, 15)
        Me.dteInvoiceDateFrom.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.dteInvoiceDateFrom.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dteInvoiceDateFrom.Name = "dteInvoiceDateFrom"
        Me.dteInvoiceDateFrom.Size = New System.Drawing.Size(186, 34)
        Me.dteInvoiceDateFrom.TabIndex = 46
        Me.dteInvoiceDateFrom.Value = New Date(2012, 2, 13, 0, 0, 0, 0)
        '
        'ugbVelrirenToMYOB
        '
        Appearance120.BackColor = System.Drawing.Color.Transparent
        Me.ugbVelrirenToMYOB.Appearance = Appearance120
        Me.ugbVelrirenToMYOB.Controls.Add(Me.UltraLabel2)
        Me.ugbVelrirenToMYOB.Controls.Add(Me.dteThruDate)
        Me.ugbVelrirenToMYOB.Controls.Add(Me.chkIncludeInvoices)
        Me.ugbVelrirenToMYOB.Controls.Add(Me.chkIncludeInventory)
        Me.ugbVelrirenToMYOB.Controls.Add(Me.chkIncludeExpenses)
        Me.ugbVelrirenToMYOB.Location = New System.Drawing.Point(518, 35)
        Me.ugbVelrirenToMYOB.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ugbVelrirenToMYOB.Name = "ugbVelrirenToMYOB"
        Me.ugbVelrirenToMYOB.Size = New System.Drawing.Size(1228, 69)
        Me.ugbVelrirenToMYOB.TabIndex = 46
        '
        'UltraLabel2
        '
        Appearance121.BackColor = System.Drawing.Color.Transparent
        Appearance121.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance121
        Me.UltraLabel2.Location = New System.Drawing.Point(12, 17)
        Me.UltraLabel2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(196, 40)
        Me.UltraLabel2.TabIndex = 14
        Me.UltraLabel2.Text = "Select Thru Date:"
        '
        'dteThruDate
        '
        Me.dteThruDate.DateTime = New Date(2012, 2, 13, 0, 0, 0, 0)
        Me.dteThruDate.Location = New System.Drawing.Point(220, 17)
        Me.dteThruDate.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.dteThruDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dteThruDate.Name = "dteThruDate"
        Me.dteThruDate.Size = New System.Drawing.Size(186, 34)
        Me.dteThruDate.TabIndex = 13
        Me.dteThruDate.Value = New Date(2012, 2, 13, 0, 0, 0, 0)
        '
        'chkIncludeInvoices
        '
        Appearance122.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeInvoices.Appearance = Appearance122
        Me.chkIncludeInvoices.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeInvoices.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIncludeInvoices.Checked = True
        Me.chkIncludeInvoices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeInvoices.Location = New System.Drawing.Point(440, 21)
        Me.chkIncludeInvoices.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkIncludeInvoices.Name = "chkIncludeInvoices"
        Me.chkIncludeInvoices.Size = New System.Drawing.Size(230, 40)
        Me.chkIncludeInvoices.TabIndex = 15
        Me.chkIncludeInvoices.Text = "Include Invoices"
        '
        'chkIncludeInventory
        '
        Appearance123.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeInventory.Appearance = Appearance123
        Me.chkIncludeInventory.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeInventory.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIncludeInventory.Checked = True
        Me.chkIncludeInventory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeInventory.Location = New System.Drawing.Point(932, 19)
        Me.chkIncludeInventory.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkIncludeInventory.Name = "chkIncludeInventory"
        Me.chkIncludeInventory.Size = New System.Drawing.Size(232, 40)
        Me.chkIncludeInventory.TabIndex = 17
        Me.chkIncludeInventory.Text = "Include Inventory"
        '
        'chkIncludeExpenses
        '
        Appearance124.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeExpenses.Appearance = Appearance124
        Me.chkIncludeExpenses.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeExpenses.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkIncludeExpenses.Checked = True
        Me.chkIncludeExpenses.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeExpenses.Location = New System.Drawing.Point(682, 21)
        Me.chkIncludeExpenses.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkIncludeExpenses.Name = "chkIncludeExpenses"
        Me.chkIncludeExpenses.Size = New System.Drawing.Size(238, 40)
        Me.chkIncludeExpenses.TabIndex = 16
        Me.chkIncludeExpenses.Text = "Include Expenses"
        '
        'cboModule
        '
        Me.cboModule.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = 0
        ValueListItem1.DisplayText = "Export to MYOB"
        ValueListItem2.DataValue = 1
        ValueListItem2.DisplayText = "Export Invoice Payments to VelriRen"
        Me.cboModule.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.cboModule.Location = New System.Drawing.Point(18, 50)
        Me.cboModule.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboModule.Name = "cboModule"
        Me.cboModule.Size = New System.Drawing.Size(486, 34)
        Me.cboModule.TabIndex = 41
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance125.Image = CType(resources.GetObject("Appearance137.Image"), Object)
        Me.btnSearch.Appearance = Appearance125
        Me.btnSearch.ImageList = Me.ilst16
        Me.btnSearch.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnSearch.Location = New System.Drawing.Point(1768, 50)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(234, 46)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "Retrieve Data"
        '
        'btnExpandAll
        '
        Me.btnExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExpandAll.ImageList = Me.ilst16
        Me.btnExpandAll.ImageSize = New System.Drawing.Size(14, 14)
        Me.btnExpandAll.Location = New System.Drawing.Point(6, 1056)
        Me.btnExpandAll.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnExpandAll.Name = "btnExpandAll"
        Me.btnExpandAll.Size = New System.Drawing.Size(48, 46)
        Me.btnExpandAll.TabIndex = 60
        Me.btnExpandAll.Text = "+"
        '
        'ilstExportStatus
        '
        Me.ilstExportStatus.ImageStream = CType(resources.GetObject("ilstExportStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstExportStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstExportStatus.Images.SetKeyName(0, "Export Status - Success 16 (Symbol Check).png")
        Me.ilstExportStatus.Images.SetKeyName(1, "Export Status - Failed 16 (Symbol Error).png")
        '
        'bgwExportToMYOB
        '
        Me.bgwExportToMYOB.WorkerReportsProgress = True
        Me.bgwExportToMYOB.WorkerSupportsCancellation = True
        '
        'bgwRetrieveDataFromCW
        '
        Me.bgwRetrieveDataFromCW.WorkerReportsProgress = True
        Me.bgwRetrieveDataFromCW.WorkerSupportsCancellation = True
        '
        'bgwExportToCW
        '
        Me.bgwExportToCW.WorkerReportsProgress = True
        Me.bgwExportToCW.WorkerSupportsCancellation = True
        '
        'bgwRetrieveDataFromMYOB
        '
        Me.bgwRetrieveDataFromMYOB.WorkerReportsProgress = True
        Me.bgwRetrieveDataFromMYOB.WorkerSupportsCancellation = True
        '
        'UltraDataSource1
        '
        UltraDataBand1.Columns.AddRange(New Object() {UltraDataColumn1, UltraDataColumn2, UltraDataColumn3, UltraDataColumn4, UltraDataColumn5, UltraDataColumn6, UltraDataColumn7, UltraDataColumn8, UltraDataColumn9, UltraDataColumn10, UltraDataColumn11, UltraDataColumn12, UltraDataColumn13, UltraDataColumn14, UltraDataColumn15, UltraDataColumn16, UltraDataColumn17, UltraDataColumn18, UltraDataColumn19, UltraDataColumn20, UltraDataColumn21, UltraDataColumn22, UltraDataColumn23, UltraDataColumn24, UltraDataColumn25, UltraDataColumn26, UltraDataColumn27, UltraDataColumn28, UltraDataColumn29, UltraDataColumn30, UltraDataColumn31, UltraDataColumn32, UltraDataColumn33, UltraDataColumn34, UltraDataColumn35, UltraDataColumn36, UltraDataColumn37, UltraDataColumn38, UltraDataColumn39, UltraDataColumn40, UltraDataColumn41, UltraDataColumn42, UltraDataColumn43})
        Me.UltraDataSource1.Band.ChildBands.AddRange(New Object() {UltraDataBand1, UltraDataBand2})
        Me.UltraDataSource1.Band.Columns.AddRange(New Object() {UltraDataColumn44, UltraDataColumn45, UltraDataColumn46, UltraDataColumn47, UltraDataColumn48, UltraDataColumn49, UltraDataColumn50, UltraDataColumn51, UltraDataColumn52, UltraDataColumn53, UltraDataColumn54, UltraDataColumn55, UltraDataColumn56, UltraDataColumn57, UltraDataColumn58, UltraDataColumn59, UltraDataColumn60, UltraDataColumn61, UltraDataColumn62, UltraDataColumn63, UltraDataColumn64, UltraDataColumn65, UltraDataColumn66, UltraDataColumn67, UltraDataColumn68, UltraDataColumn69, UltraDataColumn70, UltraDataColumn71})
        Me.UltraDataSource1.Band.Key = "PurchaseTransaction"
        '
        'UpdatesTimer
        '
        Me.UpdatesTimer.Interval = 500
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2038, 1106)
        Me.Controls.Add(Me.frmMain_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MinimumSize = New System.Drawing.Size(1816, 1050)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Velriren Integration for MYOB"
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.cboExportSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboInvoiceExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.cboExportExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpenseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.cboExportPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboPurchaseExportOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.grdInvoicePayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utcMain.ResumeLayout(False)
        Me.frmMain_Fill_Panel.ResumeLayout(False)
        Me.frmMain_Fill_Panel.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.programUpdater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugbMYOBToVelriren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugbMYOBToVelriren.ResumeLayout(False)
        Me.ugbMYOBToVelriren.PerformLayout()
        CType(Me.dteInvoiceDateTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteInvoiceDateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugbVelrirenToMYOB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugbVelrirenToMYOB.ResumeLayout(False)
        Me.ugbVelrirenToMYOB.PerformLayout()
        CType(Me.dteThruDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
