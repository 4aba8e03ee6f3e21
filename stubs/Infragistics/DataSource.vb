' Stand-in for Infragistics.Win.UltraWinDataSource: UltraDataSource holds the band, child bands and
' columns that the forms' designer code adds to it.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.Infragistics.Win.UltraWinDataSource

    ''' <summary>
    ''' Only the tree of band and column keys is kept here; unlike the library's UltraDataSource,
    ''' this one holds no rows to supply to bound controls.
    ''' </summary>
    Public Class UltraDataColumn
        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
    End Class

    Public Class UltraDataColumnsCollection
        Inherits Collection(Of UltraDataColumn)

        Public Sub AddRange(columns As Object())
            For Each column As UltraDataColumn In columns
                Add(column)
            Next
        End Sub
    End Class

    Public Class UltraDataBandsCollection
        Inherits Collection(Of UltraDataBand)

        Public Sub AddRange(bands As Object())
            For Each band As UltraDataBand In bands
                Add(band)
            Next
        End Sub
    End Class

    Public Class UltraDataBand
        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
        Public ReadOnly Property Columns As New UltraDataColumnsCollection()
        Public ReadOnly Property ChildBands As New UltraDataBandsCollection()
    End Class

    Public Class UltraDataSource
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Band As New UltraDataBand(String.Empty)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
