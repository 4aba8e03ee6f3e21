' Validates professional sale and purchase records. Any record not from
' "Import_Professional_Sales" or "Import_Professional_Purchases" raises ArgumentException.
' Otherwise the result comes from a new CardRecordOnTransactionValidator140 built with
' "CoLastName", "CardID" and "RecordID", whose ErrorDescription is copied here.
Namespace WriteModel.Validators
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator140
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables As String() = {"Import_Professional_Sales", "Import_Professional_Purchases"}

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
        ' Thrown before _ErrorDescription is touched, so the previous message stays in place.
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & _
              "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        ' The variable holds a CardRecordOnTransactionValidator140, the same delegate type the
        ' other 140 validators use.
        Dim CardRecordNonTransactionValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator140("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = CardRecordNonTransactionValidator.IsValidRecord(value)
        _ErrorDescription = CardRecordNonTransactionValidator.ErrorDescription
        Return RetVal
    End Function

End Class
End Namespace
