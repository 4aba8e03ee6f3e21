''' <summary>
''' Builds reversing purchase adjustment values, deriving the unit cost by dividing the given cost
''' by the sign-flipped quantity. As with invoices, the total is negative only when quantity times
''' cost is, and the cost ends non-negative. A line without an item ID becomes one unit costed at
''' the total's size.
''' </summary>
Public Class AdjustingPurchaseQuantity
    Private _Quantity As Decimal = 0.0
    Private _ItemCost As Decimal = 0.0
    Private _Total As Decimal = 0.0

    Public Sub New(oRecordItemID As String, oQuantity As Decimal, oCost As Decimal, oTotal As Decimal)

        If oRecordItemID <> String.Empty Then

            _Quantity = oQuantity * -1

            ' A zero quantity skips the division, which would throw for Decimal, and keeps the
            ' cost as given.
            If _Quantity <> 0 Then
                _ItemCost = oCost / _Quantity
            Else
                _ItemCost = oCost
            End If

            _Total = Math.Abs(oTotal)

            'Total should have the same sign as sum of Quantity * Cost
            If _Quantity * _ItemCost < 0 Then
                _Total = _Total * -1
            End If

            If _ItemCost < 0 Then
                _Quantity = _Quantity * -1
                _ItemCost = _ItemCost * -1
            End If


        Else

            _Total = oTotal * -1
            If oTotal < 0 Then

                _Quantity = 1
                _ItemCost = oTotal * -1

            Else

                _Quantity = -1
                _ItemCost = oTotal

            End If

        End If

    End Sub

    Public ReadOnly Property Quantity() As Decimal
        Get
            Return _Quantity
        End Get
    End Property

    Public ReadOnly Property ItemCost() As Decimal
        Get
            Return _ItemCost
        End Get
    End Property

    Public ReadOnly Property Total() As Decimal
        Get
            Return _Total
        End Get
    End Property

End Class
