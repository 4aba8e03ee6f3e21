' Stand-in for ADODB's disconnected client-side Recordset: fields appended, rows added and read back by position.
Public Enum DataTypeEnum
    adSmallInt = 2
    adInteger = 3
    adSingle = 4
    adDouble = 5
    adCurrency = 6
    adDate = 7
    adBoolean = 11
    adUnsignedTinyInt = 17
    adBigInt = 20
    adChar = 129
    adVarWChar = 202
End Enum

Public Enum CursorLocationEnum
    adUseServer = 2
    adUseClient = 3
End Enum

Public Enum CursorTypeEnum
    adOpenForwardOnly = 0
    adOpenKeyset = 1
    adOpenDynamic = 2
    adOpenStatic = 3
End Enum

Public Enum LockTypeEnum
    adLockReadOnly = 1
    adLockPessimistic = 2
    adLockOptimistic = 3
    adLockBatchOptimistic = 4
End Enum

Public Enum FieldAttributeEnum
    adFldUnspecified = -1
    adFldIsNullable = 32
End Enum

Public Interface Recordset
    Property CursorLocation() As CursorLocationEnum
    ReadOnly Property Fields() As Fields
    ReadOnly Property RecordCount() As Integer
    Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly, Optional ByVal Options As Integer = -1)
    Sub AddNew()
    Sub MoveFirst()
End Interface

Public Class Field
    Private ReadOnly _Owner As RecordsetClass
    Private ReadOnly _Index As Integer
    Public ReadOnly Name As String
    Public ReadOnly Type As DataTypeEnum
    Public ReadOnly DefinedSize As Integer
    Public ReadOnly Attributes As FieldAttributeEnum

    Friend Sub New(ByVal owner As RecordsetClass, ByVal index As Integer, ByVal name As String, ByVal type As DataTypeEnum, ByVal definedSize As Integer, ByVal attributes As FieldAttributeEnum)
        _Owner = owner : _Index = index : Me.Name = name : Me.Type = type : Me.DefinedSize = definedSize : Me.Attributes = attributes
    End Sub

    Public Property Value() As Object
        Get
            Return _Owner.CurrentRow()(_Index)
        End Get
        Set(ByVal v As Object)
            _Owner.CurrentRow()(_Index) = v
        End Set
    End Property
End Class

Public Class Fields
    Private ReadOnly _Owner As RecordsetClass
    Private ReadOnly _List As New List(Of Field)

    Friend Sub New(ByVal owner As RecordsetClass)
        _Owner = owner
    End Sub

    Public Sub Append(ByVal Name As String, ByVal Type As DataTypeEnum, Optional ByVal DefinedSize As Integer = 0, Optional ByVal Attrib As FieldAttributeEnum = FieldAttributeEnum.adFldUnspecified)
        If _Owner.IsOpen Then Throw New InvalidOperationException("Fields cannot be appended to an open recordset.")
        _List.Add(New Field(_Owner, _List.Count, Name, Type, DefinedSize, Attrib))
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Object) As Field
        Get
            ' An unknown name gives Nothing in this stub, unlike ADODB, where Fields.Item raises
            ' an error for a name that is not in the collection.
            If TypeOf index Is String Then Return _List.Find(Function(f) String.Equals(f.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
            Return _List(CInt(index))
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _List.Count
        End Get
    End Property
End Class

Public Class RecordsetClass
    Implements Recordset

    Private _CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Private ReadOnly _Fields As Fields
    Private ReadOnly _Rows As New List(Of Object())
    Private _Position As Integer = -1
    Friend IsOpen As Boolean

    Public Sub New()
        _Fields = New Fields(Me)
    End Sub

    Public Property CursorLocation() As CursorLocationEnum Implements Recordset.CursorLocation
        Get
            Return _CursorLocation
        End Get
        Set(ByVal value As CursorLocationEnum)
            _CursorLocation = value
        End Set
    End Property

    Public ReadOnly Property Fields() As Fields Implements Recordset.Fields
        Get
            Return _Fields
        End Get
    End Property

    Public ReadOnly Property RecordCount() As Integer Implements Recordset.RecordCount
        Get
            Return _Rows.Count
        End Get
    End Property

    Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly, Optional ByVal Options As Integer = -1) Implements Recordset.Open
        ' Only a recordset built in memory can be opened here: there is no data source behind it.
        If Source IsNot Nothing OrElse ActiveConnection IsNot Nothing Then Throw New NotSupportedException("Only a disconnected recordset can be opened.")
        ' CursorType, LockType and Options are ignored in this stub, whereas ADODB uses them to
        ' choose the cursor and locking.
        IsOpen = True
    End Sub

    Public Sub AddNew() Implements Recordset.AddNew
        If Not IsOpen Then Throw New InvalidOperationException("The recordset is not open.")
        _Rows.Add(New Object(_Fields.Count - 1) {})
        _Position = _Rows.Count - 1
    End Sub

    Public Sub MoveFirst() Implements Recordset.MoveFirst
        If _Rows.Count = 0 Then Throw New InvalidOperationException("The recordset holds no records.")
        _Position = 0
    End Sub

    Friend Function CurrentRow() As Object()
        If _Position < 0 OrElse _Position >= _Rows.Count Then Throw New InvalidOperationException("There is no current record.")
        Return _Rows(_Position)
    End Function
End Class
