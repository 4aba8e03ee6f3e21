' Checks MYOB import records, with one validator class per record kind and number suffix, each
' implementing IMyobRecordValidator. Every IsValidRecord first matches the record's
' Table.TableName against a fixed list filled in the constructor. A mismatch throws
' ArgumentException, so a record of the wrong kind is treated as a caller error rather than as an
' invalid record. Content checks then return True or False, and after a False result the caller
' reads the reason from ErrorDescription. Card validators test identifying fields themselves, and
' contact log validators hand the content check to a CardRecordOnTransactionValidator with a
' matching suffix. Item sale and purchase validators test ItemNumber on the record and its lines,
' and from suffix 104 on they also delegate to such a validator.
Namespace WriteModel.Validators

#Region "Cards"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CardRecordValidator85
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Written only when IsValidRecord returns False. A later successful call leaves it
        ''' unchanged, so it describes the current record only right after a False result, and it is
        ''' Nothing until the first failure.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        ''' <summary>
        ''' IsValidRecord returns only a Boolean, so the caller reads this afterwards to learn why
        ''' the most recent check failed.
        ''' </summary>
        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' An upper bound of 3 gives four slots, one for each card table name. The array is
        ''' allocated when the instance is created, before the constructor body fills it.
        ''' </summary>
        Private _ValidTables(3) As String

        ''' <summary>
        ''' Fills the accepted table names. IsValidRecord compares against whatever these slots
        ''' hold, so adding a card table means both enlarging the array bound and adding an
        ''' assignment here.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Customer_Cards"
            _ValidTables(1) = "Import_Employee_Cards"
            _ValidTables(2) = "Import_Personal_Cards"
            _ValidTables(3) = "Import_Supplier_Cards"
        End Sub

        ''' <summary>
        ''' Passes when CoLastName or CardID holds a non-empty value. It throws instead of returning
        ''' False when the record comes from a table outside _ValidTables, so callers must route
        ''' only card records here.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            ' The linear scan stops at the first equal name. A record from Import_Supplier_Cards
            ' matches only on the fourth and last pass.
            For Each tableName As String In _ValidTables
                ' This is VB string equality, so whether the match is case sensitive follows the
                ' Option Compare setting in effect.
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                ' The message embeds the actual table name, so the caller can see which record
                ' kind was passed by mistake.
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only card field records are allowed for the CardRecordValidator.")
            End If

            ' A field counts as set only if its Value is not Nothing and its string form is not
            ' empty. AndAlso skips ValueAsString when Value is Nothing, and OrElse skips the
            ' CardID test once CoLastName passes. For example, CoLastName "" with CardID "C001"
            ' passes on the second test, while a record with both Values Nothing fails.
            If (Not value("CoLastName").Value Is Nothing AndAlso Not value("CoLastName").ValueAsString = String.Empty) OrElse _
               (Not value("CardID").Value Is Nothing AndAlso Not value("CardID").ValueAsString = String.Empty) Then
                Return True
            Else
                ' Set before returning False, so ErrorDescription explains this failure rather
                ' than an earlier one.
                _ErrorDescription = "CoLastName and CardID fields were both empty. Either a CoLastName or a CardID must be set."
                Return False
            End If

        End Function

#End Region

    End Class


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CardRecordValidator104
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Follows the same write-on-failure rule: it is left unchanged by a True result.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Holds the same four card table names as the other card validators, with an upper bound
        ''' of 3.
        ''' </summary>
        Private _ValidTables(3) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Customer_Cards"
            _ValidTables(1) = "Import_Employee_Cards"
            _ValidTables(2) = "Import_Personal_Cards"
            _ValidTables(3) = "Import_Supplier_Cards"
        End Sub

        ''' <summary>
        ''' Extends the two-field rule with RecordID, so any one of CoLastName, CardID or RecordID
        ''' being non-empty is enough. A record from a non-card table still throws rather than
        ''' returning False.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            ' Stops on the first matching name. No match leaves isValidTable False, which triggers
            ' the exception below.
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only card field records are allowed for the CardRecordValidator.")
            End If

            ' Three tests are joined by OrElse, evaluated left to right, and evaluation stops at
            ' the first field that is set. A record with only RecordID "42" reaches the third test
            ' and passes. One whose three Values are all Nothing or all render as empty strings
            ' fails.
            If (Not value("CoLastName").Value Is Nothing AndAlso Not value("CoLastName").ValueAsString = String.Empty) OrElse _
               (Not value("CardID").Value Is Nothing AndAlso Not value("CardID").ValueAsString = String.Empty) OrElse _
               (Not value("RecordID").Value Is Nothing AndAlso Not value("RecordID").ValueAsString = String.Empty) Then
                Return True
            Else
                ' This is the only place the description is written in this class, so it always
                ' names all three fields.
                _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
                Return False
            End If


        End Function

#End Region

    End Class
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CardRecordValidator111
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Written only on failure, as in the other card validators.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' The same four card table names again, so the table check matches CardRecordValidator104.
        ''' </summary>
        Private _ValidTables(3) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Customer_Cards"
            _ValidTables(1) = "Import_Employee_Cards"
            _ValidTables(2) = "Import_Personal_Cards"
            _ValidTables(3) = "Import_Supplier_Cards"
        End Sub

        ''' <summary>
        ''' The table list, exception, three-field rule and message are identical to those of
        ''' CardRecordValidator104; the two classes differ only in name.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only card field records are allowed for the CardRecordValidator.")
            End If

            ' A non-empty value in any one of CoLastName, CardID or RecordID is enough. Nothing
            ' and an empty ValueAsString are both treated as unset.
            If (Not value("CoLastName").Value Is Nothing AndAlso Not value("CoLastName").ValueAsString = String.Empty) OrElse _
               (Not value("CardID").Value Is Nothing AndAlso Not value("CardID").ValueAsString = String.Empty) OrElse _
               (Not value("RecordID").Value Is Nothing AndAlso Not value("RecordID").ValueAsString = String.Empty) Then
                Return True
            Else
                ' Reached only when all three tests fail, so the message lists every field that
                ' was checked.
                _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
                Return False
            End If


        End Function

#End Region

    End Class

#End Region

#Region "Contact Log"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator111
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Unlike the card validators, this is overwritten on every call that passes the table
        ''' check. It copies the delegate's description whether the result is True or False.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' An upper bound of 0 gives a single slot, so only Import_Contact_Log is accepted.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Checks the table itself, then leaves the content rule to a
        ''' CardRecordOnTransactionValidator111 created on each call. The outcome is exactly that
        ''' validator's result.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            ' With one entry, the loop runs at most once.
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                ' A wrong table throws before any delegate is created, so _ErrorDescription keeps
                ' its previous value.
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' The field names passed are CoLastName, CardID and CardRecordID. Unlike the item
            ' validators, the third name is CardRecordID rather than RecordID. A fresh instance on
            ' each call carries no state from earlier records.
            Dim validator As New CardRecordOnTransactionValidator111("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied even on success, so this validator's ErrorDescription always mirrors the
            ' delegate's latest call.
            _ErrorDescription = validator.ErrorDescription
            ' The delegate's result is returned unchanged.
            Return isValid
        End Function

#End Region

    End Class


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator125
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Overwritten with the delegate's description on every call that gets past the table
        ''' check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' A single slot holding Import_Contact_Log.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Identical to ContactLogValidator111 except that the delegate is
        ''' CardRecordOnTransactionValidator125.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                ' Thrown before delegation, so a wrong table never reaches the delegate.
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' Uses the contact log field names, with CardRecordID as the third.
            Dim validator As New CardRecordOnTransactionValidator125("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' The copy is unconditional, so a True result also replaces any earlier failure text.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator124
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Mirrors the delegate's description after each call that passes the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' A single slot holding Import_Contact_Log.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Identical to ContactLogValidator111 except that the delegate is
        ''' CardRecordOnTransactionValidator124.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' A new delegate is built on each call and given CoLastName, CardID and CardRecordID.
            Dim validator As New CardRecordOnTransactionValidator124("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes, keeping ErrorDescription in step with the delegate.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator130
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Mirrors the delegate's description after each call that passes the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' A single slot holding Import_Contact_Log.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Identical to ContactLogValidator111 except that the delegate is
        ''' CardRecordOnTransactionValidator130.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' Uses the same three field names as the other contact log validators.
            Dim validator As New CardRecordOnTransactionValidator130("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator135
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Mirrors the delegate's description after each call that passes the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' A single slot holding Import_Contact_Log.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Identical to ContactLogValidator111 except that the delegate is
        ''' CardRecordOnTransactionValidator135.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' A new delegate is built on each call and given CoLastName, CardID and CardRecordID.
            Dim validator As New CardRecordOnTransactionValidator135("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContactLogValidator140
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Mirrors the delegate's description after each call that passes the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' A single slot holding Import_Contact_Log.
        ''' </summary>
        Private _ValidTables(0) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Contact_Log"
        End Sub

        ''' <summary>
        ''' Identical to ContactLogValidator111 except that the delegate is
        ''' CardRecordOnTransactionValidator140.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only contact log records are allowed for the ContactLogValidator.")
            End If

            ' Uses the same three field names as the other contact log validators.
            Dim validator As New CardRecordOnTransactionValidator140("CoLastName", "CardID", "CardRecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

#End Region

#Region "Item Purchases/Sales"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator85
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Written only on failure, so it is left unchanged after a True result.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' An upper bound of 1 gives two slots, one for purchases and one for sales.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' Requires ItemNumber on the record itself and on each record in LineItems. This class
        ''' does no card-field check, unlike the later item validators.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                ' A table outside the two item tables throws rather than returning False.
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' OrElse reads ValueAsString only when Value is not Nothing. A record-level ItemNumber
            ' of "" fails here before any line is examined.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' Stops at the first line with a blank ItemNumber. For lines with ItemNumbers
                ' "A1", "" and "B2", it returns False on the second and never reads the third. An
                ' empty LineItems collection passes once the record-level check does.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
                ' Reached only when the record and every line carry an ItemNumber.
                Return True
            End If

        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator104
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Holds the item failure text when an ItemNumber is blank; otherwise it is overwritten by
        ''' the delegate's description.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Two slots, holding the purchase and sale table names.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' Runs in two stages: ItemNumber on the record and its lines, then a check by
        ''' CardRecordOnTransactionValidator104. A False result in the first stage returns at once
        ''' and skips the delegate.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' The record-level ItemNumber is tested before any line, so a blank here returns False
            ' whatever the lines hold.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' Returns on the first line with a blank ItemNumber. Otherwise control falls out
                ' of the If and continues to the delegate.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
            End If

            ' Reached only when every ItemNumber is set. The field names passed are CoLastName,
            ' CardID and RecordID.
            Dim validator As New CardRecordOnTransactionValidator104("CoLastName", "CardID", "RecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Replaces _ErrorDescription on every path that reaches here, so no text from an
            ' earlier item failure survives a call that passes the item checks.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator111
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Holds either the item failure text or the delegate's description from the latest call
        ''' that passed the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Two slots, holding the purchase and sale table names.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' The same two-stage check as ItemSalePurchaseValidator104, with
        ''' CardRecordOnTransactionValidator111 as the delegate.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' A blank record-level ItemNumber fails before the lines or the delegate are reached.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' Each line is itself a MyobRecord, indexed by field name in the same way as the
                ' record.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
            End If

            ' Built only after all ItemNumbers pass, with CoLastName, CardID and RecordID as the
            ' field names.
            Dim validator As New CardRecordOnTransactionValidator111("CoLastName", "CardID", "RecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' The copy is unconditional, so a True result clears any earlier item failure text.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator124
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Holds either the item failure text or the delegate's description from the latest call
        ''' that passed the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Two slots, holding the purchase and sale table names.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' The same two-stage check as ItemSalePurchaseValidator104, with
        ''' CardRecordOnTransactionValidator124 as the delegate.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' Nothing and an empty string form are both treated as a missing ItemNumber.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' An empty LineItems collection adds no failures, so control goes straight to the
                ' delegate.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
            End If

            ' Built only after all ItemNumbers pass, with CoLastName, CardID and RecordID as the
            ' field names.
            Dim validator As New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator130
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Holds either the item failure text or the delegate's description from the latest call
        ''' that passed the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Two slots, holding the purchase and sale table names.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' Follows the same two-stage pattern as the other item validators from suffix 104 on:
        ''' ItemNumber checks first, then delegation.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' A blank record-level ItemNumber returns False before any line is read.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' Returns on the first line with a blank ItemNumber.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
            End If

            Dim validator As New CardRecordOnTransactionValidator124("CoLastName", "CardID", "RecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validator to ensure all fields that are expected to be not empty are not empty.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ItemSalePurchaseValidator125
        Implements IMyobRecordValidator

        ''' <summary>
        ''' Holds either the item failure text or the delegate's description from the latest call
        ''' that passed the table check.
        ''' </summary>
        Private _ErrorDescription As String

#Region " IMyobRecordValidator Implementation "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

        ''' <summary>
        ''' Two slots, holding the purchase and sale table names.
        ''' </summary>
        Private _ValidTables(1) As String

        Public Sub New()
            MyBase.New()
            _ValidTables(0) = "Import_Item_Purchases"
            _ValidTables(1) = "Import_Item_Sales"
        End Sub

        ''' <summary>
        ''' The same two-stage check as ItemSalePurchaseValidator104, with
        ''' CardRecordOnTransactionValidator125 as the delegate.
        ''' </summary>
        Public Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            Dim isValidTable As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    isValidTable = True
                    Exit For
                End If
            Next
            If Not isValidTable Then
                Throw New ArgumentException("Myob record is from table type '" + value.Table.TableName + "'. Only item sale and purchase records are allowed for the ItemSalePurchaseValidator.")
            End If

            ' A blank record-level ItemNumber returns False before any line is read.
            If (value("ItemNumber").Value Is Nothing OrElse value("ItemNumber").ValueAsString = String.Empty) Then
                _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                Return False
            Else
                ' Returns on the first line with a blank ItemNumber. Otherwise control continues
                ' to the delegate.
                For Each line As MyobRecord In value.LineItems
                    If (line("ItemNumber").Value Is Nothing OrElse line("ItemNumber").ValueAsString = String.Empty) Then
                        _ErrorDescription = "The ItemNumber field was blank on a line item. All line items must have an Item Number set."
                        Return False
                    End If
                Next
            End If

            ' Built only after all ItemNumbers pass, with CoLastName, CardID and RecordID as the
            ' field names.
            Dim validator As New CardRecordOnTransactionValidator125("CoLastName", "CardID", "RecordID")
            Dim isValid As Boolean = validator.IsValidRecord(value)
            ' Copied on both outcomes, so ErrorDescription mirrors the delegate after any call
            ' that passes the item checks.
            _ErrorDescription = validator.ErrorDescription
            Return isValid
        End Function

#End Region

    End Class

#End Region

End Namespace
