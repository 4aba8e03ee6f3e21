' Checks an item sale or item purchase record before it is written. The record's table must be one
' of two accepted names. The record itself and each of its line items must carry a non-empty
' ItemNumber. Only then is the card check handed to CardRecordOnTransactionValidator135. A wrong
' table raises an exception, while a failed check returns False and leaves a message in
' ErrorDescription.
Namespace WriteModel.Validators
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ItemSalePurchaseValidator135
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    ''' <summary>
    ''' Compared one by one against value.Table.TableName; the first match ends the search, and
    ''' matching neither name leads to the ArgumentException below.
    ''' </summary>
    Private _ValidTables As String() = {"Import_Item_Purchases", "Import_Item_Sales"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim ValidTable As Boolean = False
        For Each ValidTableName As String In _ValidTables
            If value.Table.TableName = ValidTableName Then
                ValidTable = True
                Exit For
            End If
        Next
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
        End If
        ' A Nothing value or one whose text is empty fails here before any line item is read, so
        ' the card validator is never built for such a record.
        If value.Column("ItemNumber").Value Is Nothing OrElse value.Column("ItemNumber").ValueAsString = String.Empty Then
            _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
            Return False
        End If
        ' An empty LineItems collection passes this loop untouched. The first blank line item
        ' returns False, leaving later ones unchecked.
        For Each lineItem As MyobRecord In value.LineItems
            If lineItem.Column("ItemNumber").Value Is Nothing OrElse lineItem.Column("ItemNumber").ValueAsString = String.Empty Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            End If
        Next
        Dim CardRecordOnTransactionValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator135("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = CardRecordOnTransactionValidator.IsValidRecord(value)
        _ErrorDescription = CardRecordOnTransactionValidator.ErrorDescription
        Return RetVal
    End Function

End Class
End Namespace
