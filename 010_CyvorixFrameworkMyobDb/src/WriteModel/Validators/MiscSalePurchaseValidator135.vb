' Validates miscellaneous sale and purchase records in two steps. First it rejects, by exception,
' any record from another table. It then returns whatever CardRecordOnTransactionValidator135
' decides for the card columns "CoLastName", "CardID" and "RecordID", copying that validator's
' ErrorDescription.
Namespace WriteModel.Validators
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator135
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables As String() = {"Import_Miscellaneous_Sales", "Import_Miscellaneous_Purchases"}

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
        ' Reached when neither table name matched; _ErrorDescription is not updated here.
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        Dim cardRecordValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator135("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        ' Taken from the delegate after each completed check, pass or fail.
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
End Namespace
