' Holds five validators for miscellaneous sale and purchase records. Each one checks that the
' record comes from one of two accepted tables, then passes the whole record to a
' CardRecordOnTransactionValidator built with "CoLastName", "CardID" and "RecordID". None of them
' reads line items or item numbers, so the result and ErrorDescription are exactly what the card
' validator reports. A record from any other table raises ArgumentException, and the message names
' the validator class through Me.GetType.Name.
Namespace WriteModel.Validators
''' <summary>
''' Accepts miscellaneous sales and purchases only and delegates the card check to
''' CardRecordOnTransactionValidator125.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator125
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    ''' <summary>
    ''' Either name is accepted. The order only affects which comparison ends the loop first.
    ''' </summary>
    Private _ValidTables As String() = {"Import_Miscellaneous_Sales", "Import_Miscellaneous_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        ' Stays False unless value.Table.TableName equals an entry in _ValidTables. For example, a
        ' record from "Import_Item_Sales" matches neither entry and reaches the throw.
        Dim ValidTable As Boolean = False
        For Each ValidTableName As String In _ValidTables
            If value.Table.TableName = ValidTableName Then
                ValidTable = True
                Exit For
            End If
        Next
        ' Throwing, rather than returning False, separates a record of the wrong kind from one
        ' that fails validation. _ErrorDescription is not touched on this path, so it keeps the
        ' previous call's text.
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        ' A new card validator is created per call, so the only state that survives between
        ' records is this class's _ErrorDescription.
        Dim cardRecordValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator125("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        ' Overwritten after every completed card check, so after a call that does not throw,
        ' ErrorDescription matches the card validator's own description.
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class

''' <summary>
''' Same table rule and flow as the class above, but the card check goes through
''' CardRecordOnTransactionValidator124.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator124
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
        ' Me.GetType.Name puts this class's name into the message, so the same text pattern
        ' identifies which validator refused the table.
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        Dim cardRecordValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
''' <summary>
''' Same table rule as the others in this file. Its card check is performed by
''' CardRecordOnTransactionValidator124, the same delegate type that MiscSalePurchaseValidator124
''' uses.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator130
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
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        ' Built with the 124 delegate type, so this class's results and messages follow that
        ' validator's rules.
        Dim cardRecordValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class
''' <summary>
''' Same flow, with the card check handed to CardRecordOnTransactionValidator111.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator111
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
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        ' The three column names are passed positionally, so their order must match what the
        ' delegate's constructor expects.
        Dim cardRecordValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator111("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class

''' <summary>
''' Same flow, with the card check handed to CardRecordOnTransactionValidator104.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class MiscSalePurchaseValidator104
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
        If ValidTable = False Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only " & _
              "Miscellaneous Sale and Purchase records are allowed for the " & Me.GetType.Name & ".")
        End If
        ' The whole record, not a single column, is passed on, so the delegate reads whatever
        ' fields it needs itself.
        Dim cardRecordValidator As IMyobRecordValidator = New CardRecordOnTransactionValidator104("CoLastName", "CardID", "RecordID")
        Dim RetVal As Boolean = cardRecordValidator.IsValidRecord(value)
        _ErrorDescription = cardRecordValidator.ErrorDescription
        Return RetVal
    End Function

End Class

End Namespace
