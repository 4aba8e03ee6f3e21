Partial Public Class PSAInventory
    Inherits Global.System.Data.DataSet

    Partial Public Class PurchaseDetailDataTable
        Inherits Global.System.Data.TypedTableBase(Of PurchaseDetailRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property QuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuantity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ItemPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemPrice
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property GLEntryRecIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGLEntryRecID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property GLTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGLTypeID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property GLItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGLItemID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ItemTypeXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemTypeXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property InventoryXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property CogsXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCogsXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SalesDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalesDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property MemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMemo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property TaxNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxNote
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property IsValidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsValid
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property JobNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJobNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ItemNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ErrorMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorMessage
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property CurrencyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property UomNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUomName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property PriceLevelXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLevelXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property LocationXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocationXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property UomScheduleXrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUomScheduleXref
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property VendorAccountNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVendorAccountNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property TaxCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property VendorNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVendorNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SubCatDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubCatDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SerializedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialized
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property DropshippedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDropshipped
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SerialNumbersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialNumbers
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property LineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property MYOBTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMYOBTax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Default Public ReadOnly Property Item(ByVal index As Integer) As PurchaseDetailRow
            Get
                Return CType(Me.Rows(index), PurchaseDetailRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event PurchaseDetailRowChanging As PurchaseDetailRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event PurchaseDetailRowChanged As PurchaseDetailRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event PurchaseDetailRowDeleting As PurchaseDetailRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event PurchaseDetailRowDeleted As PurchaseDetailRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Sub AddPurchaseDetailRow(ByVal row As PurchaseDetailRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Function AddPurchaseDetailRow( _
                    ByVal parentPurchaseTransactionRowByPurchaseTransaction_PurchaseDetail As PurchaseTransactionRow, _
                    ByVal DocumentNumber As String, _
                    ByVal DocumentDate As Date, _
                    ByVal AccountNumber As String, _
                    ByVal _Class As String, _
                    ByVal Cost As Decimal, _
                    ByVal CostAccountNumber As String, _
                    ByVal InventoryAccountNumber As String, _
                    ByVal SalesCode As String, _
                    ByVal Taxable As Boolean, _
                    ByVal ItemID As String, _
                    ByVal Quantity As Decimal, _
                    ByVal ItemPrice As Decimal, _
                    ByVal Total As Decimal, _
                    ByVal Description As String, _
                    ByVal GLEntryRecID As String, _
                    ByVal GLTypeID As String, _
                    ByVal GLItemID As String, _
                    ByVal ItemTypeXref As String, _
                    ByVal InventoryXref As String, _
                    ByVal CogsXref As String, _
                    ByVal SalesDescription As String, _
                    ByVal Memo As String, _
                    ByVal TaxNote As String, _
                    ByVal IsValid As Boolean, _
                    ByVal JobNumber As String, _
                    ByVal ItemNumber As String, _
                    ByVal Location As String, _
                    ByVal ErrorMessage As String, _
                    ByVal CurrencyID As String, _
                    ByVal ItemDescription As String, _
                    ByVal UomName As String, _
                    ByVal PriceLevelXref As String, _
                    ByVal LocationXref As String, _
                    ByVal UomScheduleXref As String, _
                    ByVal VendorAccountNumber As String, _
                    ByVal TaxCode As String, _
                    ByVal VendorNumber As String, _
                    ByVal SubCatDescription As String, _
                    ByVal Serialized As Boolean, _
                    ByVal Dropshipped As Boolean, _
                    ByVal SerialNumbers As String, _
                    ByVal LineNumber As Integer, _
                    ByVal MYOBTax As Decimal) As PurchaseDetailRow
            Dim rowPurchaseDetailRow As PurchaseDetailRow = CType(Me.NewRow, PurchaseDetailRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, DocumentNumber, DocumentDate, AccountNumber, _Class, Cost, CostAccountNumber, InventoryAccountNumber, SalesCode, Taxable, ItemID, Quantity, ItemPrice, Total, Description, GLEntryRecID, GLTypeID, GLItemID, ItemTypeXref, InventoryXref, CogsXref, SalesDescription, Memo, TaxNote, IsValid, JobNumber, ItemNumber, Location, ErrorMessage, CurrencyID, ItemDescription, UomName, PriceLevelXref, LocationXref, UomScheduleXref, VendorAccountNumber, TaxCode, VendorNumber, SubCatDescription, Serialized, Dropshipped, SerialNumbers, LineNumber, MYOBTax}
            If (Not (parentPurchaseTransactionRowByPurchaseTransaction_PurchaseDetail) Is Nothing) Then
                columnValuesArray(0) = parentPurchaseTransactionRowByPurchaseTransaction_PurchaseDetail(0)
            End If
            rowPurchaseDetailRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPurchaseDetailRow)
            Return rowPurchaseDetailRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PurchaseDetailDataTable = CType(MyBase.Clone, PurchaseDetailDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PurchaseDetailDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub InitVars()
            Me.columnPurchaseID = MyBase.Columns("PurchaseID")
            Me.columnDocumentNumber = MyBase.Columns("DocumentNumber")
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
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnGLEntryRecID = MyBase.Columns("GLEntryRecID")
            Me.columnGLTypeID = MyBase.Columns("GLTypeID")
            Me.columnGLItemID = MyBase.Columns("GLItemID")
            Me.columnItemTypeXref = MyBase.Columns("ItemTypeXref")
            Me.columnInventoryXref = MyBase.Columns("InventoryXref")
            Me.columnCogsXref = MyBase.Columns("CogsXref")
            Me.columnSalesDescription = MyBase.Columns("SalesDescription")
            Me.columnMemo = MyBase.Columns("Memo")
            Me.columnTaxNote = MyBase.Columns("TaxNote")
            Me.columnIsValid = MyBase.Columns("IsValid")
            Me.columnJobNumber = MyBase.Columns("JobNumber")
            Me.columnItemNumber = MyBase.Columns("ItemNumber")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnErrorMessage = MyBase.Columns("ErrorMessage")
            Me.columnCurrencyID = MyBase.Columns("CurrencyID")
            Me.columnItemDescription = MyBase.Columns("ItemDescription")
            Me.columnUomName = MyBase.Columns("UomName")
            Me.columnPriceLevelXref = MyBase.Columns("PriceLevelXref")
            Me.columnLocationXref = MyBase.Columns("LocationXref")
            Me.columnUomScheduleXref = MyBase.Columns("UomScheduleXref")
            Me.columnVendorAccountNumber = MyBase.Columns("VendorAccountNumber")
            Me.columnTaxCode = MyBase.Columns("TaxCode")
            Me.columnVendorNumber = MyBase.Columns("VendorNumber")
            Me.columnSubCatDescription = MyBase.Columns("SubCatDescription")
            Me.columnSerialized = MyBase.Columns("Serialized")
            Me.columnDropshipped = MyBase.Columns("Dropshipped")
            Me.columnSerialNumbers = MyBase.Columns("SerialNumbers")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnMYOBTax = MyBase.Columns("MYOBTax")
            Me.columnMYOBExTaxTotal = MyBase.Columns("MYOBExTaxTotal")
            Me.columnMYOBExTaxPrice = MyBase.Columns("MYOBExTaxPrice")
            Me.columnMYOBIncTaxTotal = MyBase.Columns("MYOBIncTaxTotal")
            Me.columnMYOBIncTaxPrice = MyBase.Columns("MYOBIncTaxPrice")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Private Sub InitClass()
            Me.columnPurchaseID = New Global.System.Data.DataColumn("PurchaseID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseID)
            Me.columnDocumentNumber = New Global.System.Data.DataColumn("DocumentNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentNumber)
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
            Me.columnMemo = New Global.System.Data.DataColumn("Memo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo)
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
            Me.columnCurrencyID = New Global.System.Data.DataColumn("CurrencyID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyID)
            Me.columnItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemDescription)
            Me.columnUomName = New Global.System.Data.DataColumn("UomName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUomName)
            Me.columnPriceLevelXref = New Global.System.Data.DataColumn("PriceLevelXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriceLevelXref)
            Me.columnLocationXref = New Global.System.Data.DataColumn("LocationXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocationXref)
            Me.columnUomScheduleXref = New Global.System.Data.DataColumn("UomScheduleXref", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUomScheduleXref)
            Me.columnVendorAccountNumber = New Global.System.Data.DataColumn("VendorAccountNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVendorAccountNumber)
            Me.columnTaxCode = New Global.System.Data.DataColumn("TaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxCode)
            Me.columnVendorNumber = New Global.System.Data.DataColumn("VendorNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVendorNumber)
            Me.columnSubCatDescription = New Global.System.Data.DataColumn("SubCatDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubCatDescription)
            Me.columnSerialized = New Global.System.Data.DataColumn("Serialized", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialized)
            Me.columnDropshipped = New Global.System.Data.DataColumn("Dropshipped", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDropshipped)
            Me.columnSerialNumbers = New Global.System.Data.DataColumn("SerialNumbers", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialNumbers)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnMYOBTax = New Global.System.Data.DataColumn("MYOBTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBTax)
            Me.columnMYOBExTaxTotal = New Global.System.Data.DataColumn("MYOBExTaxTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBExTaxTotal)
            Me.columnMYOBExTaxPrice = New Global.System.Data.DataColumn("MYOBExTaxPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBExTaxPrice)
            Me.columnMYOBIncTaxTotal = New Global.System.Data.DataColumn("MYOBIncTaxTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBIncTaxTotal)
            Me.columnMYOBIncTaxPrice = New Global.System.Data.DataColumn("MYOBIncTaxPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMYOBIncTaxPrice)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function NewPurchaseDetailRow() As PurchaseDetailRow
            Return CType(Me.NewRow, PurchaseDetailRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PurchaseDetailRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PurchaseDetailRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent PurchaseDetailRowChanged(Me, New PurchaseDetailRowChangeEvent(CType(e.Row, PurchaseDetailRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent PurchaseDetailRowChanging(Me, New PurchaseDetailRowChangeEvent(CType(e.Row, PurchaseDetailRow), e.Action))
        End Sub

    End Class

End Class
