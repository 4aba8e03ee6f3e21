''' <summary>
''' Carries one GL export batch between processing steps: its export info, the expense, invoice and
''' inventory datasets, and a combined invoices number. Every field starts as Nothing, and the
''' properties store and return values without any checks. A batch can therefore hold any subset of
''' these, and readers must test each one for Nothing before using it.
''' </summary>
Public Class Batch
    'GL/Batch Data
    Private _GLExportInfo As GLExportInfo = Nothing
    Private _ExpenseDataset As PSAExpense = Nothing
    Private _InvoiceDataset As PSAInvoice = Nothing
    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so an unset number can be told apart from a
    ''' blank one.
    ''' </summary>
    Private _CombinedInvoicesNumber As String = Nothing
    'Created for CW09880
    Private _InventoryDataset As PSAInventory = Nothing

    Public Property GLExportInfo() As GLExportInfo
        Get
            Return Me._GLExportInfo
        End Get
        Set(ByVal value As GLExportInfo)
            Me._GLExportInfo = value
        End Set
    End Property

    Public Property ExpenseDataset() As PSAExpense
        Get
            Return Me._ExpenseDataset
        End Get
        Set(ByVal value As PSAExpense)
            Me._ExpenseDataset = value
        End Set
    End Property

    Public Property InvoiceDataset() As PSAInvoice
        Get
            Return Me._InvoiceDataset
        End Get
        Set(ByVal value As PSAInvoice)
            Me._InvoiceDataset = value
        End Set
    End Property

    Public Property CombinedInvoicesNumber() As String
        Get
            Return Me._CombinedInvoicesNumber
        End Get
        Set(ByVal value As String)
            Me._CombinedInvoicesNumber = value
        End Set
    End Property

    'Created for CW09880
    Public Property InventoryDataset() As PSAInventory
        Get
            Return Me._InventoryDataset
        End Get
        Set(ByVal value As PSAInventory)
            Me._InventoryDataset = value
        End Set
    End Property
End Class
