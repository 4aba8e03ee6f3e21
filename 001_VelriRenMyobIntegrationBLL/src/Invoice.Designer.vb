' Typed data set of the MYOB sales that have customer payments: filled by MyobImport.RetrieveInvoices, shown in the payments grid.
Partial Public Class Invoice
    Inherits Global.System.Data.DataSet

    Private ReadOnly _tableInvoice As InvoiceDataTable

    Public Sub New()
        MyBase.New("Invoice")
        _tableInvoice = New InvoiceDataTable()
        Me.Tables.Add(_tableInvoice)
    End Sub

    Public ReadOnly Property _Invoice() As InvoiceDataTable
        Get
            Return _tableInvoice
        End Get
    End Property

    Public Class InvoiceDataTable
        Inherits Global.System.Data.TypedTableBase(Of InvoiceRow)

        Public Sub New()
            Me.TableName = "Invoice"
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("InvoiceNumber", GetType(String))
            Me.Columns.Add("Date", GetType(Date))
            Me.Columns.Add("TotalLines", GetType(Double))
            Me.Columns.Add("TaxExclusiveFreight", GetType(Double))
            Me.Columns.Add("TaxInclusiveFreight", GetType(Double))
            Me.Columns.Add("TotalTax", GetType(Double))
            Me.Columns.Add("TotalPaid", GetType(Double))
            Me.Columns.Add("Outstanding", GetType(Double))
            Me.Columns.Add("Company", GetType(String))
            Me.Columns.Add("LastPaymentDate", GetType(Date))
            Me.Columns.Add("ErrorMessage", GetType(String))
            Me.Columns.Add("IsValid", GetType(Boolean))
            Me.Columns.Add("Credit", GetType(Double))
            Me.Columns.Add("TotalToApply", GetType(Double))
        End Sub

        Public Function AddInvoiceRow(ByVal ID As Integer, ByVal InvoiceNumber As String, ByVal _Date As Date, ByVal TotalLines As Double,
                                      ByVal TaxExclusiveFreight As Double, ByVal TaxInclusiveFreight As Double, ByVal TotalTax As Double,
                                      ByVal TotalPaid As Double, ByVal Outstanding As Double, ByVal Company As String, ByVal LastPaymentDate As Date,
                                      ByVal ErrorMessage As String, ByVal IsValid As Boolean, ByVal Credit As Double, ByVal TotalToApply As Double) As InvoiceRow
            Dim row As InvoiceRow = CType(Me.NewRow(), InvoiceRow)
            row.ItemArray = New Object() {ID, InvoiceNumber, _Date, TotalLines, TaxExclusiveFreight, TaxInclusiveFreight, TotalTax,
                                          TotalPaid, Outstanding, Company, LastPaymentDate, ErrorMessage, IsValid, Credit, TotalToApply}
            Me.Rows.Add(row)
            Return row
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New InvoiceRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(InvoiceRow)
        End Function
    End Class

    Public Class InvoiceRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As Integer
            Get
                Return CType(Me("ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ID") = value
            End Set
        End Property

        Public Property InvoiceNumber() As String
            Get
                Return CType(Me("InvoiceNumber"), String)
            End Get
            Set(ByVal value As String)
                Me("InvoiceNumber") = value
            End Set
        End Property

        Public Property LastPaymentDate() As Date
            Get
                Return CType(Me("LastPaymentDate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("LastPaymentDate") = value
            End Set
        End Property

        Public Property ErrorMessage() As String
            Get
                Return CType(Me("ErrorMessage"), String)
            End Get
            Set(ByVal value As String)
                Me("ErrorMessage") = value
            End Set
        End Property

        Public Property IsValid() As Boolean
            Get
                Return CType(Me("IsValid"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsValid") = value
            End Set
        End Property

        Public Property TotalToApply() As Double
            Get
                Return CType(Me("TotalToApply"), Double)
            End Get
            Set(ByVal value As Double)
                Me("TotalToApply") = value
            End Set
        End Property
    End Class

End Class
