''' <summary>
''' Turns an invoice line into reversing adjustment values: the quantity's sign flips, the total is
''' negative only when quantity times price is, and the price ends non-negative. A line without an
''' item ID, including a Nothing ID since VB's &lt;&gt; treats Nothing as equal to String.Empty,
''' becomes one unit priced at the total's size with the total's sign reversed.
''' </summary>
Public Class AdjustingInvoiceQuantity
    Private _Quantity As Decimal = 0.0
    Private _ItemPrice As Decimal = 0.0
    Private _Total As Decimal = 0.0

    Public Sub New(oRecordItemID As String, oQuantity As Decimal, oItemPrice As Decimal, oTotal As Decimal)

        If oRecordItemID <> String.Empty Then

            _Quantity = oQuantity * -1
            _ItemPrice = oItemPrice
            _Total = Math.Abs(oTotal)

            'Total should have the same sign as sum of Quantity * Price
            If _Quantity * ItemPrice() < 0 Then
                _Total = _Total * -1
            End If

            ' Example: quantity 3, price -10, total 30 gives -3, -10, 30 above, then 3, 10, 30
            ' here; negating both keeps their product's sign, so the total's sign still matches.
            If _ItemPrice < 0 Then
                _Quantity = _Quantity * -1
                _ItemPrice = _ItemPrice * -1
            End If
                
        Else

            _Total = oTotal * -1
            If oTotal < 0 Then

                _Quantity = 1
                _ItemPrice = oTotal * -1

            ElseIf oTotal > 0 Then

                _Quantity = -1
                _ItemPrice = oTotal

            Else

                _Quantity = 0
                _ItemPrice = oTotal

            End If

        End If

    End Sub

    Public ReadOnly Property Quantity() As Decimal
        Get
            Return _Quantity
        End Get
    End Property

    Public ReadOnly Property ItemPrice() As Decimal
        Get
            Return _ItemPrice
        End Get
    End Property

    Public ReadOnly Property Total() As Decimal
        Get
            Return _Total
        End Get
    End Property

End Class
