' Stand-in for Infragistics.Win value lists: items pairing a stored value with the text shown for it,
' used by the combo editors and by grid columns.
Imports System.Collections.ObjectModel

Namespace Global.Infragistics.Win

    Public Class ValueListItem
        Public Sub New()
        End Sub

        Public Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub

        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property ListObject As Object

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    Public Class ValueListItemsCollection
        Inherits Collection(Of ValueListItem)

        Friend Event Changed As EventHandler

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function

        Public Sub AddRange(items As ValueListItem())
            For Each entry In items
                Add(entry)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ValueListItem)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The item whose value equals the given one, compared as text, or Nothing.</summary>
        Friend Function FindByValue(value As Object) As ValueListItem
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            For Each entry In Me
                If Object.Equals(entry.DataValue, value) OrElse String.Equals(Convert.ToString(entry.DataValue), Convert.ToString(value)) Then Return entry
            Next
            Return Nothing
        End Function
    End Class

    Public Class ValueList
        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection()
    End Class

    Public Class ValueListsCollection
        Inherits KeyedCollection(Of String, ValueList)

        Public Overloads Function Add(key As String) As ValueList
            Dim list As New ValueList(key)
            Add(list)
            Return list
        End Function

        Public Function Exists(key As String) As Boolean
            Return Contains(key)
        End Function

        Protected Overrides Function GetKeyForItem(item As ValueList) As String
            Return item.Key
        End Function
    End Class

End Namespace
