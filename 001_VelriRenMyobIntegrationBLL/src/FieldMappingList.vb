''' <summary>
''' Strongly typed collection of FieldMapping objects built on CollectionBase, with lookups either
''' by position or by MYOB field name. Name lookups walk the list from the start and stop at the
''' first entry whose MyobFieldName equals the given string, so with duplicate names only the
''' earliest is ever found. Contains by name answers False on a miss, but the name indexer throws
''' InvalidOperationException, and its setter runs that same lookup and then overwrites the matched
''' slot in place. Contains and IndexOf by object rely on the list's equality, which for
''' FieldMapping is reference identity; Remove ignores items not present.
''' </summary>
Public Class FieldMappingList
    Inherits System.Collections.CollectionBase

    Public Function Contains(ByVal oFieldMapping As FieldMapping) As Boolean
        Return list.Contains(oFieldMapping)
    End Function

    Public Function Contains(ByVal oMyobFieldName As String) As Boolean
        Dim i As FieldMapping
        Dim rslt As Boolean = False

        For Each i In list
            If (i.MyobFieldName = oMyobFieldName) Then
                rslt = True
                Exit For
            End If
        Next

        Return rslt
    End Function

    Default Public Property Item(ByVal index As Integer) As FieldMapping
        Get
            Return CType(list(index), FieldMapping)
        End Get

        Set(ByVal Value As FieldMapping)
            list(index) = Value
        End Set
    End Property

    Default Public Property Item(ByVal oMyobFieldName As String) As FieldMapping
        Get
            Dim i As FieldMapping
            Dim rslt As FieldMapping = Nothing

            For Each i In list
                If (i.MyobFieldName = oMyobFieldName) Then
                    rslt = i
                    Exit For
                End If
            Next

            If IsNothing(rslt) Then
                Throw New InvalidOperationException(String.Format("Could not find FieldMapping in list with Myob Field Name '{0}'.", oMyobFieldName))
            End If

            Return rslt
        End Get

        Set(ByVal Value As FieldMapping)
            list(list.IndexOf(Item(oMyobFieldName))) = Value
        End Set
    End Property

    Public Sub Add(ByVal item As FieldMapping)
        list.Add(item)
    End Sub

    Public Function IndexOf(ByVal item As FieldMapping) As Integer
        Return list.IndexOf(item)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As FieldMapping)
        list.Insert(index, item)
    End Sub

    Public Sub Remove(ByVal item As FieldMapping)
        If list.Contains(item) = True Then
            list.Remove(item)
        End If
    End Sub
End Class
