' Keeps an ordered, index-addressable list of ConsolidationCompanyFile objects on top of
' CollectionBase. Its typed wrappers around the untyped List let callers add, find, insert and
' remove company files without casts. ConsolidationSQL keeps the files it is to process in one of
' these, and records its skipped and imported files in two more.
Imports System.Collections

Namespace Import
    Public Class ConsolidationCompanyFileCollection
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As ConsolidationCompanyFile
            Get
                ' Items are cast back on read; the typed members here only ever put
                ' ConsolidationCompanyFile values into the list.
                Return CType(MyBase.List.Item(index), ConsolidationCompanyFile)
            End Get
            Set(ByVal value As ConsolidationCompanyFile)
                MyBase.List.Item(index) = value
            End Set
        End Property

        Public Overloads Sub Add(ByVal consol As ConsolidationCompanyFile)
            MyBase.List.Add(consol)
        End Sub

        Public Overloads Sub Add(ByVal consolCollection As ConsolidationCompanyFileCollection)
            ' Appends the other collection's items after the existing ones, in their order;
            ' duplicates are kept.
            For Each itm As ConsolidationCompanyFile In consolCollection
                MyBase.List.Add(itm)
            Next
        End Sub

        Public Overloads Function Contains(ByVal consol As ConsolidationCompanyFile) As Boolean
            Return MyBase.List.Contains(consol)
        End Function

        Public Overloads Function IndexOf(ByVal consol As ConsolidationCompanyFile) As Integer
            Return MyBase.List.IndexOf(consol)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal consol As ConsolidationCompanyFile)
            MyBase.List.Insert(index, consol)
        End Sub

        Public Overloads Sub Remove(ByVal consol As ConsolidationCompanyFile)
            ' Membership is checked first so that a missing item raises an ArgumentException
            ' carrying this collection's own message.
            If MyBase.List.Contains(consol) Then
                MyBase.List.Remove(consol)
            Else
                Throw New ArgumentException("Could not find item to remove in ConsolidationCompanyFileNew collection.")
            End If
        End Sub
    End Class
End Namespace
