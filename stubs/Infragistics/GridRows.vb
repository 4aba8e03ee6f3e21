' Stand-in for the Infragistics.Win.UltraWinGrid rows and cells: a row wraps one item of the bound list
' (ListObject) and holds its child band rows; a cell reads and writes the item's field, or keeps its own
' value for an unbound column. Changes are shown at once by the owning UltraGrid.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.Infragistics.Win.UltraWinGrid

    Public Class UltraGridCell
        Private WithEvents _ButtonAppearance As New Appearance()
        Private _UnboundValue As Object
        Private _UnboundSet As Boolean

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn
        ''' <summary>
        ''' Only AllowEdit lets the user edit in this stub, and any other Activation just makes the
        ''' grid cell read-only, so a Disabled cell is neither greyed out nor kept from becoming
        ''' current, unlike the Infragistics grid, where Disabled does both.
        ''' </summary>
        Public Property Activation As Activation
            Get
                Return _Activation
            End Get
            Set(value As Activation)
                _Activation = value
                Row.Grid?.ShowCell(Me)
            End Set
        End Property
        Private _Activation As Activation = Activation.AllowEdit

        Public Property ButtonAppearance As Appearance
            Get
                Return _ButtonAppearance
            End Get
            Set(value As Appearance)
                _ButtonAppearance = value
                ButtonAppearance_Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The field of the row's item for a bound column; the cell's own value otherwise.</summary>
        Public Property Value As Object
            Get
                Dim field = Column.PropertyDescriptor
                If field Is Nothing Then Return If(_UnboundSet, _UnboundValue, UnboundDefault())
                Dim result = field.GetValue(Row.ListObject)
                Return If(result, DBNull.Value)
            End Get
            Set(value As Object)
                Dim field = Column.PropertyDescriptor
                If field Is Nothing Then
                    _UnboundValue = value
                    _UnboundSet = True
                Else
                    field.SetValue(Row.ListObject, If(TypeOf value Is DBNull AndAlso Not TypeOf Row.ListObject Is DataRowView, Nothing, value))
                    ' This stub ends the item's edit right after each cell write, whatever the
                    ' grid's UpdateMode says, whereas the Infragistics grid commits to the data
                    ' source at the point its UpdateMode names, such as when the user leaves the
                    ' row.
                    TryCast(Row.ListObject, IEditableObject)?.EndEdit()
                End If
                Row.Grid?.ShowCell(Me)
            End Set
        End Property

        ''' <summary>An unbound cell not yet set holds the column's DefaultCellValue, else the empty value of its DataType.</summary>
        Private Function UnboundDefault() As Object
            If Column.DefaultCellValue IsNot Nothing Then Return Column.DefaultCellValue
            If Column.DataType IsNot Nothing AndAlso Column.DataType.IsValueType Then Return Activator.CreateInstance(Column.DataType)
            Return DBNull.Value
        End Function

        ''' <summary>The value as shown: formatted with the column's Format, or the value list text.</summary>
        Friend ReadOnly Property Text As String
            Get
                Dim current = Value
                If current Is Nothing OrElse TypeOf current Is DBNull Then Return Column.NullText
                Dim item = Column.ValueList?.ValueListItems.FindByValue(current)
                If item IsNot Nothing Then Return item.DisplayText
                If TypeOf current Is IFormattable AndAlso Not String.IsNullOrEmpty(Column.Format) Then
                    Return DirectCast(current, IFormattable).ToString(Column.Format, Globalization.CultureInfo.CurrentCulture)
                End If
                Return Convert.ToString(current)
            End Get
        End Property

        Private Sub ButtonAppearance_Changed(sender As Object, e As EventArgs) Handles _ButtonAppearance.Changed
            Row.Grid?.ShowCell(Me)
        End Sub
    End Class

    Public Class CellsCollection

        Private ReadOnly _Row As UltraGridRow
        Private ReadOnly _Cells As New Dictionary(Of UltraGridColumn, UltraGridCell)

        Friend Sub New(row As UltraGridRow)
            _Row = row
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return Item(_Row.Band.Columns(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return Item(_Row.Band.Columns(index))
            End Get
        End Property

        Default Friend ReadOnly Property Item(column As UltraGridColumn) As UltraGridCell
            Get
                Dim cell As UltraGridCell = Nothing
                If Not _Cells.TryGetValue(column, cell) Then
                    cell = New UltraGridCell(_Row, column)
                    _Cells(column) = cell
                End If
                Return cell
            End Get
        End Property
    End Class

    Public Class RowsCollection
        Inherits ReadOnlyCollection(Of UltraGridRow)

        Friend Sub New()
            MyBase.New(New List(Of UltraGridRow))
        End Sub

        Friend ReadOnly Property List As List(Of UltraGridRow)
            Get
                Return DirectCast(Items, List(Of UltraGridRow))
            End Get
        End Property
    End Class

    Public Class UltraGridChildBand
        Friend Sub New(band As UltraGridBand)
            Me.Band = band
        End Sub

        Friend ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property Rows As New RowsCollection()

        Friend ReadOnly Property Key As String
            Get
                Return Band.Key
            End Get
        End Property
    End Class

    Public Class ChildBandsCollection
        Inherits KeyedCollection(Of String, UltraGridChildBand)

        Protected Overrides Function GetKeyForItem(item As UltraGridChildBand) As String
            Return item.Key
        End Function
    End Class

    Public Class UltraGridRow
        Private WithEvents _Appearance As New Appearance()
        Private _Expanded As Boolean

        Friend Sub New(grid As UltraGrid, band As UltraGridBand, listObject As Object, parentRow As UltraGridRow, sourceList As IList)
            Me.Grid = grid
            Me.Band = band
            Me.ListObject = listObject
            Me.ParentRow = parentRow
            Me.SourceList = sourceList
            Cells = New CellsCollection(Me)
        End Sub

        Friend ReadOnly Property Grid As UltraGrid
        Friend ReadOnly Property SourceList As IList
        ''' <summary>The grid line showing this row, while it is shown.</summary>
        Friend Property DisplayRow As Windows.Forms.DataGridViewRow

        Friend ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property ListObject As Object
        Friend ReadOnly Property ParentRow As UltraGridRow
        Public ReadOnly Property Cells As CellsCollection
        Public ReadOnly Property ChildBands As New ChildBandsCollection()
        Public Property Activation As Activation
            Get
                Return _Activation
            End Get
            Set(value As Activation)
                _Activation = value
                Grid?.ShowRowCells(Me)
            End Set
        End Property
        Private _Activation As Activation = Activation.AllowEdit

        Public Property Appearance As Appearance
            Get
                Return _Appearance
            End Get
            Set(value As Appearance)
                _Appearance = value
                Appearance_Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Whether the child band rows are shown under this row.</summary>
        Public Property Expanded As Boolean
            Get
                Return _Expanded
            End Get
            Set(value As Boolean)
                If value = _Expanded Then Return
                _Expanded = value
                Grid?.ShowExpansion(Me)
            End Set
        End Property

        Friend ReadOnly Property HasChildRows As Boolean
            Get
                Return ChildBands.Any(Function(b) b.Rows.Count > 0 AndAlso Not b.Band.Hidden)
            End Get
        End Property

        Public Function GetCellValue(column As UltraGridColumn) As Object
            Return Cells(column).Value
        End Function

        ''' <summary>Deletes the row's item from the bound list, after the grid's BeforeRowsDeleted.</summary>
        Public Function Delete() As Boolean
            Return Grid.DeleteRow(Me)
        End Function

        Private Sub Appearance_Changed(sender As Object, e As EventArgs) Handles _Appearance.Changed
            Grid?.ShowRowAppearance(Me)
        End Sub
    End Class

End Namespace
