' The typed data set behind the payment-term mapping grid (no folder holds it): one table,
' PaymentTermMapping, pairing a PSA payment term name with a MYOB payment term number.
<System.ComponentModel.DesignerCategory("code")>
Public Class dsPaymentTermMapping
    Inherits System.Data.DataSet

    ''' <summary>
    ''' The constructor adds the only table, so PaymentTermMapping is present on every instance from
    ''' the start.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsPaymentTermMapping"
        Tables.Add(New PaymentTermMappingDataTable)
    End Sub

    Public ReadOnly Property PaymentTermMapping As PaymentTermMappingDataTable
        Get
            ' The table is looked up by the name "PaymentTermMapping", which must stay equal to
            ' the name passed to the DataTable base constructor.
            Return CType(Tables("PaymentTermMapping"), PaymentTermMappingDataTable)
        End Get
    End Property

    Public Class PaymentTermMappingDataTable
        Inherits System.Data.DataTable

        Public Sub New()
            MyBase.New("PaymentTermMapping")
            ' These column names are the keys the row properties index by, so renaming a column
            ' here needs the same change in PaymentTermMappingRow.
            Columns.Add("CWPaymentTermName", GetType(String))
            Columns.Add("MYOBPaymentTermName", GetType(String))
        End Sub

        Public Function NewPaymentTermMappingRow() As PaymentTermMappingRow
            ' NewRow builds its row through NewRowFromBuilder, so this cast to
            ' PaymentTermMappingRow succeeds.
            Return CType(NewRow(), PaymentTermMappingRow)
        End Function

        Public Sub AddPaymentTermMappingRow(ByVal row As PaymentTermMappingRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' DataTable calls this override, together with GetRowType, for every row it creates, which
        ''' makes each row of this table typed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New PaymentTermMappingRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(PaymentTermMappingRow)
        End Function
    End Class

    Public Class PaymentTermMappingRow
        Inherits System.Data.DataRow

        Friend Sub New(ByVal builder As System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property CWPaymentTermName As String
            Get
                ' CStr throws on DBNull, and a new row holds DBNull in both columns until they are
                ' set.
                Return CStr(Me("CWPaymentTermName"))
            End Get
            Set(value As String)
                Me("CWPaymentTermName") = value
            End Set
        End Property

        Public Property MYOBPaymentTermName As String
            Get
                Return CStr(Me("MYOBPaymentTermName"))
            End Get
            Set(value As String)
                Me("MYOBPaymentTermName") = value
            End Set
        End Property
    End Class

End Class
