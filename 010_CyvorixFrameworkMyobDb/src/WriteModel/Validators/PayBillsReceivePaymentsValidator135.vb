' Validates pay-bills and receive-payments records. The table name must match one of two accepted
' names, or ArgumentException is thrown. After that, CardRecordOnTransactionValidator135, given
' "CoLastName", "CardID" and "RecordID", decides both the Boolean result and the text exposed
' through ErrorDescription.
Namespace WriteModel.Validators
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class PayBillsReceivePaymentsValidator135
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables As String() = {"Import_Pay_Bills", "Import_Receive_Payments"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim ValidTable As Boolean = False
        ' The first match ends the search; no match leaves ValidTable False and leads to the
        ' throw.
        For Each ValidTableName As String In _ValidTables
            If value.Table.TableName = ValidTableName Then
                ValidTable = True
                Exit For
            End If
        Next
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & _
              "'. Only Pay Bills or Receive Payments records are allowed for the " & _
              Me.GetType.Name & ".")
        End If
        Dim cardRecordValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator135("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        ' Refreshed on every call that reaches the card check, so old failure text does not
        ' outlive a later pass.
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
End Namespace
