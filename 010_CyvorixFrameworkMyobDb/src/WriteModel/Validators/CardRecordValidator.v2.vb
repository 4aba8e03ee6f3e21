' Checks card-related records before they are written. Each class implements IMyobRecordValidator
' through IsValidRecord and ErrorDescription. The first group accepts only records from four card
' import tables. It requires at least one of the fixed fields CoLastName, CardID or RecordID to
' hold a non-empty value. The second group applies the same at-least-one rule to records of any
' table, using three column names given to its constructor, after confirming each column is in the
' record's schema. In both groups a misused validator throws ArgumentException, while an empty
' identity returns False and leaves the reason in ErrorDescription.
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Utilities

Namespace WriteModel.Validators


  ''' <summary>
  ''' ComVisible(False) keeps the class out of any COM type library the assembly exports, so only
  ''' .NET callers can reach it.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordValidator140 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Holds the message from the last failed check. It starts as Nothing and is assigned only in
    ''' the False branch of IsValidRecord, so a later passing call does not clear it.
    ''' </summary>
    Private _ErrorDescription As String

    ''' <summary>
    ''' Table names that IsValidRecord accepts. A record whose table name matches none of these four
    ''' causes an ArgumentException rather than a False result.
    ''' </summary>
    Private _ValidTables As String() = { _
       "Import_Customer_Cards", "Import_Employee_Cards", "Import_Personal_Cards", "Import_Supplier_Cards" _
      }

    ''' <summary>
    ''' Read this right after IsValidRecord returns False. After a True result it may still show an
    ''' earlier failure's text, or Nothing if no call has failed yet.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Runs two checks in order: first that the record comes from a card table (throws if not),
    ''' then that at least one identifying field is filled (returns False if not). A Nothing
    ''' argument, or a record whose Table is Nothing, fails on the first member access with a
    ''' NullReferenceException.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      Dim isValidTable As Boolean = False
      ' Linear scan over the four names. For a record from Import_Supplier_Cards the match is
      ' found on the fourth pass. Any other name falls through with isValidTable still False.
      For Each validTable As String In _ValidTables

        ' The VB = operator on strings follows the project's Option Compare setting, so whether
        ' letter case must match depends on that setting.
        If value.Table.TableName = validTable Then
          isValidTable = True
          ' Leaving at the first match is enough because only a yes/no answer is needed, not which
          ' table matched.
          Exit For
        End If

      Next

      If Not isValidTable Then
        ' Throwing instead of returning False separates a caller passing the wrong kind of record
        ' from a card record whose data is incomplete. ErrorDescription is left untouched on this
        ' path.
        Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only card field records are allowed for the CardRecordValidator.")
      End If

      ' Each AndAlso tests Value for Nothing first, so ValueAsString is read only when a value
      ' exists, and OrElse stops at the first field that passes. Example: CoLastName empty, CardID
      ' Nothing and RecordID set gives False, False, True, so the record is accepted. The three
      ' names are read through the record's indexer with no schema check, unlike the transaction
      ' validators further down.
      If ((value("CoLastName").Value IsNot Nothing AndAlso value("CoLastName").ValueAsString <> String.Empty)) _
      OrElse ((value("CardID").Value IsNot Nothing AndAlso value("CardID").ValueAsString <> String.Empty)) _
      OrElse ((value("RecordID").Value IsNot Nothing AndAlso value("RecordID").ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Reached only when all three fields are Nothing or empty strings. The message is fixed
        ' and does not name the table that was checked.
        _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
        Return False
      End If
    End Function
  End Class


  ''' <summary>
  ''' Same table list, rule and messages as the class above. A change to the accepted tables or
  ''' identifying fields has to be repeated in each copy of this body to keep them in step.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordValidator135 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Stays Nothing until a record fails the field check, then keeps that message across later
    ''' calls on the same instance.
    ''' </summary>
    Private _ErrorDescription As String

    ''' <summary>
    ''' One array per validator instance, created when the object is built. IsValidRecord only reads
    ''' it.
    ''' </summary>
    Private _ValidTables As String() = { _
       "Import_Customer_Cards", "Import_Employee_Cards", "Import_Personal_Cards", "Import_Supplier_Cards" _
      }

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' The result depends only on the record and the fixed table list. The one state the call
    ''' changes is _ErrorDescription, and only when it returns False.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      Dim isValidTable As Boolean = False
      For Each validTable As String In _ValidTables

        ' A match on any one of the four card tables is enough. Customer, employee, personal and
        ' supplier records all go through the same field rule below.
        If value.Table.TableName = validTable Then
          isValidTable = True
          Exit For
        End If

      Next

      If Not isValidTable Then
        ' The message quotes the record's actual table name so the caller can see which non-card
        ' table was passed in.
        Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only card field records are allowed for the CardRecordValidator.")
      End If

      ' Only an exact String.Empty comparison is made. A ValueAsString of a single space therefore
      ' counts as set and the record passes.
      If ((value("CoLastName").Value IsNot Nothing AndAlso value("CoLastName").ValueAsString <> String.Empty)) _
      OrElse ((value("CardID").Value IsNot Nothing AndAlso value("CardID").ValueAsString <> String.Empty)) _
      OrElse ((value("RecordID").Value IsNot Nothing AndAlso value("RecordID").ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' The one place in this class that assigns the description. A caller that ignores the
        ' False result loses nothing else.
        _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
        Return False
      End If
    End Function
  End Class


  ''' <summary>
  ''' Body identical to the card validators above. The accepted tables and the three field names are
  ''' fixed in code rather than passed in.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordValidator125 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Shared by IsValidRecord, which writes it, and ErrorDescription, which reads it. Using one
    ''' instance from several threads can mix messages from different records.
    ''' </summary>
    Private _ErrorDescription As String

    ''' <summary>
    ''' Order of the names affects only how many comparisons run before a match, not the result.
    ''' </summary>
    Private _ValidTables As String() = { _
       "Import_Customer_Cards", "Import_Employee_Cards", "Import_Personal_Cards", "Import_Supplier_Cards" _
      }

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Validation is all-or-nothing for the record: there is no partial result or list of faults,
    ''' only True, False with one message, or an exception.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      Dim isValidTable As Boolean = False
      For Each validTable As String In _ValidTables

        If value.Table.TableName = validTable Then
          isValidTable = True
          Exit For
        End If

      Next

      ' The table check comes first so the field names below are only read from records of a card
      ' table.
      If Not isValidTable Then
        Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only card field records are allowed for the CardRecordValidator.")
      End If

      ' The fields are tested in the order CoLastName, CardID, RecordID. The first one that is
      ' non-Nothing and non-empty ends the test.
      If ((value("CoLastName").Value IsNot Nothing AndAlso value("CoLastName").ValueAsString <> String.Empty)) _
      OrElse ((value("CardID").Value IsNot Nothing AndAlso value("CardID").ValueAsString <> String.Empty)) _
      OrElse ((value("RecordID").Value IsNot Nothing AndAlso value("RecordID").ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Both Value being Nothing and ValueAsString being empty lead here. The message does not
        ' say which of the two applied to each field.
        _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
        Return False
      End If
    End Function
  End Class


  ''' <summary>
  ''' Another copy of the card validator body, with the same four tables, the same three fields and
  ''' the same messages.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordValidator124 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Never reset by IsValidRecord at the start of a call, so its value reflects the most recent
    ''' False result, not the current call.
    ''' </summary>
    Private _ErrorDescription As String

    Private _ValidTables As String() = { _
       "Import_Customer_Cards", "Import_Employee_Cards", "Import_Personal_Cards", "Import_Supplier_Cards" _
      }

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Example: a record from Import_Employee_Cards with only CardID set passes the table loop at
    ''' its second pass, fails the CoLastName clause, passes the CardID clause, and returns True
    ''' without reading RecordID.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      Dim isValidTable As Boolean = False
      For Each validTable As String In _ValidTables

        If value.Table.TableName = validTable Then
          isValidTable = True
          Exit For
        End If

      Next

      ' Reached only when no name matched. The loop sets isValidTable only on a match and never
      ' resets it to False.
      If Not isValidTable Then
        Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only card field records are allowed for the CardRecordValidator.")
      End If

      ' A record from a valid table with all three fields empty falls through every OrElse clause
      ' to the Else branch.
      If ((value("CoLastName").Value IsNot Nothing AndAlso value("CoLastName").ValueAsString <> String.Empty)) _
      OrElse ((value("CardID").Value IsNot Nothing AndAlso value("CardID").ValueAsString <> String.Empty)) _
      OrElse ((value("RecordID").Value IsNot Nothing AndAlso value("RecordID").ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
        Return False
      End If
    End Function
  End Class


  ''' <summary>
  ''' Card validator with the same behaviour as the other copies in this group: the table must be
  ''' one of the four card tables and one identifying field must be filled.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordValidator130 : Implements IMyobRecordValidator

    Private _ErrorDescription As String

    ''' <summary>
    ''' Fixed at construction and private, so the accepted tables cannot be changed from outside for
    ''' this class.
    ''' </summary>
    Private _ValidTables As String() = { _
       "Import_Customer_Cards", "Import_Employee_Cards", "Import_Personal_Cards", "Import_Supplier_Cards" _
      }

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Throws for a record from another table. Returns False with a message when CoLastName, CardID
    ''' and RecordID are all empty. Returns True otherwise.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      Dim isValidTable As Boolean = False
      For Each validTable As String In _ValidTables

        If value.Table.TableName = validTable Then
          isValidTable = True
          Exit For
        End If

      Next

      If Not isValidTable Then
        Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only card field records are allowed for the CardRecordValidator.")
      End If

      ' Value and ValueAsString are each looked up again for every test, so a field is read
      ' through the indexer up to twice.
      If ((value("CoLastName").Value IsNot Nothing AndAlso value("CoLastName").ValueAsString <> String.Empty)) _
      OrElse ((value("CardID").Value IsNot Nothing AndAlso value("CardID").ValueAsString <> String.Empty)) _
      OrElse ((value("RecordID").Value IsNot Nothing AndAlso value("RecordID").ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Assigned just before returning False, so a caller that checks ErrorDescription after a
        ' False result sees this text.
        _ErrorDescription = "CoLastName, CardID and RecordID fields were all empty. Either a CoLastName, CardID or a RecordID must be set."
        Return False
      End If
    End Function
  End Class
End Namespace

Namespace WriteModel.Validators

#Region " CardRecordOnTransactionValidator (MYOB V11) "
  ''' <remarks>This is a different validator designed to ensure that there is a valid header record (CoLastName, CardID or RecordID) on the transactions table for the card fields to ensure the transaction doesn't affect any other cards.</remarks>
  <System.Runtime.InteropServices.ComVisible(False)> _
Public Class CardRecordOnTransactionValidator140 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Column checked in place of the fixed CoLastName field. The constructor sets it once and
    ''' nothing changes it afterwards, so one instance checks one column layout.
    ''' </summary>
    Private _CoLastNameColumnName As String

    ''' <summary>
    ''' Column checked in place of the fixed CardID field. It is also quoted in the missing-column
    ''' exception and in the failure message.
    ''' </summary>
    Private _CardIdColumnName As String

    ''' <summary>
    ''' Column checked in place of the fixed RecordID field. It is third in both the schema checks
    ''' and the field test.
    ''' </summary>
    Private _RecordIdColumnName As String

    ''' <summary>
    ''' Nothing until a record has all three configured columns empty. It is not cleared by later
    ''' passing calls.
    ''' </summary>
    Private _ErrorDescription As String

    ''' <summary>
    ''' Stores the three column names as given. Nothing is checked here, so a wrong name surfaces
    ''' only when IsValidRecord throws for a record lacking that column.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Unlike the card validators, no table name is checked. Any record is accepted for testing as
    ''' long as its schema has all three configured columns.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      ' The columns are checked in constructor order. If two are missing, the exception names the
      ' first of them, for example the CoLastName column before the CardID column.
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' The same at-least-one rule as the card validators, applied to the configured columns.
      ' Example: if only the RecordID column holds a value, the first two clauses fail and the
      ' third returns True.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Placeholder {0} gets the table name and {1} to {3} get the three column names in
        ' constructor order, so the message shows which columns were examined.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

  ''' <summary>
  ''' Same constructor, schema checks and field rule as the transaction validator above. Only the
  ''' column names given at construction vary what it checks.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordOnTransactionValidator135 : Implements IMyobRecordValidator

    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' The three arguments are kept in these fields for the life of the instance. Passing them in a
    ''' different order changes only the wording of messages, not the pass/fail result.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' The schema checks run before any field is read, so the indexer is only used with names known
    ''' to be in the record's schema.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' A record passes if any one configured column is neither Nothing nor an empty string. Which
      ' one passed is not reported.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' The table name comes from the record itself, so one instance reused on different tables
        ' reports the table that actually failed.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

  ''' <summary>
  ''' Transaction validator with no class remarks of its own. Its code matches the documented
  ''' variants: it takes configurable column names and throws on a missing column.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
Public Class CardRecordOnTransactionValidator125 : Implements IMyobRecordValidator

    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' No defaults are supplied, so every instance must be built with all three column names.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Exceptions mark a schema that does not fit the configured names. A False result marks a
    ''' header record whose identifying columns are all empty.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' Example: CoLastName column "" and CardID column Nothing fail their clauses, and the
      ' RecordID column then decides the result.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Only assigned on the False path, so ErrorDescription keeps this text until another
        ' record fails.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

  ''' <remarks>This is a different validator designed to ensure that there is a valid header record (CoLastName, CardID or RecordID) on the transactions table for the card fields to ensure the transaction doesn't affect any other cards.</remarks>
  <System.Runtime.InteropServices.ComVisible(False)> _
Public Class CardRecordOnTransactionValidator124 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Fields hold column names, not values. The values are read fresh from each record passed to
    ''' IsValidRecord.
    ''' </summary>
    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' The constructor is the only way to set the column names, so changing the checked columns
    ''' means creating a new instance.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Three exceptions can arise before any value is examined, one for each configured column
    ''' absent from the record's schema.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' Short-circuiting means later columns are not read once an earlier one is found set.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' The message lists all three configured columns, even though each of them was found
        ' empty, so a reader sees the full set that must be filled.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

#End Region

End Namespace

Namespace WriteModel.Validators

#Region " CardRecordOnTransactionValidator (MYOB V10) "
  ''' <remarks>This is a different validator designed to ensure that there is a valid header record (CoLastName, CardID or RecordID) on the transactions table for the card fields to ensure the transaction doesn't affect any other cards.</remarks>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordOnTransactionValidator130 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Column-name fields work as in the other transaction validators. They are set once by the
    ''' constructor and read by IsValidRecord.
    ''' </summary>
    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' Argument order sets which name appears in each missing-column exception and in which slot of
    ''' the failure message.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Schema checks, then the field test: a record from any table is judged only by the three
    ''' configured columns.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' Whitespace-only values pass, because only Nothing and an exact empty string are rejected.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' {0} is filled from the record's table, {1} to {3} from the stored column names.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

#End Region

#Region " CardRecordOnTransactionValidator (MYOB V9) "
  ''' <remarks>This is a different validator designed to ensure that there is a valid header record (CoLastName, CardID or RecordID) on the transactions table for the card fields to ensure the transaction doesn't affect any other cards.</remarks>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordOnTransactionValidator111 : Implements IMyobRecordValidator

    ''' <summary>
    ''' First of the stored column names, checked first both for presence in the schema and for a
    ''' value.
    ''' </summary>
    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' Keeps the three names unchanged. No trimming or case change is applied before they are used
    ''' to look up the schema.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Throws for a missing column before touching ErrorDescription, so a previous failure message
    ''' survives an exception.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' Returns True at the first configured column that is set. The Else branch runs only when
      ' all three are empty.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' The text is built fresh on each failure, so it always names the current record's table.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

#End Region

#Region " CardRecordOnTransactionValidator (MYOB V8) "
  ''' <remarks>This is a different validator designed to ensure that there is a valid header record (CoLastName, CardID or RecordID) on the transactions table for the card fields to ensure the transaction doesn't affect any other cards.</remarks>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class CardRecordOnTransactionValidator104 : Implements IMyobRecordValidator

    ''' <summary>
    ''' Same fields as the other transaction validators. The three names decide what this instance
    ''' checks.
    ''' </summary>
    Private _CoLastNameColumnName As String

    Private _CardIdColumnName As String

    Private _RecordIdColumnName As String

    Private _ErrorDescription As String

    ''' <summary>
    ''' Assigns the names without checking them. Validation of the names is left to the schema
    ''' lookups at call time.
    ''' </summary>
    Public Sub New(ByVal coLastNameColumnName As String, ByVal cardIdColumnName As String, ByVal recordIdColumnName As String)
      _CoLastNameColumnName = coLastNameColumnName
      _CardIdColumnName = cardIdColumnName
      _RecordIdColumnName = recordIdColumnName
    End Sub

    Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
      Get
        Return _ErrorDescription
      End Get
    End Property

    ''' <summary>
    ''' Each of the three schema checks throws ArgumentException, in the fixed order CoLastName
    ''' column, CardID column, RecordID column.
    ''' </summary>
    Public Function IsValidRecord(ByVal value As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
      If Not value.Schema.Contains(_CoLastNameColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CoLastName column '" & _CoLastNameColumnName & "'.")
      End If

      If Not value.Schema.Contains(_CardIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find CardID column '" & _CardIdColumnName & "'.")
      End If

      If Not value.Schema.Contains(_RecordIdColumnName) Then
        Throw New ArgumentException("Unable to validate card record fields on transaction for table '" & value.Table.TableName & "', cannot find RecordID column '" & _RecordIdColumnName & "'.")
      End If

      ' At least one configured column must hold a non-empty value for True. Example: only the
      ' CoLastName column set means the first clause passes and the rest are skipped.
      If ((value(_CoLastNameColumnName).Value IsNot Nothing AndAlso value(_CoLastNameColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_CardIdColumnName).Value IsNot Nothing AndAlso value(_CardIdColumnName).ValueAsString <> String.Empty)) _
      OrElse ((value(_RecordIdColumnName).Value IsNot Nothing AndAlso value(_RecordIdColumnName).ValueAsString <> String.Empty)) _
      Then

        Return True
      Else

        ' Reached only when all three configured columns are Nothing or empty. It is the only
        ' assignment of the description in this class.
        _ErrorDescription = String.Format("All card record fields were empty on the '{0}' table. One of the following fields must be set on the header record: '{1}', '{2}', '{3}'.", value.Table.TableName, _CoLastNameColumnName, _CardIdColumnName, _RecordIdColumnName)
        Return False
      End If
    End Function
  End Class

#End Region

End Namespace
