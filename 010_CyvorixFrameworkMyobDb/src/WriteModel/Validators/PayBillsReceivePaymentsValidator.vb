' Holds four validators for pay-bills and receive-payments records. Each confirms that the
' record's table is one of those two names, throwing ArgumentException otherwise. It then returns
' the verdict of a newly created CardRecordOnTransactionValidator, constructed with "CoLastName",
' "CardID" and "RecordID". Each also mirrors that validator's ErrorDescription. Nothing beyond the
' table name and the delegated card check is inspected.
Namespace WriteModel.Validators
''' <summary>
''' Pay Bills and Receive Payments only, with the card check handled by
''' CardRecordOnTransactionValidator124.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class PayBillsReceivePaymentsValidator124
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables As String() = {"Import_Pay_Bills", "Import_Receive_Payments"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        ' Becomes True only when value.Table.TableName equals "Import_Pay_Bills" or
        ' "Import_Receive_Payments". A record from "Import_Miscellaneous_Sales", for instance,
        ' leaves it False.
        Dim ValidTable As Boolean = False
        For Each ValidTableName As String In _ValidTables
            If value.Table.TableName = ValidTableName Then
                ValidTable = True
                Exit For
            End If
        Next
        ' An exception, not a False result, signals that the wrong kind of record was passed.
        ' _ErrorDescription keeps the previous call's text on this path.
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & _
              "'. Only Pay Bills or Receive Payments records are allowed for the " & _
              Me.GetType.Name & ".")
        End If
        ' A new delegate per call keeps records independent; only _ErrorDescription carries over
        ' between calls.
        Dim cardRecordValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        ' Refreshed after every completed card check, so after a call that does not throw, it
        ' matches the delegate's description.
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
''' <summary>
''' Same table rule as the class above. Its card check also goes through
''' CardRecordOnTransactionValidator124.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class PayBillsReceivePaymentsValidator130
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
        ' Uses the 124 delegate type, so the outcome for this class follows that validator's
        ' checks.
        Dim cardRecordValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
''' <summary>
''' Same flow, with the card check handed to CardRecordOnTransactionValidator111.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class PayBillsReceivePaymentsValidator111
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
        ' The column names are passed positionally and must stay in the order the delegate's
        ' constructor expects.
        Dim cardRecordValidator As IMyobRecordValidator = _
            New CardRecordOnTransactionValidator111("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
''' <summary>
''' Same flow, with the card check handed to CardRecordOnTransactionValidator104.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class PayBillsReceivePaymentsValidator104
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
            New CardRecordOnTransactionValidator104("CoLastName", "CardID", "RecordID")
        ' The entire record goes to the delegate, which reads the card columns itself.
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
End Namespace
