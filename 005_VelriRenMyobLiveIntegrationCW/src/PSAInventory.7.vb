Partial Public Class PSAInventory
    Partial Public Class PurchaseDetailRow
        ''' <summary>A freight line (GL type "PF") is carried on its purchase as the freight amount, not as a line.</summary>
        Public ReadOnly Property IsFreightPurchaseLine As Boolean
            Get
                Return GLTypeID = "PF"
            End Get
        End Property
    End Class
End Class
