''' <summary>
''' The options read from the GLExport root element of a batch. The export flags can be changed
''' afterwards to record which sections were asked for.
''' </summary>
Public Class GLExportInfo
    ''' <summary>
    ''' All nine flags are positional Booleans, so two swapped arguments still compile; callers must
    ''' pass them in the same order as the properties below.
    ''' </summary>
    Public Sub New(ByVal oCogsOption As Boolean, ByVal oSalesTaxOption As Boolean, ByVal oSalesTaxGroupsOption As Boolean, ByVal oInventoryPostOption As Boolean,
                   ByVal oExpenseAsBillOption As Boolean, ByVal oExpenseSummaryOption As Boolean, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean,
                   ByVal oExportInventory As Boolean, ByVal oGLBatchID As String)
        ' Values are stored exactly as given with no checks, so a Nothing or empty batch ID is
        ' kept as it is.
        CogsOption = oCogsOption
        SalesTaxOption = oSalesTaxOption
        SalesTaxGroupsOption = oSalesTaxGroupsOption
        InventoryPostOption = oInventoryPostOption
        ExpenseAsBillOption = oExpenseAsBillOption
        ExpenseSummaryOption = oExpenseSummaryOption
        ExportInvoices = oExportInvoices
        ExportExpenses = oExportExpenses
        ExportInventory = oExportInventory
        GLBatchID = oGLBatchID
    End Sub

    ''' <summary>
    ''' These six options stay fixed once constructed; only the three Export flags below can change
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property CogsOption As Boolean
    Public ReadOnly Property SalesTaxOption As Boolean
    Public ReadOnly Property SalesTaxGroupsOption As Boolean
    Public ReadOnly Property InventoryPostOption As Boolean
    Public ReadOnly Property ExpenseAsBillOption As Boolean
    Public ReadOnly Property ExpenseSummaryOption As Boolean
    Public Property ExportInvoices As Boolean
    Public Property ExportExpenses As Boolean
    Public Property ExportInventory As Boolean
    Public ReadOnly Property GLBatchID As String
End Class
