Option Strict Off
Option Explicit On

Partial Public Class PSAInvoice
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class TransactionDetailDataTable
        Inherits Global.System.Data.TypedTableBase(Of TransactionDetailRow)
        
        Private columnDocumentNumber As Global.System.Data.DataColumn
        
        Private columnDocumentType As Global.System.Data.DataColumn
        
        Private columnDocumentDate As Global.System.Data.DataColumn
        
        Private columnAccountNumber As Global.System.Data.DataColumn
        
        Private columnClass As Global.System.Data.DataColumn
        
        Private columnCost As Global.System.Data.DataColumn
        
        Private columnCostAccountNumber As Global.System.Data.DataColumn
        
        Private columnInventoryAccountNumber As Global.System.Data.DataColumn
        
        Private columnSalesCode As Global.System.Data.DataColumn
        
        Private columnTaxable As Global.System.Data.DataColumn
        
        Private columnItemID As Global.System.Data.DataColumn
        
        Private columnQuantity As Global.System.Data.DataColumn
        
        Private columnItemPrice As Global.System.Data.DataColumn
        
        Private columnTotal As Global.System.Data.DataColumn
        
        Private columnMemo As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnGLEntryRecID As Global.System.Data.DataColumn
        
        Private columnGLTypeID As Global.System.Data.DataColumn
        
        Private columnGLItemID As Global.System.Data.DataColumn
        
        Private columnItemTypeXref As Global.System.Data.DataColumn
        
        Private columnInventoryXref As Global.System.Data.DataColumn
        
        Private columnCogsXref As Global.System.Data.DataColumn
        
        Private columnSalesDescription As Global.System.Data.DataColumn
        
        Private columnTaxRate As Global.System.Data.DataColumn
        
        Private columnTaxCode As Global.System.Data.DataColumn
        
        Private columnTaxAgencyXref As Global.System.Data.DataColumn
        
        Private columnTaxNote As Global.System.Data.DataColumn
        
        Private columnIsValid As Global.System.Data.DataColumn
        
        Private columnJobNumber As Global.System.Data.DataColumn
        
        Private columnItemNumber As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnErrorMessage As Global.System.Data.DataColumn
        
        Private columnTaxable2 As Global.System.Data.DataColumn
        
        Private columnTaxable3 As Global.System.Data.DataColumn
        
        Private columnTaxable4 As Global.System.Data.DataColumn
        
        Private columnTaxable5 As Global.System.Data.DataColumn
        
        Private columnCurrencyID As Global.System.Data.DataColumn
        
        Private columnUomName As Global.System.Data.DataColumn
        
        Private columnPriceLevelXref As Global.System.Data.DataColumn
        
        Private columnLocationXref As Global.System.Data.DataColumn
        
        Private columnUomScheduleXref As Global.System.Data.DataColumn
        
        Private columnTaxCodeXref As Global.System.Data.DataColumn
        
        Private columnItemDescription As Global.System.Data.DataColumn
        
        Private columnBinDescription As Global.System.Data.DataColumn
        
        Private columnSubCatDescription As Global.System.Data.DataColumn
        
        Private columnShipmentMethod As Global.System.Data.DataColumn
        
        Private columnDropshipped As Global.System.Data.DataColumn
        
        Private columnSerialNumbers As Global.System.Data.DataColumn
        
        Private columnSerialized As Global.System.Data.DataColumn
        
        Private columnItemTaxable As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Taxable3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxable3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Taxable4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxable4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Taxable5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxable5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CurrencyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UomNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUomName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PriceLevelXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLevelXref
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LocationXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocationXref
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UomScheduleXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUomScheduleXref
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TaxCodeXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxCodeXref
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BinDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBinDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SubCatDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubCatDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShipmentMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipmentMethod
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DropshippedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDropshipped
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SerialNumbersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialNumbers
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SerializedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialized
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ItemTaxableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemTaxable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Default Public ReadOnly Property Item(ByVal index As Integer) As TransactionDetailRow
            Get
                Return CType(Me.Rows(index),TransactionDetailRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event TransactionDetailRowChanging As TransactionDetailRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event TransactionDetailRowChanged As TransactionDetailRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event TransactionDetailRowDeleting As TransactionDetailRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event TransactionDetailRowDeleted As TransactionDetailRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddTransactionDetailRow(ByVal row As TransactionDetailRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddTransactionDetailRow( _
                    ByVal parentTransactionRowByTransaction_TransactionDetail As TransactionRow,  _
                    ByVal DocumentType As String,  _
                    ByVal DocumentDate As Date,  _
                    ByVal AccountNumber As String,  _
                    ByVal _Class As String,  _
                    ByVal Cost As Decimal,  _
                    ByVal CostAccountNumber As String,  _
                    ByVal InventoryAccountNumber As String,  _
                    ByVal SalesCode As String,  _
                    ByVal Taxable As Boolean,  _
                    ByVal ItemID As String,  _
                    ByVal Quantity As Decimal,  _
                    ByVal ItemPrice As Decimal,  _
                    ByVal Total As Decimal,  _
                    ByVal Memo As String,  _
                    ByVal Description As String,  _
                    ByVal GLEntryRecID As String,  _
                    ByVal GLTypeID As String,  _
                    ByVal GLItemID As String,  _
                    ByVal ItemTypeXref As String,  _
                    ByVal InventoryXref As String,  _
                    ByVal CogsXref As String,  _
                    ByVal SalesDescription As String,  _
                    ByVal TaxRate As Decimal,  _
                    ByVal TaxCode As String,  _
                    ByVal TaxAgencyXref As String,  _
                    ByVal TaxNote As String,  _
                    ByVal IsValid As Boolean,  _
                    ByVal JobNumber As String,  _
                    ByVal ItemNumber As String,  _
                    ByVal Location As String,  _
                    ByVal ErrorMessage As String,  _
                    ByVal Taxable2 As Boolean,  _
                    ByVal Taxable3 As Boolean,  _
                    ByVal Taxable4 As Boolean,  _
                    ByVal Taxable5 As Boolean,  _
                    ByVal CurrencyID As String,  _
                    ByVal UomName As String,  _
                    ByVal PriceLevelXref As String,  _
                    ByVal LocationXref As String,  _
                    ByVal UomScheduleXref As String,  _
                    ByVal TaxCodeXref As String,  _
                    ByVal ItemDescription As String,  _
                    ByVal BinDescription As String,  _
                    ByVal SubCatDescription As String,  _
                    ByVal ShipmentMethod As String,  _
                    ByVal Dropshipped As Boolean,  _
                    ByVal SerialNumbers As String,  _
                    ByVal Serialized As String,  _
                    ByVal ItemTaxable As Boolean) As TransactionDetailRow
            Dim rowTransactionDetailRow As TransactionDetailRow = CType(Me.NewRow,TransactionDetailRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, DocumentType, DocumentDate, AccountNumber, _Class, Cost, CostAccountNumber, InventoryAccountNumber, SalesCode, Taxable, ItemID, Quantity, ItemPrice, Total, Memo, Description, GLEntryRecID, GLTypeID, GLItemID, ItemTypeXref, InventoryXref, CogsXref, SalesDescription, TaxRate, TaxCode, TaxAgencyXref, TaxNote, IsValid, JobNumber, ItemNumber, Location, ErrorMessage, Taxable2, Taxable3, Taxable4, Taxable5, CurrencyID, UomName, PriceLevelXref, LocationXref, UomScheduleXref, TaxCodeXref, ItemDescription, BinDescription, SubCatDescription, ShipmentMethod, Dropshipped, SerialNumbers, Serialized, ItemTaxable}
            If (Not (parentTransactionRowByTransaction_TransactionDetail) Is Nothing) Then
                columnValuesArray(0) = parentTransactionRowByTransaction_TransactionDetail(11)
            End If
            rowTransactionDetailRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTransactionDetailRow)
            Return rowTransactionDetailRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TransactionDetailDataTable = CType(MyBase.Clone,TransactionDetailDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TransactionDetailDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDocumentNumber = MyBase.Columns("DocumentNumber")
            Me.columnDocumentType = MyBase.Columns("DocumentType")
            Me.columnDocumentDate = MyBase.Columns("DocumentDate")
            Me.columnAccountNumber = MyBase.Columns("AccountNumber")
            Me.columnClass = MyBase.Columns("Class")
            Me.columnCost = MyBase.Columns("Cost")
            Me.columnCostAccountNumber = MyBase.Columns("CostAccountNumber")
            Me.columnInventoryAccountNumber = MyBase.Columns("InventoryAccountNumber")
            Me.columnSalesCode = MyBase.Columns("SalesCode")
            Me.columnTaxable = MyBase.Columns("Taxable")
            Me.columnItemID = MyBase.Columns("ItemID")
            Me.columnQuantity = MyBase.Columns("Quantity")
            Me.columnItemPrice = MyBase.Columns("ItemPrice")
            Me.columnTotal = MyBase.Columns("Total")
            Me.columnMemo = MyBase.Columns("Memo")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnGLEntryRecID = MyBase.Columns("GLEntryRecID")
            Me.columnGLTypeID = MyBase.Columns("GLTypeID")
            Me.columnGLItemID = MyBase.Columns("GLItemID")
            Me.columnItemTypeXref = MyBase.Columns("ItemTypeXref")
            Me.columnInventoryXref = MyBase.Columns("InventoryXref")
            Me.columnCogsXref = MyBase.Columns("CogsXref")
            Me.columnSalesDescription = MyBase.Columns("SalesDescription")
            Me.columnTaxRate = MyBase.Columns("TaxRate")
            Me.columnTaxCode = MyBase.Columns("TaxCode")
            Me.columnTaxAgencyXref = MyBase.Columns("TaxAgencyXref")
            Me.columnTaxNote = MyBase.Columns("TaxNote")
            Me.columnIsValid = MyBase.Columns("IsValid")
            Me.columnJobNumber = MyBase.Columns("JobNumber")
            Me.columnItemNumber = MyBase.Columns("ItemNumber")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnErrorMessage = MyBase.Columns("ErrorMessage")
            Me.columnTaxable2 = MyBase.Columns("Taxable2")
            Me.columnTaxable3 = MyBase.Columns("Taxable3")
            Me.columnTaxable4 = MyBase.Columns("Taxable4")
            Me.columnTaxable5 = MyBase.Columns("Taxable5")
            Me.columnCurrencyID = MyBase.Columns("CurrencyID")
            Me.columnUomName = MyBase.Columns("UomName")
            Me.columnPriceLevelXref = MyBase.Columns("PriceLevelXref")
            Me.columnLocationXref = MyBase.Columns("LocationXref")
            Me.columnUomScheduleXref = MyBase.Columns("UomScheduleXref")
            Me.columnTaxCodeXref = MyBase.Columns("TaxCodeXref")
            Me.columnItemDescription = MyBase.Columns("ItemDescription")
            Me.columnBinDescription = MyBase.Columns("BinDescription")
            Me.columnSubCatDescription = MyBase.Columns("SubCatDescription")
            Me.columnShipmentMethod = MyBase.Columns("ShipmentMethod")
            Me.columnDropshipped = MyBase.Columns("Dropshipped")
            Me.columnSerialNumbers = MyBase.Columns("SerialNumbers")
            Me.columnSerialized = MyBase.Columns("Serialized")
            Me.columnItemTaxable = MyBase.Columns("ItemTaxable")
            Me.columnMYOBExTaxTotal = MyBase.Columns("MYOBExTaxTotal")
            Me.columnMYOBExTaxPrice = MyBase.Columns("MYOBExTaxPrice")
            Me.columnMYOBIncTaxTotal = MyBase.Columns("MYOBIncTaxTotal")
            Me.columnMYOBIncTaxPrice = MyBase.Columns("MYOBIncTaxPrice")
            Me.columnMYOBTax = MyBase.Columns("MYOBTax")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass() 
            Me.columnDocumentNumber = New Global.System.Data.DataColumn("DocumentNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentNumber)
            Me.columnDocumentType = New Global.System.Data.DataColumn("DocumentType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentType)
            Me.columnDocumentDate = New Global.System.Data.DataColumn("DocumentDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentDate)
            Me.columnAccountNumber = New Global.System.Data.DataColumn("AccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountNumber)
            Me.columnClass = New Global.System.Data.DataColumn("Class", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ClassColumn")
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnClass")
            Me.columnClass.ExtendedProperties.Add("Generator_UserColumnName", "Class")
            MyBase.Columns.Add(Me.columnClass)
            Me.columnCost = New Global.System.Data.DataColumn("Cost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCost)
            Me.columnCostAccountNumber = New Global.System.Data.DataColumn("CostAccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostAccountNumber)
            Me.columnInventoryAccountNumber = New Global.System.Data.DataColumn("InventoryAccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoryAccountNumber)
            Me.columnSalesCode = New Global.System.Data.DataColumn("SalesCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesCode)
            Me.columnTaxable = New Global.System.Data.DataColumn("Taxable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable)
            Me.columnItemID = New Global.System.Data.DataColumn("ItemID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemID)
            Me.columnQuantity = New Global.System.Data.DataColumn("Quantity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuantity)
            Me.columnItemPrice = New Global.System.Data.DataColumn("ItemPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemPrice)
            Me.columnTotal = New Global.System.Data.DataColumn("Total", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal)
            Me.columnMemo = New Global.System.Data.DataColumn("Memo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnGLEntryRecID = New Global.System.Data.DataColumn("GLEntryRecID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGLEntryRecID)
            Me.columnGLTypeID = New Global.System.Data.DataColumn("GLTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGLTypeID)
            Me.columnGLItemID = New Global.System.Data.DataColumn("GLItemID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGLItemID)
            Me.columnItemTypeXref = New Global.System.Data.DataColumn("ItemTypeXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemTypeXref)
            Me.columnInventoryXref = New Global.System.Data.DataColumn("InventoryXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoryXref)
            Me.columnCogsXref = New Global.System.Data.DataColumn("CogsXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCogsXref)
            Me.columnSalesDescription = New Global.System.Data.DataColumn("SalesDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesDescription)
            Me.columnTaxRate = New Global.System.Data.DataColumn("TaxRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxRate)
            Me.columnTaxCode = New Global.System.Data.DataColumn("TaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxCode)
            Me.columnTaxAgencyXref = New Global.System.Data.DataColumn("TaxAgencyXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxAgencyXref)
            Me.columnTaxNote = New Global.System.Data.DataColumn("TaxNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxNote)
            Me.columnIsValid = New Global.System.Data.DataColumn("IsValid", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsValid)
            Me.columnJobNumber = New Global.System.Data.DataColumn("JobNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJobNumber)
            Me.columnItemNumber = New Global.System.Data.DataColumn("ItemNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemNumber)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnErrorMessage = New Global.System.Data.DataColumn("ErrorMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorMessage)
            Me.columnTaxable2 = New Global.System.Data.DataColumn("Taxable2", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable2)
            Me.columnTaxable3 = New Global.System.Data.DataColumn("Taxable3", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable3)
            Me.columnTaxable4 = New Global.System.Data.DataColumn("Taxable4", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable4)
            Me.columnTaxable5 = New Global.System.Data.DataColumn("Taxable5", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxable5)
            Me.columnCurrencyID = New Global.System.Data.DataColumn("CurrencyID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyID)
            Me.columnUomName = New Global.System.Data.DataColumn("UomName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUomName)
            Me.columnPriceLevelXref = New Global.System.Data.DataColumn("PriceLevelXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriceLevelXref)
            Me.columnLocationXref = New Global.System.Data.DataColumn("LocationXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocationXref)
            Me.columnUomScheduleXref = New Global.System.Data.DataColumn("UomScheduleXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUomScheduleXref)
            Me.columnTaxCodeXref = New Global.System.Data.DataColumn("TaxCodeXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxCodeXref)
            Me.columnItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemDescription)
            Me.columnBinDescription = New Global.System.Data.DataColumn("BinDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBinDescription)
            Me.columnSubCatDescription = New Global.System.Data.DataColumn("SubCatDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubCatDescription)
            Me.columnShipmentMethod = New Global.System.Data.DataColumn("ShipmentMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipmentMethod)
            Me.columnDropshipped = New Global.System.Data.DataColumn("Dropshipped", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDropshipped)
            Me.columnSerialNumbers = New Global.System.Data.DataColumn("SerialNumbers", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialNumbers)
            Me.columnSerialized = New Global.System.Data.DataColumn("Serialized", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialized)
            Me.columnItemTaxable = New Global.System.Data.DataColumn("ItemTaxable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemTaxable)
            Me.columnMYOBExTaxTotal = New Global.System.Data.DataColumn("MYOBExTaxTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBExTaxTotal)
            Me.columnMYOBExTaxPrice = New Global.System.Data.DataColumn("MYOBExTaxPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBExTaxPrice)
            Me.columnMYOBIncTaxTotal = New Global.System.Data.DataColumn("MYOBIncTaxTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBIncTaxTotal)
            Me.columnMYOBIncTaxPrice = New Global.System.Data.DataColumn("MYOBIncTaxPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBIncTaxPrice)
            Me.columnMYOBTax = New Global.System.Data.DataColumn("MYOBTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBTax)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewTransactionDetailRow() As TransactionDetailRow
            Return CType(Me.NewRow,TransactionDetailRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TransactionDetailRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TransactionDetailRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TransactionDetailRowChangedEvent) Is Nothing) Then
                RaiseEvent TransactionDetailRowChanged(Me, New TransactionDetailRowChangeEvent(CType(e.Row,TransactionDetailRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TransactionDetailRowChangingEvent) Is Nothing) Then
                RaiseEvent TransactionDetailRowChanging(Me, New TransactionDetailRowChangeEvent(CType(e.Row,TransactionDetailRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TransactionDetailRowDeletedEvent) Is Nothing) Then
                RaiseEvent TransactionDetailRowDeleted(Me, New TransactionDetailRowChangeEvent(CType(e.Row,TransactionDetailRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TransactionDetailRowDeletingEvent) Is Nothing) Then
                RaiseEvent TransactionDetailRowDeleting(Me, New TransactionDetailRowChangeEvent(CType(e.Row,TransactionDetailRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveTransactionDetailRow(ByVal row As TransactionDetailRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
