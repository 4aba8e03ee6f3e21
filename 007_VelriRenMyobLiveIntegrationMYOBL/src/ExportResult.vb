''' <summary>
''' Collects the results of an export run: Records is the live underlying list that Add appends to,
''' while SuccessRecords and ErrorRecords each build a new list, split on whether an item's Errors
''' list is empty, so between them they cover every record.
''' </summary>
Public Class ExportResult
    Private _ExportResultItems As New List(Of ExportResultItem)

    Public ReadOnly Property Records() As System.Collections.Generic.List(Of ExportResultItem)
        Get
            Return _ExportResultItems
        End Get
    End Property

    Public ReadOnly Property SuccessRecords() As System.Collections.Generic.List(Of ExportResultItem)
        Get
            Return (From _item In _ExportResultItems Where _item.Errors.Count = 0 Select _item).ToList
        End Get
    End Property

    Public ReadOnly Property ErrorRecords() As System.Collections.Generic.List(Of ExportResultItem)
        Get
            Return (From _item In _ExportResultItems Where _item.Errors.Count > 0 Select _item).ToList
        End Get
    End Property

    Public Sub Add(ByVal value As ExportResultItem)
        _ExportResultItems.Add(value)
    End Sub
End Class
