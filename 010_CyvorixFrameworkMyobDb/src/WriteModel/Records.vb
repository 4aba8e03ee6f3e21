' Keeps table rows in memory, ready to be written. A MyobRecord holds one MyobItemCollection, with
' one MyobItem per field of a shared MyobFieldCollection schema. A MyobRecordCollection holds
' records that all reference that same schema instance. Each item checks an assigned value against
' its field's type, length and validators before storing it. Schema references are NonSerialized,
' so after deserialization the SchemaInternal setters must pass them down (collection, record,
' items, item) before type checks or name lookups can run. Multi-line tables link line records to
' a header record, and MyobResultObject pairs successful records with an error collection.
Imports Cyvorix.Framework.MyobDb.Common
Imports System.Text
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace WriteModel

  ''' <summary>
  ''' One cell of a record. It holds the value and reads its type, length, name and validators from
  ''' the field schema it was built with.
  ''' </summary>
  <Guid("B891BB53-850F-46dc-A3F1-BD24579734FB")> _
  <ClassInterface(ClassInterfaceType.AutoDual)> _
  <ComVisible(True)> _
  <Serializable()> _
  Public Class MyobItem

    Private _Value As Object
    ''' <summary>
    ''' Not serialized, so it is Nothing after deserialization until SchemaInternal sets it again.
    ''' Type, Length, ColumnName and the Value setter all read through it.
    ''' </summary>
    <NonSerialized()> Private _Schema As MyobFieldInfo
    ''' <summary>
    ''' The owning record, given once at construction by MyobItemCollection and serialized with the
    ''' item.
    ''' </summary>
    Private _Row As MyobRecord

    Friend Sub New(ByVal schema As MyobFieldInfo, ByVal row As MyobRecord)
      _Schema = schema
      _Row = row
    End Sub

    ''' <summary>
    ''' Called only by MyobItemCollection.SchemaInternal to reattach field metadata after
    ''' deserialization.
    ''' </summary>
    Friend WriteOnly Property SchemaInternal() As MyobFieldInfo
      Set(ByVal Value As MyobFieldInfo)
        _Schema = Value
      End Set
    End Property

    ''' <summary>
    ''' Marshalled as IUnknown so COM callers see the value as a plain object.
    ''' </summary>
    Public Property Value() As <MarshalAs(UnmanagedType.IUnknown)> Object
      Get
        Return _Value
      End Get
      Set(ByVal val As Object)
        ' Nothing skips every type, length and validator check, so any field can be cleared.
        If val Is Nothing Then
          _Value = Nothing
        Else
          Dim v As Object
          ' The runtime type must match the field type exactly; assigning an Int16 to an Int32
          ' field throws rather than widening.
          If Type Is val.GetType Then
            v = val
          ElseIf Type.IsEnum Then
            ' An enum field also accepts its underlying type. For an Int32-based enum, assigning
            ' the Integer 3 stores Enum.ToObject(Type, 3), even if no member is named for 3.
            If System.Enum.GetUnderlyingType(Type) Is val.GetType Then
              ' Because the python can assign an enum as its underlying type
              v = System.Enum.ToObject(Type, val)
            Else
              Throw New ArgumentException("Invalid type assigned to field. The type of " & _
                                          _Schema.Table.TableName & "." & _Schema.ColumnName & " is " & Type.Name & ".")
            End If
          Else
            Throw New ArgumentException("Invalid type assigned to field. The type of " & _
                                        _Schema.Table.TableName & "." & _Schema.ColumnName & " is " & Type.Name & ".")
          End If
          ' Only strings are length-checked, by character count. With Length 30, a 30-character
          ' string passes and a 31-character one throws.
          If Type Is GetType(String) AndAlso CStr(v).Length > Length Then
            Throw New ArgumentException("String assigned to field is too long. The maximum length of " & _
                                        _Schema.Table.TableName & "." & _Schema.ColumnName & " is " & _
                                        Length.ToString & ".")
          End If
          ' Validators run in array order, and the first one that fails throws with its
          ' ErrorDescription.
          If _Schema.Validators IsNot Nothing AndAlso _Schema.Validators.Length > 0 Then
            For Each vld As IMyobFieldValidator In _Schema.Validators
              If vld.IsValidField(_Schema, v) = False Then
                Throw New ArgumentException("Value assigned to field '" & _Schema.ColumnName & _
                   "' failed validation:" & Environment.NewLine & vld.ErrorDescription)
              End If
            Next
          End If
          ' Stored only after every check passes, so a rejected assignment leaves the previous
          ' value in place.
          _Value = v
        End If
      End Set
    End Property

        Public ReadOnly Property Row() As MyobRecord
            Get
                Return _Row
            End Get
        End Property

    ''' <summary>
    ''' Type, Length and ColumnName all come from the field schema, so they need _Schema to be set.
    ''' </summary>
    Public ReadOnly Property Type() As Type
      Get
        Return _Schema.Type
      End Get
    End Property

    Public ReadOnly Property Length() As Integer
      Get
        Return _Schema.Length
      End Get
    End Property

    Public ReadOnly Property ColumnName() As String
      Get
        Return _Schema.ColumnName
      End Get
    End Property

    ''' <summary>
    ''' The typed accessors check the declared field type, not the runtime type of _Value. A Nothing
    ''' value in an Int32 field returns 0 through CInt.
    ''' </summary>
    Public ReadOnly Property ValueAsInt32() As Int32
            Get
                If Type Is GetType(Int32) Then Return CInt(_Value)
                Throw New MyobStrongTypingException("The value of " & ColumnName & " is not an int32.")
            End Get
        End Property

    Public ReadOnly Property ValueAsString() As String
            Get
                ' Enum fields are shown by member name. Enum.GetName returns Nothing when the
                ' stored number has no named member.
                If Type.IsEnum AndAlso _Value IsNot Nothing Then
                    Return [Enum].GetName(Type, _Value)
                Else
                    Return CStr(_Value)
                End If

            End Get
        End Property

        Public ReadOnly Property ValueAsBoolean() As Boolean
            Get
                If Type Is GetType(Boolean) Then Return CBool(_Value)
                Throw New MyobStrongTypingException("The value of " & ColumnName & " is not a boolean.")
            End Get
        End Property


        Public ReadOnly Property ValueAsInt64() As Int64
            Get
                If Type Is GetType(Int64) Then Return CLng(_Value)
                Throw New MyobStrongTypingException("The value of " & ColumnName & " is not an int64.")
            End Get
        End Property

        ''' <summary>
        ''' Single fields are read here; the error text calls them float.
        ''' </summary>
        Public ReadOnly Property ValueAsFloat() As Single
            Get
                If Type Is GetType(Single) Then Return CSng(_Value)
                Throw New MyobStrongTypingException("The value of " & ColumnName & " is not a float.")
            End Get
    End Property

    Public ReadOnly Property ValueAsDecimal() As Decimal
      Get
        If Type Is GetType(Decimal) Then Return CDec(_Value)
        Throw New MyobStrongTypingException("The value of " & ColumnName & " is not a decimal.")
      End Get
    End Property

    Public ReadOnly Property ValueAsDate() As Date
      Get
        If Type Is GetType(Date) Then Return CDate(_Value)
        Throw New MyobStrongTypingException("The value of " & ColumnName & " is not a date.")
          End Get
    End Property


    Public ReadOnly Property ValueAsTimespan() As TimeSpan
      Get
        If Type Is GetType(TimeSpan) Then Return CType(_Value, TimeSpan)
        Throw New MyobStrongTypingException("The value of " & ColumnName & " is not a timespan.")
      End Get
    End Property

    Public ReadOnly Property ValueAsEnum() As [Enum]
      Get
        ' Converts the member name from ValueAsString back into a boxed enum. A Nothing value
        ' makes Enum.Parse throw.
        If Type.IsEnum Then Return CType([Enum].Parse(Type, ValueAsString), [Enum])
        Throw New MyobStrongTypingException("The value of " & ColumnName & " is not an enum.")
      End Get
    End Property

    ''' <summary>
    ''' Returns the StringRepresentation of the MyobEnumAttribute on the enum member. It falls back
    ''' to CStr of the value for non-enum fields, Nothing values and numbers with no named member.
    ''' </summary>
    Public ReadOnly Property ValueAsEnumString() As String
            Get
                If Type.IsEnum AndAlso _Value IsNot Nothing Then
                    Dim name As String = [Enum].GetName(Type, _Value)
                    Dim val As FieldInfo = Nothing
                    ' An enum member is a public static field of the enum type, and its custom
                    ' attributes are read from that FieldInfo.
                    If name IsNot Nothing Then val = Type.GetField(name)
                    If val Is Nothing Then
                        Return CStr(_Value)
                    Else
                        ' Indexing element 0 requires the member to carry a MyobEnumAttribute;
                        ' without one, the empty attribute array throws.
                        Return CType(val.GetCustomAttributes(GetType(MyobEnumAttribute), False)(0), MyobEnumAttribute).StringRepresentation
                    End If
                Else
                    Return CStr(_Value)
                End If

            End Get
    End Property

    ''' <summary>
    ''' Two items are equal when their schemas are equal and their values are equal, with two
    ''' Nothing values counting as equal. The owning Row is not compared.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
      If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
      If Object.ReferenceEquals(Me, obj) Then Return True
      With CType(obj, MyobItem)
        If Me._Value Is Nothing Then
                    Return (_Schema.Equals(._Schema) AndAlso ._Value Is Nothing)
                Else
                    Return (_Schema.Equals(._Schema) AndAlso _Value.Equals(._Value))
                End If
      End With
    End Function

    ''' <summary>
    ''' Uses the same inputs as Equals (schema and value, not row), so equal items hash alike.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
            If _Value Is Nothing Then Return _Schema.GetHashCode()
            Return _Schema.GetHashCode() Xor _Value.GetHashCode
        End Function

    End Class

  ''' <summary>
  ''' An ordered list of items where position i holds the item for schema field i. Name lookup
  ''' depends on this alignment.
  ''' </summary>
  <Guid("D53FC200-0F58-4eb5-9B17-753D8D96A556")> _
  <ClassInterface(ClassInterfaceType.AutoDual)> _
  <ComVisible(True)> _
  <Serializable()> _
  Public Class MyobItemCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Not serialized. The name indexer cannot resolve columns until SchemaInternal restores it.
    ''' </summary>
    <NonSerialized()> Private _Schema As MyobFieldCollection

    ''' <summary>
    ''' Creates one item per schema field in schema order, so a new record starts with schema.Count
    ''' items, all holding Nothing.
    ''' </summary>
    Friend Sub New(ByVal schema As MyobFieldCollection, ByVal row As MyobRecord)
            Dim i As Integer
            For i = 0 To schema.Count - 1
                Add(New MyobItem(schema(i), row))
            Next
            _Schema = schema
    End Sub

    ''' <summary>
    ''' Hands field i to item i, which assumes the item count and order still match the schema.
    ''' </summary>
    Friend WriteOnly Property SchemaInternal() As MyobFieldCollection
      Set(ByVal Value As MyobFieldCollection)
        _Schema = Value
        Dim i As Integer
        For i = 0 To _Schema.Count - 1
          Me.Item(i).SchemaInternal = _Schema.Item(i)
        Next
      End Set
    End Property

    <ComVisible(False)> _
    Public Default Property Item(ByVal index As Integer) As MyobItem
      Get
        Return CType(Me.List(index), MyobItem)
      End Get
      Set(ByVal Value As MyobItem)
        Me.List(index) = Value
      End Set
    End Property

    <ComVisible(False)> _
    Public Default Property Item(ByVal columnName As String) As MyobItem
      Get
        ' Resolves the name to the field's ColumnIndex and uses that as the list position. If
        ' "Name" has ColumnIndex 2, this returns the third item.
        Return CType(Me.List(_Schema(columnName).ColumnIndex), MyobItem)
      End Get
      Set(ByVal Value As MyobItem)
        Me.List(_Schema(columnName).ColumnIndex) = Value
      End Set
    End Property

    ''' <summary>
    ''' The COM-visible indexer (the typed overloads are hidden from COM). Int16 is widened to
    ''' Int32, other numeric types such as Int64 throw, and a Nothing idx fails on GetType.
    ''' </summary>
    Default Public Property Item(ByVal idx As Object) As MyobItem
      Get
                If idx.GetType Is GetType(Int32) Then Return Me(CInt(idx))
                If idx.GetType Is GetType(Int16) Then Return Me(CInt(idx))
                If idx.GetType Is GetType(String) Then Return Me(CStr((idx)))
                Throw New ArgumentException("Invalid type of idx '" & idx.GetType.Name & "', must be an integer or string.")
            End Get
            Set(ByVal value As MyobItem)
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

    ''' <summary>
    ''' These members go through List rather than InnerList, so CollectionBase runs the OnValidate,
    ''' OnInsert, OnSet and OnRemove hooks.
    ''' </summary>
    Public Sub Add(ByVal item As MyobItem)
      Me.List.Add(item)
    End Sub
    Public Function Contains(ByVal item As MyobItem) As Boolean
      Return Me.List.Contains(item)
    End Function
    Public Function IndexOf(ByVal item As MyobItem) As Integer
      Return Me.List.IndexOf(item)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal item As MyobItem)
      Me.List.Insert(index, item)
    End Sub
    Public Sub Remove(ByVal item As MyobItem)
      Me.List.Remove(item)
    End Sub
    Public Function ToArray() As MyobItem()
      ' For an empty collection this declares item(-1), which is a zero-length array.
      Dim item(InnerList.Count - 1) As MyobItem
      Dim i As Integer
      For i = 0 To InnerList.Count - 1
        item(i) = CType(InnerList.Item(i), MyobItem)
      Next
      Return item
    End Function

    ''' <summary>
    ''' The hooks require exactly MyobItem; subclasses are rejected by the Is comparison of types.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
      If Not GetType(MyobItem) Is value.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobItem.", "value")
      End If
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
      If Not GetType(MyobItem) Is value.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobItem.", "value")
      End If
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
      If Not GetType(MyobItem) Is newValue.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobItem.", "value")
      End If
    End Sub

        Protected Overrides Sub OnValidate(ByVal value As Object)
            If Not GetType(MyobItem) Is value.GetType Then
                Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobItem.", "value")
            End If
    End Sub
    ''' <summary>
    ''' True when every item of obj is found here by MyobItem.Equals. Position is not compared.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
      If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
      If Object.ReferenceEquals(Me, obj) Then Return True
      With CType(obj, MyobItemCollection)
        Dim i As Integer
        For i = 0 To .Count - 1
          If Not Me.Contains(.Item(i)) Then Return False
        Next
        Return True
      End With
    End Function

    ''' <summary>
    ''' XOR of the item hashes does not depend on order, matching the order-free Equals; an empty
    ''' collection hashes to 0.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
      Dim hash As Integer
      Dim i As Integer
      For i = 0 To Me.Count - 1
        hash = hash Xor Me(i).GetHashCode()
      Next
      Return hash
    End Function
  End Class

  ''' <summary>
  ''' One row of a table. Its cells are created in the constructor from the schema, and it may act
  ''' as a multi-line header or line record.
  ''' </summary>
  <ClassInterface(ClassInterfaceType.AutoDual)> _
  <ComVisible(True)> _
  <Guid("943A451E-5801-4525-9667-A44EC9A35764")> _
  <Serializable()> _
  Public Class MyobRecord

    Private _Table As MyobTable
    ''' <summary>
    ''' Not serialized; SchemaInternal restores it and passes it on to the items.
    ''' </summary>
    <NonSerialized()> Private _Schema As MyobFieldCollection

    ''' <summary>
    ''' Multi-line state: a header has _IsFirstMultiLine set and a _LineItems list, and a line
    ''' record points to its header through _FirstMultiLine.
    ''' </summary>
    Private _IsFirstMultiLine As Boolean
    Private _LineItems As ArrayList
        Private _FirstMultiLine As MyobRecord
        ''' <summary>
        ''' Zero means unset; ToString only reports a nonzero ID as refetched.
        ''' </summary>
        Private _ID As Integer
        Private _Items As MyobItemCollection

    Friend Sub New(ByVal schema As MyobFieldCollection, ByVal table As MyobTable)
      _Schema = schema
      _Table = table
      _Items = New MyobItemCollection(schema, Me)
    End Sub

    ''' <summary>
    ''' Passes the schema down so every item gets its field metadata back.
    ''' </summary>
    Friend WriteOnly Property SchemaInternal() As MyobFieldCollection
      Set(ByVal Value As MyobFieldCollection)
        _Schema = value
        _Items.SchemaInternal = value
      End Set
        End Property

        <ComVisible(False)> _
        Default Public ReadOnly Property Column(ByVal index As Integer) As MyobItem
            Get
                Return _Items.Item(index)
            End Get
        End Property

        <ComVisible(False)> _
        Default Public ReadOnly Property Column(ByVal columnName As String) As MyobItem
            Get
                Return _Items.Item(columnName)
            End Get
        End Property

        ''' <summary>
        ''' The name the row converters read columns by.
        ''' </summary>
        Public ReadOnly Property Item(ByVal columnName As String) As MyobItem
            Get
                ' Delegates to the default Column(String) indexer, which resolves the name through
                ' the schema.
                Return Me(columnName)
            End Get
        End Property

        ''' <summary>
        ''' The COM-visible indexer; it accepts the same index types as MyobItemCollection's object
        ''' indexer.
        ''' </summary>
        Default Public ReadOnly Property Column(ByVal idx As Object) As MyobItem
            Get
                If idx.GetType Is GetType(Int32) Then Return Me(CInt(idx))
                If idx.GetType Is GetType(Int16) Then Return Me(CInt(idx))
                If idx.GetType Is GetType(String) Then Return Me(CStr((idx)))
                Throw New ArgumentException("Invalid type of idx '" & idx.GetType.Name & "', must be an integer or string.")
            End Get
        End Property

        Public Property IsFirstMultiLineRecord() As Boolean
            Get
                Return _IsFirstMultiLine
            End Get
            Set(ByVal Value As Boolean)
                ' Allowed only for tables whose TableInfo is multi-line, in either direction.
                If _Table.TableInfo.MultiLine = False Then
                    Throw New InvalidOperationException("You cannot set the IsFirstMultiLineRecord when the table is not multi line. Table " & _
                      _Table.TableName & " is not multi line.")
                End If
                _IsFirstMultiLine = Value
                ' Setting True always starts a fresh empty list, dropping earlier line items even
                ' if the flag was already True. Setting False discards the list, while line
                ' records keep their own reference to this header.
                If _IsFirstMultiLine Then
                    _LineItems = New ArrayList
                ElseIf Not _LineItems Is Nothing Then
                    _LineItems.Clear()
                    _LineItems = Nothing
                End If
            End Set
    End Property

        Public Property FirstMultiLineRecord() As MyobRecord
            Get
                Return _FirstMultiLine
            End Get
            Set(ByVal Value As MyobRecord)
                ' The header must already be designated, which is detected by LineItems not being
                ' Nothing.
                If Value Is Nothing OrElse Value.LineItems Is Nothing Then
                    Throw New InvalidOperationException("You cannot set the FirstMultiLineRecord property with a record that has not been designated as the first line (using the IsFirstMultiLineRecord property).")
                Else
                    _FirstMultiLine = Value
                    ' Every assignment appends this record to the header's list. A previous
                    ' header's list is not changed, and assigning the same header twice lists this
                    ' record twice.
                    _FirstMultiLine.LineItemDotAdd(Me)
                End If
            End Set
        End Property

        Friend Sub LineItemDotAdd(ByVal record As MyobRecord)
            If _LineItems Is Nothing Then
                Throw New InvalidOperationException("Unable to add to line items: this record is not a header record.")
            Else
                _LineItems.Add(record)
            End If
        End Sub

        ''' <summary>
        ''' Returns a read-only view of the live list, or Nothing for a record that is not a header;
        ''' FirstMultiLineRecord relies on that Nothing.
        ''' </summary>
        Public ReadOnly Property LineItems() As IList
            Get
                If _LineItems Is Nothing Then
                    Return Nothing
                Else
                    Return ArrayList.ReadOnly(_LineItems)
                End If
            End Get
    End Property


    Public ReadOnly Property Table() As MyobTable
      Get
        Return _Table
      End Get
    End Property

    Public ReadOnly Property Schema() As MyobFieldCollection
      Get
        Return _Schema
      End Get
    End Property

        Private _Tag As Object
        Public Property Tag() As <MarshalAs(UnmanagedType.IUnknown)> Object
            Get
                Return _Tag
            End Get
            Set(ByVal value As Object)
                _Tag = value
            End Set
        End Property

        Public Property ID() As Int32
            Get
                Return _ID
            End Get
            Set(ByVal Value As Int32)
                _ID = Value
            End Set
        End Property
        ''' <summary>
        ''' Set through ErrorInternal and shown by ToString(True).
        ''' </summary>
        Private _Error As MyobError
        Public ReadOnly Property [Error]() As MyobError
            Get
                Return _Error
            End Get
        End Property

        Public WriteOnly Property ErrorInternal() As MyobError
            Set(ByVal value As MyobError)
                _Error = value
            End Set
        End Property

        Public Overloads Overrides Function ToString() As String
            Return ToString(False)
        End Function

        ''' <summary>
        ''' Builds "&lt;TableType&gt; -&gt; Col: 'value', ..." with only IdentifyingField columns
        ''' unless showAllColumnData is set. With identifying field Name = Bob and non-identifying
        ''' Qty, the result is "&lt;TableType&gt; -&gt; Name: 'Bob'".
        ''' </summary>
        Public Overloads Function ToString(ByVal showAllColumnData As Boolean) As String
            Dim str As New StringBuilder(256)
            str.Append(Table.TableType.ToString)
            str.Append(" -> ")
            Dim i As Integer
            For i = 0 To _Schema.Count - 1
                If showAllColumnData OrElse _Schema(i).IdentifyingField Then
                    str.Append(_Schema(i).ColumnName)
                    str.Append(": ")
                    If _Items(i).Value Is Nothing Then
                        str.Append("<null>")

                    Else
                        str.Append("'")
                        str.Append(_Items(i).ValueAsString)
                        str.Append("'")
                    End If
                    str.Append(", ")
                End If
            Next i
            ' Trims the trailing ", " left by the loop. The comma check leaves " -> " intact when
            ' no column was written.
            If str.Length > 2 AndAlso str.Chars(str.Length - 2) = ","c Then str.Remove(str.Length - 2, 2)
            If showAllColumnData Then
                If Table.TableInfo.MultiLine AndAlso _IsFirstMultiLine = False AndAlso _FirstMultiLine IsNot Nothing Then
                    ' The header is rendered with ToString(False), so only its identifying columns
                    ' appear and its own extras are not repeated.
                    str.AppendFormat(" (line item of: {0}), ", _FirstMultiLine.ToString(False))
        End If
        If Not _Error Is Nothing Then
          str.AppendFormat(" Associated with error: {0}, ", _Error.ToString)
        End If
                If ID <> 0 Then
                    str.AppendFormat(" Refetched Id: {0}, ", ID.ToString)
                End If
                If Tag IsNot Nothing Then
                    str.AppendFormat(" Tag: {0} <{1}>, ", Tag.ToString, Tag.GetType.Name)
                End If
                ' Each extra ends with ", ", and this removes the last one. It only matches when
                ' an extra was actually appended.
                If str.Chars(str.Length - 1) = " "c AndAlso str.Chars(str.Length - 2) = ","c Then
                    str.Remove(str.Length - 2, 2)
                End If
            End If

            Return str.ToString
        End Function

        ''' <summary>
        ''' Compares schema, items and the header flag only; ID, Tag, Error, Table and line links
        ''' are ignored. The ReferenceEquals test comes first, so a record with no schema still
        ''' equals itself.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
            If Object.ReferenceEquals(Me, obj) Then Return True
            With CType(obj, MyobRecord)
                ' In case schema is not set
                If Me._Schema Is Nothing Then Return False
                ' In case items field is not set
                If Me._Items Is Nothing Then Return False
                Return (_Schema.Equals(._Schema) AndAlso _Items.Equals(._Items) AndAlso _IsFirstMultiLine.Equals(._IsFirstMultiLine))
            End With
    End Function

        Public Overrides Function GetHashCode() As Integer
            Return _Schema.GetHashCode() Xor _Items.GetHashCode() Xor _IsFirstMultiLine.GetHashCode
        End Function

    End Class

  ''' <summary>
  ''' The records of one table. Every member must reference the very schema instance given to the
  ''' constructor.
  ''' </summary>
  <Guid("B8948545-677A-4ee8-B1E8-8E016F2DDF24")> _
  <ClassInterface(ClassInterfaceType.AutoDual)> _
  <ComVisible(True)> _
  <Serializable()> _
  Public Class MyobRecordCollection
    Inherits CollectionBase

    <NonSerialized()> Private _Schema As MyobFieldCollection
        Private _Table As MyobTable

        Friend Sub New(ByVal schema As MyobFieldCollection, ByVal table As MyobTable)
            _Schema = schema
            _Table = table
        End Sub

    ''' <summary>
    ''' Passes the restored schema to every record, which in turn passes it to their items.
    ''' </summary>
    Friend WriteOnly Property SchemaInternal() As MyobFieldCollection
            Set(ByVal value As MyobFieldCollection)
                _Schema = value
        Dim rec As MyobRecord
        For Each rec In InnerList
          rec.SchemaInternal = value
        Next
            End Set
    End Property

    Default Public Property Item(ByVal index As Integer) As MyobRecord
      Get
        Return CType(Me.List(index), MyobRecord)
      End Get
      Set(ByVal Value As MyobRecord)
        Me.List(index) = Value
      End Set
    End Property

    Public Sub Add(ByVal record As MyobRecord)
            List.Add(record)
    End Sub
    Public Function Contains(ByVal record As MyobRecord) As Boolean
            Return List.Contains(record)
    End Function
    Public Function IndexOf(ByVal record As MyobRecord) As Integer
            Return List.IndexOf(record)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal record As MyobRecord)
            List.Insert(index, record)
    End Sub
    Public Sub Remove(ByVal record As MyobRecord)
            List.Remove(record)
    End Sub

    Public Function ToArray() As MyobRecord()
      Dim item(InnerList.Count - 1) As MyobRecord
      Dim i As Integer
      For i = 0 To InnerList.Count - 1
        item(i) = CType(InnerList.Item(i), MyobRecord)
      Next
      Return item
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
      If Not GetType(MyobRecord) Is value.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobRecord.", "value")
      End If
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
      If Not GetType(MyobRecord) Is value.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobRecord.", "value")
      End If
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
      If Not GetType(MyobRecord) Is newValue.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobRecord.", "value")
      End If
    End Sub

    ''' <summary>
    ''' CollectionBase calls this on add, insert, set and remove, so all of these require an exact
    ''' MyobRecord with the same schema.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)
      If Not GetType(MyobRecord) Is value.GetType Then
        Throw New ArgumentException("value must be of type TELLERIO.Myob.WriteAccess.MyobRecord.", "value")
            End If
            Dim rec As MyobRecord = CType(value, MyobRecord)

            ' This is reference identity (IsNot), so a record built with an equal but distinct
            ' schema object is rejected.
            If rec.Schema IsNot _Schema Then
                Throw New ArgumentException("The record being inserted must have the same schema as all other records in the collection.")
            End If
    End Sub

        Public Overloads Overrides Function ToString() As String
            Return ToString(False, False)
        End Function

        Public Overloads Function ToString(ByVal showAllColumnData As Boolean) As String
            Return ToString(showAllColumnData, False)
        End Function

        ''' <summary>
        ''' On multi-line tables, only header records are printed unless showLineItemRows is set;
        ''' line records become a placeholder line. On other tables, every record is printed.
        ''' </summary>
        Public Overloads Function ToString(ByVal showAllColumnData As Boolean, ByVal showLineItemRows As Boolean) As String
            Dim str As New System.Text.StringBuilder
            Dim rec As MyobRecord
            For Each rec In InnerList
                If showLineItemRows OrElse Not _Table.TableInfo.MultiLine OrElse rec.IsFirstMultiLineRecord Then
                    str.AppendFormat("{0}{1}", rec.ToString(showAllColumnData), Environment.NewLine)
                Else
                    str.AppendFormat("(line item record){0}", Environment.NewLine)
                End If
        Next
        Return str.ToString
    End Function

    ''' <summary>
    ''' Equal counts, plus each record of obj found here by MyobRecord.Equals; order is ignored.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
      If obj Is Nothing OrElse Not Me.GetType Is obj.GetType Then Return False
      If Object.ReferenceEquals(Me, obj) Then Return True
      With CType(obj, MyobRecordCollection)
        If Me.Count <> .Count Then Return False
        Dim i As Integer
        For i = 0 To .Count - 1
          If Not Me.Contains(.Item(i)) Then Return False
        Next
        Return True
      End With
    End Function

    ''' <summary>
    ''' An order-independent XOR of the record hashes, consistent with the order-free Equals.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
      Dim hash As Integer
      Dim i As Integer
      For i = 0 To Me.Count - 1
        hash = hash Xor Me(i).GetHashCode
      Next
      Return hash
    End Function
  End Class

  ''' <summary>
  ''' The outcome of a write: the records that succeeded, the errors raised, and a caller-owned tag.
  ''' </summary>
  <ClassInterface(ClassInterfaceType.AutoDual)> _
  <ComVisible(True)> _
  <Guid("00C42A31-C307-4ecc-AAA5-D97CD15DB532")> _
  <Serializable()> _
  Public Class MyobResultObject

    Private _SuccessRecords As IList

    ''' <summary>
    ''' Hidden from COM; .NET callers get a read-only wrapper over the stored list.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property SuccessRecords() As IList
      Get
        Return ArrayList.ReadOnly(_SuccessRecords)
      End Get
    End Property

    ''' <summary>
    ''' For COM, returns a new ArrayList filled with the same record references, so changes to it do
    ''' not reach the stored list.
    ''' </summary>
    Public ReadOnly Property SuccessRecordsCOM() As ArrayList
      Get
        Dim tmp As New ArrayList(_SuccessRecords.Count)
                tmp.AddRange(_SuccessRecords)
                Return tmp
            End Get
    End Property

    Private _Errors As MyobErrorCollection
    Public ReadOnly Property Errors() As MyobErrorCollection
      Get
        Return _Errors
      End Get
        End Property

        Private _Tag As Object
        Public Property Tag() As <MarshalAs(UnmanagedType.IUnknown)> Object
            Get
                Return _Tag
            End Get
            Set(ByVal value As Object)
                _Tag = value
            End Set
        End Property


    ''' <summary>
    ''' Both arguments are stored as given without copying; ToString and both record properties read
    ''' them without a Nothing check.
    ''' </summary>
    Public Sub New(ByVal successRecords As IList, ByVal errors As MyobErrorCollection)
      _SuccessRecords = successRecords
      _Errors = errors
    End Sub

    Public Overrides Function ToString() As String

    Dim str As New System.Text.StringBuilder

            str.Append(Me.GetType.Name)
            str.AppendFormat(" with {0} SuccessRecords: ", _SuccessRecords.Count)
            Dim rec As MyobRecord
            ' Each element is cast to MyobRecord by For Each, so any other element type throws
            ' InvalidCastException.
            For Each rec In _SuccessRecords
                str.Append(rec.ToString)
                str.Append(", ")
            Next
            ' Removes the trailing ", " only when at least one record was written; the error list
            ' below is handled the same way.
            If _SuccessRecords.Count > 0 Then str.Remove(str.Length - 2, 2)
            str.AppendFormat(" and with {0} Errors: ", _Errors.Count)
            Dim err As MyobError
            For Each err In _Errors
                str.Append(err.ToString)
                str.Append(", ")
            Next
            If _Errors.Count > 0 Then str.Remove(str.Length - 2, 2)
            ' A Nothing tag prints as empty quotes followed by an empty type name.
            str.AppendFormat(". Tag = '{0}' <{1}>.", _Tag, If(_Tag Is Nothing, "", _Tag.GetType.Name))
            Return str.ToString
        End Function
    End Class
End Namespace
