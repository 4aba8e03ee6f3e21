' Checks that a MyobRecord comes from an expected import table before it is accepted, with one
' class per numbered variant for three record families: professional sales and purchases, receive
' and spend money, and service sales and purchases. Each IsValidRecord first matches
' value.Table.TableName against the instance's two-entry _ValidTables array and throws
' ArgumentException when nothing matches. The sale and purchase classes then build a fresh
' numbered CardRecordOnTransactionValidator with "CoLastName", "CardID" and "RecordID", return its
' verdict and copy its ErrorDescription. The receive and spend money classes accept every record
' that passes the table check. Call IsValidRecord before reading ErrorDescription, because the
' property only reports the field that the last call set.
Imports System.Runtime.InteropServices

Namespace WriteModel.Validators
#Region "MyobRecord Validators"
#Region "17: Professional Sale And Purchase Validators"
''' <summary>
''' ComVisible(False) keeps this class out of COM type exposure even if the assembly as a whole is
''' COM-visible. The class checks professional sale and purchase records and then hands them to the
''' 135 card-on-transaction check.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator135
    Implements IMyobRecordValidator
    ''' <summary>
    ''' Holds Nothing until the first call of IsValidRecord. After that it holds whatever the inner
    ''' validator reported on the last call that got past the table check. A call that throws leaves
    ''' the earlier text in place.
    ''' </summary>
    Private _ErrorDescription As String
    ''' <summary>
    ''' Each instance builds its own copy of this array. The loop below only tests membership, so
    ''' the order of the entries only decides which match ends the scan early.
    ''' </summary>
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    ''' <summary>
    ''' Reads the shared field without computing anything. Before any call it returns Nothing, and
    ''' after a rejected table it still returns the text from the previous record.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Example: for a record whose table is "Import_Professional_Purchases", the first comparison
    ''' fails, the second matches, the loop exits and the card check runs. A record from
    ''' "Import_Service_Sales" matches neither entry and throws. If value is Nothing, reading
    ''' value.Table raises NullReferenceException before any check.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator135 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        ' Linear scan of the two entries using the VB = string comparison. Exit For stops at the
        ' first hit, so isValidTable only ever moves from False to True.
        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        ' A wrong table is treated as a caller error and throws instead of returning False. The
        ' message uses Me.GetType().Name, so it names the runtime class of the instance.
        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' A new inner validator is created on every call, so nothing from earlier records carries
        ' over inside it. The same three names are passed in every sale and purchase class in this
        ' file.
        validator = New CardRecordOnTransactionValidator135("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        ' The text is copied after the call whether the result is True or False, so
        ' ErrorDescription always mirrors what the inner validator said about this record.
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Same flow as the 135 class for professional sales and purchases, except the card check comes
''' from CardRecordOnTransactionValidator125.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator125
    Implements IMyobRecordValidator
    ''' <summary>
    ''' Set only at the end of a call that passes the table check. An ArgumentException leaves the
    ''' value from the previous record.
    ''' </summary>
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' The table check runs before the inner validator is built, so a record from a foreign table
    ''' never reaches CardRecordOnTransactionValidator125.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator125 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' A fresh instance per record, so the verdict depends only on this value and the three
        ' names given.
        validator = New CardRecordOnTransactionValidator125("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Professional sale and purchase variant that delegates its card check to
''' CardRecordOnTransactionValidator124.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator124
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Returns the result of the inner validator unchanged. This class adds no checks of its own
    ''' beyond the table name.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator124 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        ' Example: a record from "Import_Receive_Money" fails both comparisons, so isValidTable
        ' stays False and this line throws before _ErrorDescription is touched.
        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Professional sale and purchase variant numbered 130. Like its siblings, it gates on the same two
''' professional tables before running a card check.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator130
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' The flow matches the other professional classes: table membership first, then a freshly
    ''' built card validator whose result and text are passed straight through.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator124 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        ' Copied after the inner call returns, so reading ErrorDescription before calling
        ' IsValidRecord gives Nothing rather than this text.
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Professional sale and purchase variant that uses CardRecordOnTransactionValidator111 for the
''' card check.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator111
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Only two table names are accepted. Any other TableName, including an empty one, falls
    ''' through the loop and throws.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator111 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator111("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Professional sale and purchase variant that uses CardRecordOnTransactionValidator104 for the
''' card check.
''' </summary>
<ComVisible(False)> _
Public Class ProfessionalSalePurchaseValidator104
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Professional_Sales", "Import_Professional_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Control runs in a fixed order: scan the table names, throw on a miss, build the inner
    ''' validator, call it, copy its text, return its result.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator104 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Professional Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' Built with the same three names as the other numbered variants. Only the class of the
        ' inner validator differs between them.
        validator = New CardRecordOnTransactionValidator104("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
#End Region
#Region "11: ReceiveSpendMoney Validators"
''' <summary>
''' Receive and spend money variant numbered 140. Passing the table check is the whole validation,
''' with no card check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator140
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    ''' <summary>
    ''' A different pair of table names from the sale and purchase classes, so a record valid there
    ''' throws here.
    ''' </summary>
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Example: a record from "Import_Spend_Money" misses the first entry, matches the second and
    ''' returns True. A record from "Import_Service_Sales" throws.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        ' The error message for a miss names receive and spend money records and the runtime class
        ' name.
        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' Reset on every accepted call, so after any successful call ErrorDescription returns an
        ' empty string instead of Nothing.
        _ErrorDescription = String.Empty
        ' Reaching this point means the table matched. No other field of the record is inspected,
        ' so the result here is always True.
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 135. It behaves the same as the 140 class: a table
''' gate, then unconditional acceptance.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator135
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' If value is Nothing, reading value.Table raises NullReferenceException before the table
    ''' scan.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        _ErrorDescription = String.Empty
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 125, with a table-only check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator125
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' The only possible outcomes are True, an ArgumentException for a foreign table, or an
    ''' exception from reading value.Table.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        _ErrorDescription = String.Empty
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 124, with a table-only check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator124
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' Because this is the only assignment in the class, the property is Nothing before the
        ' first successful call and empty after it.
        _ErrorDescription = String.Empty
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 130, with a table-only check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator130
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        _ErrorDescription = String.Empty
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 111, with a table-only check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator111
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        _ErrorDescription = String.Empty
        Return True
    End Function
End Class
''' <summary>
''' Receive and spend money variant numbered 104, with a table-only check.
''' </summary>
<ComVisible(False)> _
Public Class ReceiveSpendMoneyValidator104
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Receive_Money", "Import_Spend_Money"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Receive Money or Spend Money records are allowed for the " & Me.GetType().Name & ".")
        End If

        _ErrorDescription = String.Empty
        ' Always True once the table name has matched one of the two entries.
        Return True
    End Function
End Class
#End Region
#Region "16: Service Sale And Purchase Validators"
''' <summary>
''' Service sale and purchase variant numbered 140. It gates on the two service tables and then
''' delegates to CardRecordOnTransactionValidator140.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator140
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    ''' <summary>
    ''' Professional and money tables are absent from this list, so records from them throw here.
    ''' </summary>
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Example: a record from "Import_Service_Sales" matches the first entry and goes to the card
    ''' check. A record from "Import_Professional_Sales" throws.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator140 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator140("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        ' The inner text replaces the field on every accepted call, including calls that return
        ' True.
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Service sale and purchase variant that uses CardRecordOnTransactionValidator135.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator135
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator135 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        ' A thrown ArgumentException skips the inner validator, so ErrorDescription keeps the text
        ' from the previous record.
        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator135("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Service sale and purchase variant that uses CardRecordOnTransactionValidator125.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator125
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator125 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        ' A fresh inner validator for each record, so results of earlier calls cannot affect this
        ' one.
        validator = New CardRecordOnTransactionValidator125("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Service sale and purchase variant that uses CardRecordOnTransactionValidator124.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator124
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator124 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Service sale and purchase variant numbered 130, with the same table gate and pass-through of the
''' card check result.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator130
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator124 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        Return result
    End Function
End Class
''' <summary>
''' Service sale and purchase variant that uses CardRecordOnTransactionValidator111.
''' </summary>
<ComVisible(False)> _
Public Class ServiceSalePurchaseValidator111
    Implements IMyobRecordValidator
    Private _ErrorDescription As String
    Private _ValidTables() As String = {"Import_Service_Sales", "Import_Service_Purchases"}

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
        Get
            Return _ErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Follows the same order as every sale and purchase class here: table scan, throw on a miss,
    ''' inner check, copy the text, return the result.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
        Dim validator As CardRecordOnTransactionValidator111 = Nothing
        Dim result As Boolean
        Dim isValidTable As Boolean = False

        For Each validTable As String In _ValidTables
            If value.Table.TableName = validTable Then
                isValidTable = True
                Exit For
            End If
        Next

        If Not isValidTable Then
            Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only Service Sale and Purchase records are allowed for the " & Me.GetType().Name & ".")
        End If

        validator = New CardRecordOnTransactionValidator111("CoLastName", "CardID", "RecordID")
        result = validator.IsValidRecord(value)
        _ErrorDescription = validator.ErrorDescription

        ' Returns the inner verdict unchanged. This class only adds the table gate.
        Return result
    End Function
End Class
#End Region
#End Region

End Namespace
