' Holds the write-side schema and error model: metadata for each column, grouped into a typed
' collection tied to a table, and error entries grouped into their own typed collection. Both
' collections derive from CollectionBase and use its OnInsert, OnSet, OnRemove and OnValidate
' hooks to refuse any item whose runtime type is not exactly the element class, so subclasses are
' refused too. An error can point at the record in error, and clearing the error collection
' removes each record's link back to its error. Field equality rests on column index, table name
' and schema version, and the field collection's Equals and hash code build on that.
Imports System.Runtime.InteropServices
Imports Cyvorix.Framework.MyobDb.Common


Namespace WriteModel

#Region " AccountCodeMangler "
    ''' <summary>
    ''' This is a default field mangler. It strips out the '-' characters
    ''' that are part of the Myob Account Code. This could be used with just
    ''' the Account Primary Key, but could be used for Account Codes if
    ''' they need to be written to Myob.
    ''' </summary>
    ''' <remarks>Account codes are now integers, this class is now depricated.</remarks>
    <Obsolete("Account codes are now integers, this class is now depricated."), _
    ComVisible(False)> _
    Public Class AccountCodeMangler : Implements IMyobFieldMangler

#Region " Other events and methods "
        ''' <summary>
        ''' Every dash is removed, wherever it appears, so a value of "1-2345" comes back as
        ''' "12345".
        ''' </summary>
        Public Function MangleField(ByVal schema As MyobFieldInfo, ByVal value As [MyobItem]) As Object Implements IMyobFieldMangler.MangleField
            Return value.ValueAsString.Replace("-", String.Empty)
        End Function
#End Region

    End Class
#End Region

#Region " MyobError "
    ''' <summary>
    ''' This class represents an instance of an error generated during the reading/writing of data to/from Myob.
    ''' </summary>
    ''' <remarks>
    ''' This class is for information purposes only. Internally, Myob errors are represented by exceptions.
    ''' </remarks>
    <Serializable(), _
    Guid("B34DF0A3-4FFF-4696-A6A7-A8C07EA32AB2"), _
    ComVisible(True), _
    ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class MyobError

#Region " Private members "
        ''' <summary>
        ''' The type of error.
        ''' </summary>
        Private _Type As MyobErrorType

        ''' <summary>
        ''' This is not always set. See 3rd party Technical Reference, and
        ''' in particular the MAS.ERR file.
        ''' </summary>
        Private _Number As Integer

        ''' <summary>
        ''' This too is not always set, but is human-readable.
        ''' </summary>
        Private _Description As String

        ''' <summary>
        ''' This is the <see cref="MyobRecord"/> that holds the error. Not all errors will have
        ''' a record in error, so this may be null/nothing.
        ''' </summary>
        Private _Record As MyobRecord
#End Region

#Region " Constructors "
        ''' <summary>
        ''' Creates a new out-of-order error.
        ''' </summary>
        ''' <remarks>
        ''' This is only created with a default construtor so that later we can remove
        ''' the <see cref="CLSCompliantAttribute"/> attribute from the assembly.
        ''' And I didn't want to trogue (! :) ) around with the connection class to remove the parameterised constructor.
        ''' </remarks>
        Public Sub New()
            ' All four fields keep their defaults: the type's zero value, number 0, and Nothing
            ' for both the description and the record.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Creates a new <see cref="MyobError"/> object.
        ''' </summary>
        ''' <param name="type">The type of the error.</param>
        ''' <param name="number">The number of the error.</param>
        ''' <param name="description">The description of the error.</param>
        Public Sub New(ByVal type As MyobErrorType, ByVal number As Integer, ByVal description As String)
            Initialise(type, number, description, Nothing)
        End Sub

        ''' <summary>
        ''' Creates a new <see cref="MyobError"/> object.
        ''' </summary>
        ''' <param name="type">The type of the error.</param>
        ''' <param name="number">The number of the error.</param>
        ''' <param name="description">The description of the error.</param>
        ''' <param name="recordInError">The <see cref="MyobRecord"/> with the error.</param>
        Public Sub New(ByVal type As MyobErrorType, ByVal number As Integer, ByVal description As String, ByVal recordInError As MyobRecord)
            Initialise(type, number, description, recordInError)
        End Sub
#End Region

        ''' <summary>
        ''' Being public, this can overwrite all four fields of an existing instance, including one
        ''' made with the parameterless constructor.
        ''' </summary>
        Public Sub Initialise(ByVal type As MyobErrorType, ByVal number As Integer, ByVal description As String, ByVal recordInError As [MyobRecord])
            _Type = type
            _Number = number
            _Description = description
            _Record = recordInError
        End Sub

#Region " Properties "
        Public ReadOnly Property Type() As MyobErrorType
            Get
                Return _Type
            End Get
        End Property

        Public ReadOnly Property IsError() As Boolean
            Get
                ' The batch-commit variant counts as an error here, so callers testing IsError see
                ' both kinds.
                If _Type = MyobErrorType.Error OrElse _Type = MyobErrorType.BatchCommitError Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsOdbcError() As Boolean
            Get
                If _Type = MyobErrorType.OdbcError Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsWarning() As Boolean
            Get
                ' As with IsError, the batch-commit warning is grouped with the plain warning.
                If _Type = MyobErrorType.Warning OrElse _Type = MyobErrorType.BatchCommitWarning Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsValidation() As Boolean
            Get
                If _Type = MyobErrorType.Validation Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property Number() As Integer
            Get
                Return _Number
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _Description
            End Get
        End Property

        Public ReadOnly Property Record() As MyobRecord
            Get
                Return _Record
            End Get
        End Property
#End Region

#Region " Other events and methods "
        ''' <summary>
        ''' For example, an Error with number 5, description "Bad" and no record gives "MYOB Error
        ''' #5: Bad - No record associated with this error.".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strBldr As New System.Text.StringBuilder(512)

            If _Type = MyobErrorType.Error Then
                strBldr.Append("MYOB Error #")
            ElseIf _Type = MyobErrorType.Warning Then
                strBldr.Append("MYOB Warning #")
            ElseIf _Type = MyobErrorType.OdbcError Then
                strBldr.Append("MYOB Internal ODBC Error #")
            ElseIf _Type = MyobErrorType.Validation Then
                strBldr.Append("MYOB Validation: ")
            ElseIf _Type = MyobErrorType.BatchCommitError Then
                strBldr.Append("Batch Commit MYOB Error #")
            ElseIf _Type = MyobErrorType.BatchCommitWarning Then
                strBldr.Append("Batch Commit MYOB Warning #")
            Else
                ' Only the six types listed above can be formatted; any other value raises an
                ' exception rather than producing text.
                Throw New ApplicationException("Unexpected error type in MyobError.ToString(): " & _Type.ToString)
            End If

            ' Validation entries carry no meaningful number, so their text goes straight from the
            ' prefix to the description.
            If _Type <> MyobErrorType.Validation Then
                strBldr.Append(_Number)
                strBldr.Append(": ")
            End If
            strBldr.Append(_Description)
            If Not _Record Is Nothing Then
                strBldr.Append(" - Record Info: ")
                strBldr.Append(_Record.ToString)
                ' For a line of a multi-line table that is not the first line, the first line's
                ' details are appended as well, so the message identifies the whole transaction
                ' rather than one line.
                If _Record.Table.TableInfo.MultiLine AndAlso Not _Record.IsFirstMultiLineRecord AndAlso Not _Record.FirstMultiLineRecord Is Nothing Then
                    strBldr.Append(", Header Info -> ")
                    strBldr.Append(_Record.FirstMultiLineRecord.ToString)
                End If
            Else
                strBldr.Append(" - No record associated with this error")
            End If

            strBldr.Append(".")

            Return strBldr.ToString
        End Function

#End Region

    End Class
#End Region

#Region " MyobErrorCollection "
    ''' <summary>
    ''' A typed list of MyobError entries. Every change made through List passes the base class's
    ''' validation hooks, which accept only objects whose runtime type is exactly MyobError.
    ''' </summary>
    <Serializable(), _
    ClassInterface(ClassInterfaceType.AutoDual), _
    ComVisible(True), _
    Guid("76E7ED3A-339C-4678-88C3-E740C63F2C2A")> _
    Public Class MyobErrorCollection
        Inherits CollectionBase
        Implements ICloneable

#Region " Other events and methods "
        Default Property Item(ByVal index As Integer) As MyobError
            Get
                Return CType(List(index), MyobError)
            End Get
            Set(ByVal value As MyobError)
                ' Assigning through List, rather than InnerList, runs OnValidate and OnSet, so a
                ' wrong type is refused here.
                List(index) = value
            End Set
        End Property

        Public ReadOnly Property LastError() As MyobError
            Get
                ' An empty collection raises an exception instead of returning Nothing, so callers
                ' should check Count first.
                If InnerList.Count = 0 Then Throw New InvalidOperationException("Unable to get the last error: no error are in the error collection.")
                Return DirectCast(InnerList(InnerList.Count - 1), MyobError)
            End Get
        End Property

        Public Shadows Sub Add(ByVal err As MyobError)
            ' Going through List runs OnValidate and OnInsert; a Nothing argument reaches GetType
            ' inside those hooks.
            List.Add(err)
        End Sub

        Public Shadows Sub Add(ByVal type As MyobErrorType, ByVal number As Integer, ByVal description As String, ByVal recordInError As MyobRecord)
            ' Builds the entry with the four-argument constructor, so the record link is set at
            ' the moment the entry is added.
            List.Add(New MyobError(type, number, description, recordInError))
        End Sub

        Public Function Contains(ByVal err As MyobError) As Boolean
            Return List.Contains(err)
        End Function

        Public Function IndexOf(ByVal err As MyobError) As Integer
            Return List.IndexOf(err)
        End Function

        Public Shadows Sub Insert(ByVal index As Integer, ByVal err As MyobError)
            List.Insert(index, err)
        End Sub

        Public Shadows Sub Remove(ByVal err As MyobError)
            List.Remove(err)
        End Sub

        Public Function ToArray() As MyobError()
            ' With Count 0 the bound is -1, which gives an empty array; the loop then does not
            ' run.
            Dim arrRet(InnerList.Count - 1) As MyobError
            Dim idx As Integer

            For idx = 0 To InnerList.Count - 1
                arrRet(idx) = DirectCast(InnerList(idx), MyobError)
            Next

            Return arrRet
        End Function
#End Region

#Region " CollectionBase Overrides "
        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            ' Compares Type objects for identity, so an instance of a class derived from MyobError
            ' is refused as well.
            If GetType(MyobError) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobError.", "value")
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            If GetType(MyobError) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobError.", "value")
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            If GetType(MyobError) IsNot newValue.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobError.", "value")
        End Sub

        Protected Overrides Sub OnValidate(ByVal value As Object)
            If GetType(MyobError) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobError.", "value")
        End Sub

        Protected Overrides Sub OnClear()
            Dim err As MyobError

            ' The base class calls this before it empties the list, so every entry is still
            ' present to be visited; each record's ErrorInternal is set to Nothing so that it no
            ' longer points at its error.
            For Each err In Me.InnerList
                If Not err.Record Is Nothing Then
                    'Remove the reference both ways so the gc can do it's job:
                    err.Record.ErrorInternal = Nothing
                End If
            Next
        End Sub
#End Region

#Region " Shortcut Properties "
        Public ReadOnly Property MostSeriousErrorType() As MyobErrorType
            Get
                ' Starts at the enum's zero value, so an empty collection returns that value.
                Dim intHighestType As MyobErrorType
                Dim err As MyobError

                For Each err In Me.List
                    ' Relies on the numeric order of MyobErrorType: the entry with the largest
                    ' underlying value wins. Reordering the enum changes the result.
                    If err.Type > intHighestType Then intHighestType = err.Type
                Next

                Return intHighestType
            End Get
        End Property
#End Region

#Region " Other events and methods "
        Public Overrides Function ToString() As String
            Dim strBldr As New System.Text.StringBuilder
            Dim err As MyobError

            ' Each entry is followed by a newline, including the last one; an empty collection
            ' gives an empty string.
            For Each err In Me.InnerList
                strBldr.Append(err.ToString)
                strBldr.Append(System.Environment.NewLine)
            Next

            Return strBldr.ToString
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            ' The copy is a new list that holds the same MyobError instances, so changing an entry
            ' through one collection shows in the other; only adding or removing entries is
            ' independent.
            Dim ret As New MyobErrorCollection()
            Dim err As MyobError

            For Each err In Me
                ret.Add(err)
            Next

            Return ret
        End Function
#End Region

    End Class
#End Region

#Region " MyobFieldInfo "
    ''' <summary>
    ''' An ordered, typed list of MyobFieldInfo objects for one table, looked up by position or by
    ''' column name. Its OnInsert, OnSet, OnRemove and OnValidate hooks accept only objects whose
    ''' runtime type is exactly MyobFieldInfo.
    ''' </summary>
    <Serializable(), _
    ComVisible(True), _
    Guid("1CE4AAD9-B56C-4440-97E7-57ED5BB4BFEF"), _
    ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class MyobFieldCollection
        Inherits CollectionBase

#Region " Private vars "
        Private _Table As MyobTable
#End Region

#Region " Constructors "
        Public Sub New(ByVal table As MyobTable)
            ' The table given here is passed to every MyobFieldInfo built by the Add overloads
            ' that take a type, and it is used in lookup error messages.
            Initialise(table)
        End Sub

        Public Sub New()
            ' Leaves _Table as Nothing until Initialise is called, so fields added before then
            ' carry no table.
            MyBase.New()
        End Sub

        Public Sub Initialise(ByVal table As MyobTable)
            _Table = table
        End Sub
#End Region

#Region " Properties "
        <ComVisible(False)> _
        Public Default Property Item(ByVal index As Integer) As MyobFieldInfo
            Get
                Return DirectCast(List(index), MyobFieldInfo)
            End Get
            Set(ByVal value As MyobFieldInfo)
                List(index) = value
            End Set
        End Property

        <ComVisible(False)> _
        Public Default Property Item(ByVal columnName As String) As MyobFieldInfo
            Get
                Dim i As Integer
                Dim itemCount As Integer

                itemCount = List.Count - 1 'Cache the number of items
                For i = 0 To itemCount
                    ' Name matching ignores case under the current culture, and the first match
                    ' wins, so "CardID" finds a column named "cardid".
                    If String.Compare(DirectCast(List(i), MyobFieldInfo).ColumnName, columnName, StringComparison.CurrentCultureIgnoreCase) = 0 Then Return DirectCast(List(i), MyobFieldInfo)
                Next

                ' A missing name raises IndexOutOfRangeException whose message includes the
                ' table's name, read from _Table.
                Throw New IndexOutOfRangeException("Unknown column name '" & columnName & "' in schema for table '" & _Table.TableName & "'.")
            End Get
            Set(ByVal value As MyobFieldInfo)
                Dim i As Integer
                Dim itemCount As Integer

                itemCount = List.Count - 1 'Cache the number of items
                For i = 0 To itemCount
                    ' The setter replaces only the first field whose name matches; if no name
                    ' matches, nothing is stored and the same exception as the getter is raised.
                    If String.Compare(DirectCast(List(i), MyobFieldInfo).ColumnName, columnName, StringComparison.CurrentCultureIgnoreCase) = 0 Then
                        List(i) = value
                        Exit Property
                    End If
                Next

                Throw New IndexOutOfRangeException("Unknown column name '" & columnName & "' in schema for table '" & _Table.TableName & "'.")
            End Set
        End Property

        Public Default Property Item(ByVal idx As Object) As MyobFieldInfo
            Get
                ' Dispatches on the exact runtime type: Int32 and Int16 go to the position indexer
                ' and String goes to the name indexer. Any other type, such as Int64, raises
                ' ArgumentException.
                If idx.GetType Is GetType(Int32) Then
                    Return Me(CInt(idx))
                ElseIf idx.GetType Is GetType(Int16) Then
                    Return Me(CInt(idx))
                ElseIf idx.GetType Is GetType(String) Then
                    Return Me(CStr(idx))
                Else
                    Throw New ArgumentException("Invalid type of idx '" & idx.GetType.Name & "', must be an integer or string.")
                End If
            End Get
            Set(ByVal value As MyobFieldInfo)
                ' The setter uses the same dispatch as the getter, so an Int16 of 3 replaces the
                ' item at position 3.
                If idx.GetType Is GetType(Int32) Then
                    Me(CInt(idx)) = value
                ElseIf idx.GetType Is GetType(Int16) Then
                    Me(CInt(idx)) = value
                ElseIf idx.GetType Is GetType(String) Then
                    Me(CStr(idx)) = value
                Else
                    Throw New ArgumentException("Invalid type of idx '" & idx.GetType.Name & "', must be an integer or string.")
                End If
            End Set
        End Property
#End Region

#Region " Other events and methods "
        Public Overloads Sub Add(ByVal record As MyobFieldInfo)
            ' The field is stored as given; nothing checks that its Table matches this
            ' collection's table.
            List.Add(record)
        End Sub

        Public Overloads Sub Add(ByVal t As Type, ByVal dbt As Data.OleDb.OleDbType, ByVal columnIndex As Integer, ByVal columnName As String)
            ' The new field is given this collection's _Table, and its length is left at 0.
            List.Add(New MyobFieldInfo(t, dbt, columnIndex, columnName, _Table))
        End Sub

        Public Overloads Sub Add(ByVal t As Type, ByVal dbt As Data.OleDb.OleDbType, ByVal columnIndex As Integer, ByVal columnName As String, ByVal length As Integer)
            List.Add(New MyobFieldInfo(t, dbt, columnIndex, columnName, _Table, length))
        End Sub

        Public Overloads Function Contains(ByVal record As MyobFieldInfo) As Boolean
            Return List.Contains(record)
        End Function

        ''' <summary>
        ''' Matches by name in the same case-insensitive way as the string indexer, but returns
        ''' False where the indexer would raise an exception.
        ''' </summary>
        Public Overloads Function Contains(ByVal column As String) As Boolean
            Dim rec As MyobFieldInfo
            For Each rec In List
                If String.Compare(rec.ColumnName, column, StringComparison.CurrentCultureIgnoreCase) = 0 Then Return True
            Next

            Return False
        End Function

        Public Overloads Function IndexOf(ByVal record As MyobFieldInfo) As Integer
            Return List.IndexOf(record)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal record As MyobFieldInfo)
            List.Insert(index, record)
        End Sub

        Public Overloads Sub Remove(ByVal record As MyobFieldInfo)
            List.Remove(record)
        End Sub

        Public Function ToArray() As MyobFieldInfo()
            Dim arrRet(InnerList.Count - 1) As MyobFieldInfo
            Dim idx As Integer

            For idx = 0 To InnerList.Count - 1
                arrRet(idx) = DirectCast(InnerList(idx), MyobFieldInfo)
            Next

            Return arrRet
        End Function

        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            If GetType(MyobFieldInfo) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobFieldInfo.", "value")
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            If GetType(MyobFieldInfo) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobFieldInfo.", "value")
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            If GetType(MyobFieldInfo) IsNot newValue.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobFieldInfo.", "value")
        End Sub

        Protected Overrides Sub OnValidate(ByVal value As Object)
            If GetType(MyobFieldInfo) IsNot value.GetType Then Throw New ArgumentException("value must be of type IBS.Myob.WriteAccess.MyobFieldInfo.", "value")
        End Sub
#End Region

#Region " Shortcut Properties "
        Public ReadOnly Property Table() As MyobTable
            Get
                Return _Table
            End Get
        End Property
#End Region

#Region " Other events and methods "
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As MyobFieldCollection
            Dim i As Integer

            ' Only an object of exactly the same runtime type can be equal.
            If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
            If ReferenceEquals(Me, obj) Then Return True

            other = CType(obj, MyobFieldCollection)
            ' Only checks that every field of the other collection is found here, with matches
            ' decided by MyobFieldInfo.Equals; a collection with extra fields therefore equals a
            ' smaller one that it contains.
            For i = 0 To other.Count - 1
                If Not Me.Contains(other(i)) Then Return False
            Next

            'The reason we don't compare vice versa is becauase this collection doesn't contain hidden 
            'columns etc. (require anything other than straight reads)

            Return True
        End Function

        Public Overrides Function GetHashCode() As Integer
            Dim intRet As Integer
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' XOR makes the result independent of the order of the fields; an empty collection
                ' gives 0.
                intRet = intRet Xor Me(i).GetHashCode
            Next

            Return intRet
        End Function

        Public Overrides Function ToString() As String
            Dim strBldr As New System.Text.StringBuilder
            Dim fld As MyobFieldInfo

            ' Fields are joined with ", ", for example "CardID (2): Int32, Name (3): String".
            For Each fld In InnerList
                strBldr.Append(fld.ToString)
                strBldr.Append(", ")
            Next

            'Lose the last ", "
            If strBldr.Length >= 2 Then strBldr.Remove(strBldr.Length - 2, 2)

            Return strBldr.ToString
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Describes one column of a table: its CLR and OLE DB types, its name, its position in ODBC
    ''' and its owning table, plus flags and write helpers that are set through the Internal
    ''' setters. Equality and hashing use the column index and the table's name and schema version,
    ''' not the column name.
    ''' </summary>
    <Serializable(), _
    ClassInterface(ClassInterfaceType.AutoDual), _
    Guid("02BBD73E-B0C3-4f45-A1FE-2B30355B8264"), _
    ComVisible(True)> _
    Public Class MyobFieldInfo

#Region " Private variables "
        Private _Type As Type                       'The type of the field
        Private _DBType As System.Data.OleDb.OleDbType 'The DBType of the field - used to force parameters to the correct type.
        Private _Length As Integer
        Private _ColumnName As String               'The name of the column in Myob for this field
        Private _Required As Boolean
        Private _LineItemField As Boolean
        ''' <summary>
        ''' Because these two fields are not serialized, a deserialized instance has Nothing for
        ''' both its validators and its mangler.
        ''' </summary>
        <NonSerialized()> Private _Validators() As IMyobFieldValidator
        <NonSerialized()> Private _Mangler As IMyobFieldMangler
        Private _ColumnIndex As Integer             'The index to the column in ODBC (starts at 1)
        Private _Table As MyobTable                 'The table this field belongs to
        Private _MinimumApplicationVersion As MyobApplicationEnum
        ''' <summary>
        ''' Only the Internal setter for the minimum version is shown; _PremierOnly has no accessor
        ''' here.
        ''' </summary>
        Private _PremierOnly As Boolean             'Set to true if the field is only available on Premier
        Private _IdentifyingField As Boolean        'Set to true if this field is an identifying field for a record
        Private _UniqueReadColumnName As String       'If this is present, it tells BatchWrite how to find a unique value for this field.
#End Region

#Region " Constructors "
        Friend Sub New(ByVal t As Type, _
                       ByVal dbt As System.Data.OleDb.OleDbType, _
                       ByVal columnIndex As Integer, _
                       ByVal columnName As String, _
                       ByVal table As MyobTable)
            ' Length is not set by this constructor, so it stays 0.
            _Type = t
            _DBType = dbt
            _ColumnIndex = columnIndex
            _ColumnName = columnName
            _Table = table
        End Sub
        Friend Sub New(ByVal t As Type, _
                       ByVal dbt As System.Data.OleDb.OleDbType, _
                       ByVal columnIndex As Integer, _
                       ByVal columnName As String, _
                       ByVal table As MyobTable, _
                       ByVal length As Integer)
            _Type = t
            _DBType = dbt
            _ColumnIndex = columnIndex
            _ColumnName = columnName
            _Table = table
            _Length = length
        End Sub
#End Region

#Region " Published Properties "
        Public ReadOnly Property Type() As Type
            Get
                Return _Type
            End Get
        End Property

        Public ReadOnly Property DBType() As Data.OleDb.OleDbType
            Get
                Return _DBType
            End Get
        End Property

        Public ReadOnly Property Length() As Integer
            Get
                Return _Length
            End Get
        End Property

        Public ReadOnly Property ColumnName() As String
            Get
                Return _ColumnName
            End Get
        End Property

        Public ReadOnly Property Required() As Boolean
            Get
                Return _Required
            End Get
        End Property

        Friend WriteOnly Property RequiredInternal() As Boolean
            Set(ByVal value As Boolean)
                _Required = value
            End Set
        End Property

        Public ReadOnly Property LineItemField() As Boolean
            Get
                Return _LineItemField
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Friend setters for Required, MinimumApplicationVersion, IdentifyingField and
        ''' UniqueReadColumn, this setter and the ones for validators and mangler are Public, so
        ''' code outside the assembly can set them.
        ''' </summary>
        Public WriteOnly Property LineItemFieldInternal() As Boolean
            Set(ByVal value As Boolean)
                _LineItemField = value
            End Set
        End Property

        Public ReadOnly Property Validators() As IMyobFieldValidator()
            Get
                Return _Validators
            End Get
        End Property

        Public WriteOnly Property ValidatorsInternal() As IMyobFieldValidator()
            Set(ByVal value() As IMyobFieldValidator)
                _Validators = value
            End Set
        End Property

        Public ReadOnly Property Mangler() As IMyobFieldMangler
            Get
                Return _Mangler
            End Get
        End Property

        Public WriteOnly Property ManglerInternal() As IMyobFieldMangler
            Set(ByVal value As IMyobFieldMangler)
                _Mangler = value
            End Set
        End Property

        Public ReadOnly Property ColumnIndex() As Integer
            Get
                Return _ColumnIndex
            End Get
        End Property

        Public ReadOnly Property Table() As MyobTable
            Get
                Return _Table
            End Get
        End Property

        Public ReadOnly Property MinimumApplicationVersion() As MyobApplicationEnum
            Get
                Return _MinimumApplicationVersion
            End Get
        End Property

        Friend WriteOnly Property MinimumApplicationVersionInternal() As MyobApplicationEnum
            Set(ByVal value As MyobApplicationEnum)
                _MinimumApplicationVersion = value
            End Set
        End Property

        Public ReadOnly Property IdentifyingField() As Boolean
            Get
                Return _IdentifyingField
            End Get
        End Property

        Friend WriteOnly Property IdentifyingFieldInternal() As Boolean
            Set(ByVal value As Boolean)
                _IdentifyingField = value
            End Set
        End Property

        Public ReadOnly Property UniqueReadColumn() As String
            Get
                Return _UniqueReadColumnName
            End Get
        End Property

        Friend WriteOnly Property UniqueReadColumnInternal() As String
            Set(ByVal value As String)
                _UniqueReadColumnName = value
            End Set
        End Property
#End Region

#Region " Other events and methods "
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As MyobFieldInfo
            If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
            If ReferenceEquals(Me, obj) Then Return True

            other = DirectCast(obj, MyobFieldInfo)

            ' Two fields are equal when they have the same column index in tables with the same
            ' name and schema version; the column name, type and length are not compared. Both
            ' instances need a non-Nothing _Table.
            If Not _ColumnIndex.Equals(other._ColumnIndex) OrElse _
               Not _Table.TableName.Equals(other._Table.TableName) OrElse _
               Not _Table.SchemaVersion.Equals(other._Table.SchemaVersion) Then Return False

            Return True
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Hashes the same three values that Equals compares, so fields that are equal get the
            ' same hash code.
            Return _ColumnIndex.GetHashCode Xor _
                   _Table.TableName.GetHashCode Xor _
                   _Table.SchemaVersion.GetHashCode
        End Function

        Public Overrides Function ToString() As String
            Dim sbOutput As New System.Text.StringBuilder
            ' For example, a column "CardID" at index 2 of type Int32 gives "CardID (2): Int32".
            sbOutput.AppendFormat("{0} ", _ColumnName)
            sbOutput.AppendFormat("({0})", _ColumnIndex)
            sbOutput.AppendFormat(": {0}", _Type.Name)
            Return sbOutput.ToString
        End Function
#End Region

    End Class
#End Region

End Namespace
