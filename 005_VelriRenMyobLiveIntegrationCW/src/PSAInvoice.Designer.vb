Option Strict Off
Option Explicit On

Partial Public Class PSAInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TransactionDataTable
        Inherits Global.System.Data.TypedTableBase(Of TransactionRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddTransactionRow( _
                    ByVal ID As System.Guid,  _
                    ByVal DocumentType As String,  _
                    ByVal DocumentDate As Date,  _
                    ByVal CompanyName As String,  _
                    ByVal ProjectName As String,  _
                    ByVal Total As Decimal,  _
                    ByVal TaxableTotal As Decimal,  _
                    ByVal SalesTax As Decimal,  _
                    ByVal StateTax As Decimal,  _
                    ByVal CountyTax As Decimal,  _
                    ByVal CityTax As Decimal,  _
                    ByVal DocumentNumber As String,  _
                    ByVal Memo As String,  _
                    ByVal Description As String,  _
                    ByVal Taxable As Boolean,  _
                    ByVal TaxCode As String,  _
                    ByVal TaxGroup As String,  _
                    ByVal TaxGroupRate As Decimal,  _
                    ByVal TaxAccountNumber As String,  _
                    ByVal PiggyBackFlag As String,  _
                    ByVal AddressLine1 As String,  _
                    ByVal AddressLine2 As String,  _
                    ByVal AddressLine3 As String,  _
                    ByVal City As String,  _
                    ByVal State As String,  _
                    ByVal PostalCode As String,  _
                    ByVal BillingTerms As String,  _
                    ByVal BillingTermsXref As String,  _
                    ByVal DueDays As Integer,  _
                    ByVal DueDate As Date,  _
                    ByVal AccountNumber As String,  _
                    ByVal _Class As String,  _
                    ByVal GLEntryRecID As String,  _
                    ByVal CompanyAccountNumber As String,  _
                    ByVal TaxAgencyXRef As String,  _
                    ByVal StateTaxXref As String,  _
                    ByVal CountyTaxXref As String,  _
                    ByVal CityTaxXref As String,  _
                    ByVal SalesRepID As String,  _
                    ByVal SalesRepName As String,  _
                    ByVal PONumber As String,  _
                    ByVal GLTypeID As String,  _
                    ByVal SalesTerritory As String,  _
                    ByVal CurrencyID As String,  _
                    ByVal IsValid As Boolean,  _
                    ByVal ErrorMessage As String,  _
                    ByVal IsCardIDTrancated As Boolean,  _
                    ByVal SiteName As String,  _
                    ByVal Attention As String,  _
                    ByVal TaxableAmount1 As Decimal,  _
                    ByVal TaxableAmount2 As Decimal,  _
                    ByVal TaxableAmount3 As Decimal,  _
                    ByVal TaxableAmount4 As Decimal,  _
                    ByVal TaxableAmount5 As Decimal,  _
                    ByVal IsDocumentNumberTruncated As Boolean,  _
                    ByVal hasDuplicateCustomer As Boolean,  _
                    ByVal parentCustomerRowByTransaction_Customer As CustomerRow,  _
                    ByVal IsPaymentTermNotFound As Boolean,  _
                    ByVal CustomFields As String) As TransactionRow
            Dim rowTransactionRow As TransactionRow = CType(Me.NewRow,TransactionRow)
            Dim columnValuesArray() As Object = New Object() {ID, DocumentType, DocumentDate, CompanyName, ProjectName, Total, TaxableTotal, SalesTax, StateTax, CountyTax, CityTax, DocumentNumber, Memo, Description, Taxable, TaxCode, TaxGroup, TaxGroupRate, TaxAccountNumber, PiggyBackFlag, AddressLine1, AddressLine2, AddressLine3, City, State, PostalCode, BillingTerms, BillingTermsXref, DueDays, DueDate, AccountNumber, _Class, GLEntryRecID, CompanyAccountNumber, TaxAgencyXRef, StateTaxXref, CountyTaxXref, CityTaxXref, SalesRepID, SalesRepName, PONumber, GLTypeID, SalesTerritory, CurrencyID, IsValid, ErrorMessage, IsCardIDTrancated, SiteName, Attention, TaxableAmount1, TaxableAmount2, TaxableAmount3, TaxableAmount4, TaxableAmount5, IsDocumentNumberTruncated, hasDuplicateCustomer, Nothing, IsPaymentTermNotFound, CustomFields}
            If (Not (parentCustomerRowByTransaction_Customer) Is Nothing) Then
                columnValuesArray(56) = parentCustomerRowByTransaction_Customer(38)
            End If
            rowTransactionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTransactionRow)
            Return rowTransactionRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TransactionDataTable = CType(MyBase.Clone,TransactionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TransactionDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDocumentType = MyBase.Columns("DocumentType")
            Me.columnDocumentDate = MyBase.Columns("DocumentDate")
            Me.columnCompanyName = MyBase.Columns("CompanyName")
            Me.columnProjectName = MyBase.Columns("ProjectName")
            Me.columnTotal = MyBase.Columns("Total")
            Me.columnTaxableTotal = MyBase.Columns("TaxableTotal")
            Me.columnSalesTax = MyBase.Columns("SalesTax")
            Me.columnStateTax = MyBase.Columns("StateTax")
            Me.columnCountyTax = MyBase.Columns("CountyTax")
            Me.columnCityTax = MyBase.Columns("CityTax")
            Me.columnDocumentNumber = MyBase.Columns("DocumentNumber")
            Me.columnMemo = MyBase.Columns("Memo")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnTaxable = MyBase.Columns("Taxable")
            Me.columnTaxCode = MyBase.Columns("TaxCode")
            Me.columnTaxGroup = MyBase.Columns("TaxGroup")
            Me.columnTaxGroupRate = MyBase.Columns("TaxGroupRate")
            Me.columnTaxAccountNumber = MyBase.Columns("TaxAccountNumber")
            Me.columnPiggyBackFlag = MyBase.Columns("PiggyBackFlag")
            Me.columnAddressLine1 = MyBase.Columns("AddressLine1")
            Me.columnAddressLine2 = MyBase.Columns("AddressLine2")
            Me.columnAddressLine3 = MyBase.Columns("AddressLine3")
            Me.columnCity = MyBase.Columns("City")
            Me.columnState = MyBase.Columns("State")
            Me.columnPostalCode = MyBase.Columns("PostalCode")
            Me.columnBillingTerms = MyBase.Columns("BillingTerms")
            Me.columnBillingTermsXref = MyBase.Columns("BillingTermsXref")
            Me.columnDueDays = MyBase.Columns("DueDays")
            Me.columnDueDate = MyBase.Columns("DueDate")
            Me.columnAccountNumber = MyBase.Columns("AccountNumber")
            Me.columnClass = MyBase.Columns("Class")
            Me.columnGLEntryRecID = MyBase.Columns("GLEntryRecID")
            Me.columnCompanyAccountNumber = MyBase.Columns("CompanyAccountNumber")
            Me.columnTaxAgencyXRef = MyBase.Columns("TaxAgencyXRef")
            Me.columnStateTaxXref = MyBase.Columns("StateTaxXref")
            Me.columnCountyTaxXref = MyBase.Columns("CountyTaxXref")
            Me.columnCityTaxXref = MyBase.Columns("CityTaxXref")
            Me.columnSalesRepID = MyBase.Columns("SalesRepID")
            Me.columnSalesRepName = MyBase.Columns("SalesRepName")
            Me.columnPONumber = MyBase.Columns("PONumber")
            Me.columnGLTypeID = MyBase.Columns("GLTypeID")
            Me.columnSalesTerritory = MyBase.Columns("SalesTerritory")
            Me.columnCurrencyID = MyBase.Columns("CurrencyID")
            Me.columnIsValid = MyBase.Columns("IsValid")
            Me.columnErrorMessage = MyBase.Columns("ErrorMessage")
            Me.columnIsCardIDTrancated = MyBase.Columns("IsCardIDTrancated")
            Me.columnSiteName = MyBase.Columns("SiteName")
            Me.columnAttention = MyBase.Columns("Attention")
            Me.columnTaxableAmount1 = MyBase.Columns("TaxableAmount1")
            Me.columnTaxableAmount2 = MyBase.Columns("TaxableAmount2")
            Me.columnTaxableAmount3 = MyBase.Columns("TaxableAmount3")
            Me.columnTaxableAmount4 = MyBase.Columns("TaxableAmount4")
            Me.columnTaxableAmount5 = MyBase.Columns("TaxableAmount5")
            Me.columnIsDocumentNumberTruncated = MyBase.Columns("IsDocumentNumberTruncated")
            Me.columnhasDuplicateCustomer = MyBase.Columns("hasDuplicateCustomer")
            Me.columnKeyName = MyBase.Columns("KeyName")
            Me.columnIsPaymentTermNotFound = MyBase.Columns("IsPaymentTermNotFound")
            Me.columnCustomFields = MyBase.Columns("CustomFields")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDocumentType = New Global.System.Data.DataColumn("DocumentType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentType)
            Me.columnDocumentDate = New Global.System.Data.DataColumn("DocumentDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentDate)
            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyName)
            Me.columnProjectName = New Global.System.Data.DataColumn("ProjectName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectName)
            Me.columnTotal = New Global.System.Data.DataColumn("Total", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal)
            Me.columnTaxableTotal = New Global.System.Data.DataColumn("TaxableTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableTotal)
            Me.columnSalesTax = New Global.System.Data.DataColumn("SalesTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesTax)
            Me.columnStateTax = New Global.System.Data.DataColumn("StateTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStateTax)
            Me.columnCountyTax = New Global.System.Data.DataColumn("CountyTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountyTax)
            Me.columnCityTax = New Global.System.Data.DataColumn("CityTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCityTax)
            Me.columnDocumentNumber = New Global.System.Data.DataColumn("DocumentNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentNumber)
            Me.columnMemo = New Global.System.Data.DataColumn("Memo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnTaxable = New Global.System.Data.DataColumn("Taxable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable)
            Me.columnTaxCode = New Global.System.Data.DataColumn("TaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxCode)
            Me.columnTaxGroup = New Global.System.Data.DataColumn("TaxGroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxGroup)
            Me.columnTaxGroupRate = New Global.System.Data.DataColumn("TaxGroupRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxGroupRate)
            Me.columnTaxAccountNumber = New Global.System.Data.DataColumn("TaxAccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxAccountNumber)
            Me.columnPiggyBackFlag = New Global.System.Data.DataColumn("PiggyBackFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPiggyBackFlag)
            Me.columnAddressLine1 = New Global.System.Data.DataColumn("AddressLine1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddressLine1)
            Me.columnAddressLine2 = New Global.System.Data.DataColumn("AddressLine2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddressLine2)
            Me.columnAddressLine3 = New Global.System.Data.DataColumn("AddressLine3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddressLine3)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnState = New Global.System.Data.DataColumn("State", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnState)
            Me.columnPostalCode = New Global.System.Data.DataColumn("PostalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCode)
            Me.columnBillingTerms = New Global.System.Data.DataColumn("BillingTerms", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBillingTerms)
            Me.columnBillingTermsXref = New Global.System.Data.DataColumn("BillingTermsXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBillingTermsXref)
            Me.columnDueDays = New Global.System.Data.DataColumn("DueDays", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDueDays)
            Me.columnDueDate = New Global.System.Data.DataColumn("DueDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDueDate)
            Me.columnAccountNumber = New Global.System.Data.DataColumn("AccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountNumber)
            Me.columnClass = New Global.System.Data.DataColumn("Class", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ClassColumn")
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnClass")
            Me.columnClass.ExtendedProperties.Add("Generator_UserColumnName", "Class")
            MyBase.Columns.Add(Me.columnClass)
            Me.columnGLEntryRecID = New Global.System.Data.DataColumn("GLEntryRecID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGLEntryRecID)
            Me.columnCompanyAccountNumber = New Global.System.Data.DataColumn("CompanyAccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyAccountNumber)
            Me.columnTaxAgencyXRef = New Global.System.Data.DataColumn("TaxAgencyXRef", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxAgencyXRef)
            Me.columnStateTaxXref = New Global.System.Data.DataColumn("StateTaxXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStateTaxXref)
            Me.columnCountyTaxXref = New Global.System.Data.DataColumn("CountyTaxXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountyTaxXref)
            Me.columnCityTaxXref = New Global.System.Data.DataColumn("CityTaxXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCityTaxXref)
            Me.columnSalesRepID = New Global.System.Data.DataColumn("SalesRepID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesRepID)
            Me.columnSalesRepName = New Global.System.Data.DataColumn("SalesRepName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesRepName)
            Me.columnPONumber = New Global.System.Data.DataColumn("PONumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPONumber)
            Me.columnGLTypeID = New Global.System.Data.DataColumn("GLTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGLTypeID)
            Me.columnSalesTerritory = New Global.System.Data.DataColumn("SalesTerritory", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesTerritory)
            Me.columnCurrencyID = New Global.System.Data.DataColumn("CurrencyID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyID)
            Me.columnIsValid = New Global.System.Data.DataColumn("IsValid", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsValid)
            Me.columnErrorMessage = New Global.System.Data.DataColumn("ErrorMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorMessage)
            Me.columnIsCardIDTrancated = New Global.System.Data.DataColumn("IsCardIDTrancated", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCardIDTrancated)
            Me.columnSiteName = New Global.System.Data.DataColumn("SiteName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSiteName)
            Me.columnAttention = New Global.System.Data.DataColumn("Attention", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAttention)
            Me.columnTaxableAmount1 = New Global.System.Data.DataColumn("TaxableAmount1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableAmount1)
            Me.columnTaxableAmount2 = New Global.System.Data.DataColumn("TaxableAmount2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableAmount2)
            Me.columnTaxableAmount3 = New Global.System.Data.DataColumn("TaxableAmount3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableAmount3)
            Me.columnTaxableAmount4 = New Global.System.Data.DataColumn("TaxableAmount4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableAmount4)
            Me.columnTaxableAmount5 = New Global.System.Data.DataColumn("TaxableAmount5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxableAmount5)
            Me.columnIsDocumentNumberTruncated = New Global.System.Data.DataColumn("IsDocumentNumberTruncated", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsDocumentNumberTruncated)
            Me.columnhasDuplicateCustomer = New Global.System.Data.DataColumn("hasDuplicateCustomer", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasDuplicateCustomer)
            Me.columnKeyName = New Global.System.Data.DataColumn("KeyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyName)
            Me.columnIsPaymentTermNotFound = New Global.System.Data.DataColumn("IsPaymentTermNotFound", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsPaymentTermNotFound)
            Me.columnCustomFields = New Global.System.Data.DataColumn("CustomFields", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomFields)
            Me.columnhasDuplicateCustomer.DefaultValue = CType(false,Boolean)
            Me.columnIsPaymentTermNotFound.DefaultValue = CType(false,Boolean)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewTransactionRow() As TransactionRow
            Return CType(Me.NewRow,TransactionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TransactionRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TransactionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TransactionRowChanged(Me, New TransactionRowChangeEvent(CType(e.Row,TransactionRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TransactionRowChanging(Me, New TransactionRowChangeEvent(CType(e.Row,TransactionRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TransactionRowDeleted(Me, New TransactionRowChangeEvent(CType(e.Row,TransactionRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TransactionRowDeleting(Me, New TransactionRowChangeEvent(CType(e.Row,TransactionRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveTransactionRow(ByVal row As TransactionRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As PSAInvoice = New PSAInvoice()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TransactionDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CustomerDataTable
        Inherits Global.System.Data.TypedTableBase(Of CustomerRow)
        
        Private columnCompanyName As Global.System.Data.DataColumn
        
        Private columnContactName As Global.System.Data.DataColumn
        
        Private columnAddressLine1 As Global.System.Data.DataColumn
        
        Private columnAddressLine2 As Global.System.Data.DataColumn
        
        Private columnAddressLine3 As Global.System.Data.DataColumn
        
        Private columnCity As Global.System.Data.DataColumn
        
        Private columnState As Global.System.Data.DataColumn
        
        Private columnPostalCode As Global.System.Data.DataColumn
        
        Private columnPhoneNumber As Global.System.Data.DataColumn
        
        Private columnTaxable As Global.System.Data.DataColumn
        
        Private columnAccountNumber As Global.System.Data.DataColumn
        
        Private columnBillingTerms As Global.System.Data.DataColumn
        
        Private columnTaxCode As Global.System.Data.DataColumn
        
        Private columnStateTaxXref As Global.System.Data.DataColumn
        
        Private columnCountyTaxXref As Global.System.Data.DataColumn
        
        Private columnCityTaxXref As Global.System.Data.DataColumn
        
        Private columnLevel4TaxXref As Global.System.Data.DataColumn
        
        Private columnLevel5TaxXref As Global.System.Data.DataColumn
        
        Private columnStateTaxRate As Global.System.Data.DataColumn
        
        Private columnCountyTaxRate As Global.System.Data.DataColumn
        
        Private columnCityTaxRate As Global.System.Data.DataColumn
        
        Private columnLevel4TaxRate As Global.System.Data.DataColumn
        
        Private columnLevel5TaxRate As Global.System.Data.DataColumn
        
        Private columnTaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnStateTaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnCountyTaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnCityTaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnLevel4TaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnLevel5TaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnTaxAccountNumber As Global.System.Data.DataColumn
        
        Private columnTaxRate As Global.System.Data.DataColumn
        
        Private columnDueDays As Global.System.Data.DataColumn
        
        Private columnIsValid As Global.System.Data.DataColumn
        
        Private columnErrorMessage As Global.System.Data.DataColumn
        
        Private columnCurrencyID As Global.System.Data.DataColumn
        
        Private columnSiteName As Global.System.Data.DataColumn
        
        Private columnBillingTermsXref As Global.System.Data.DataColumn
        
        Private columnCompanyType As Global.System.Data.DataColumn
        
        Private columnKeyName As Global.System.Data.DataColumn
        
        Private columnContactEmailAddress As Global.System.Data.DataColumn
        
        Private columnMobileNumber As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CustomerRowChanging As CustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CustomerRowChanged As CustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CustomerRowDeleting As CustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event CustomerRowDeleted As CustomerRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Customer"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
