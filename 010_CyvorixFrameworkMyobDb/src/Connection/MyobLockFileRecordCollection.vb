Namespace Connection
''' <summary>
''' A typed list of lock file records built on CollectionBase. The overridden hooks below reject any
''' element whose runtime type is not exactly MyobLockFileRecord.
''' </summary>
Public Class MyobLockFileRecordCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' The cast depends on the hooks having kept every element a MyobLockFileRecord. An index out
    ''' of range throws from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As MyobLockFileRecord
        Get
            Return CType(Me.List(index), MyobLockFileRecord)
        End Get
        Set(ByVal Value As MyobLockFileRecord)
            Me.List(index) = Value
        End Set
    End Property

    Public Overloads Sub Add(ByVal record As MyobLockFileRecord)
        Me.List.Add(record)
    End Sub

    ''' <summary>
    ''' The record is built from the raw bytes first. A byte array that is not 50 bytes long
    ''' therefore throws from the record constructor, and nothing is added.
    ''' </summary>
    Public Overloads Sub Add(ByVal record() As Byte)
        Me.List.Add(New MyobLockFileRecord(record))
    End Sub

    Public Function Contains(ByVal record As MyobLockFileRecord) As Boolean
        Return Me.List.Contains(record)
    End Function

    Public Function IndexOf(ByVal record As MyobLockFileRecord) As Integer
        Return Me.List.IndexOf(record)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal record As MyobLockFileRecord)
        Me.List.Insert(index, record)
    End Sub

    Public Overloads Sub Remove(ByVal record As MyobLockFileRecord)
        Me.List.Remove(record)
    End Sub

#Region " Overrides "

    ''' <summary>
    ''' The check compares exact types rather than assignability, so a subclass of
    ''' MyobLockFileRecord is refused as well.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        If GetType(MyobLockFileRecord) IsNot value.GetType() Then
            Throw New ArgumentException("value must be of type MyobLockFileRecord.", "value")
        End If
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        If GetType(MyobLockFileRecord) IsNot value.GetType() Then
            Throw New ArgumentException("value must be of type MyobLockFileRecord.", "value")
        End If
    End Sub

    ''' <summary>
    ''' Only the incoming value is checked; the oldValue being replaced is not inspected.
    ''' </summary>
    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
        If GetType(MyobLockFileRecord) IsNot newValue.GetType() Then
            Throw New ArgumentException("value must be of type MyobLockFileRecord.", "value")
        End If
    End Sub

    ''' <summary>
    ''' CollectionBase calls OnValidate before it inserts, sets or removes, so this check runs ahead
    ''' of the others. It calls value.GetType() without calling the base method, so a Nothing
    ''' element fails with a NullReferenceException rather than an ArgumentNullException.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)
        If GetType(MyobLockFileRecord) IsNot value.GetType() Then
            Throw New ArgumentException("value must be of type MyobLockFileRecord.", "value")
        End If
    End Sub

#End Region

End Class
End Namespace
