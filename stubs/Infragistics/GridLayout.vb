' Stand-in for the Infragistics.Win.UltraWinGrid layout objects: the layout, its bands, columns, headers,
' overrides and value lists. Most settings only select looks and are kept as values; column visibility,
' captions, order, widths, styles and value lists decide what UltraGrid shows.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' Several enums, such as AutoFitStyle and ColumnStyle, declare fewer members than the
    ''' library's, and most layout, override and group-by settings are stored but never read. Unlike
    ''' the library, only these changes reach UltraGrid: a column's Hidden, Width, Style or
    ''' ValueList, a header's Caption or VisiblePosition, and a band's Hidden. Even those reach it
    ''' only once the band's Layout and that layout's Grid are set.
    ''' </summary>
    Public Enum Activation
        AllowEdit
        ActivateOnly
        NoEdit
        Disabled
    End Enum

    Public Enum AllowAddNew
        [Default]
        No
        Yes
    End Enum

    Public Enum AllowColMoving
        [Default]
        NotAllowed
    End Enum

    Public Enum AllowColSwapping
        [Default]
        NotAllowed
    End Enum

    Public Enum AllowMultiCellOperation
        [Default]
        None
        All
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum ButtonDisplayStyle
        OnMouseEnter
        Always
    End Enum

    Public Enum CellClickAction
        [Default]
        Edit
        RowSelect
        CellSelect
        EditAndSelectText
    End Enum

    Public Enum CellDisplayStyle
        [Default]
        FormattedText
    End Enum

    Public Enum ColumnStyle
        [Default]
        Button
        CheckBox
        DropDownList
    End Enum

    Public Enum HeaderClickAction
        [Default]
        SortMulti
    End Enum

    Public Enum LabelPosition
        [Default]
        LabelOnly
    End Enum

    Public Enum NewColumnLoadStyle
        Show
        Hide
    End Enum

    Public Enum RowSizing
        [Default]
        AutoFree
        AutoFixed
        Sychronized
    End Enum

    Public Enum ScrollBounds
        ScrollToLastItem
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Deferred
        Immediate
    End Enum

    Public Enum SelectType
        [Default]
        None
    End Enum

    Public Enum SortIndicator
        [Default]
        None
        Ascending
        Descending
    End Enum

    Public Enum SupportDataErrorInfo
        None
        RowsAndCells
    End Enum

    Public Enum UpdateMode
        OnRowChange
        OnCellChange
        OnUpdate
        OnCellChangeOrLostFocus
        OnRowChangeOrLostFocus
    End Enum

    Public Enum ViewStyleBand
        [Default]
        OutlookGroupBy
    End Enum

    Public Class ColumnHeader
        Private ReadOnly _Column As UltraGridColumn
        Private _Caption As String
        Private _VisiblePosition As Integer

        Friend Sub New(column As UltraGridColumn)
            _Column = column
        End Sub

        ''' <summary>The header text; the column key until a caption is set.</summary>
        Public Property Caption As String
            Get
                Return If(_Caption, _Column.Key)
            End Get
            Set(value As String)
                _Caption = value
                _Column.LayoutChanged()
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                Return _VisiblePosition
            End Get
            Set(value As Integer)
                ' The value is only stored: other headers keep their positions, and VisibleColumns
                ' breaks ties by collection order. The library instead shifts the other headers to
                ' make room.
                _VisiblePosition = value
                _Column.LayoutChanged()
            End Set
        End Property

        Public Property Appearance As New Appearance()
    End Class

    Public Class UltraGridColumn
        Private _Hidden As Boolean
        Private _Width As Integer
        Private _Style As ColumnStyle
        Private _ValueList As ValueList

        Public Sub New(key As String)
            Me.Key = key
            Header = New ColumnHeader(Me)
        End Sub

        Public Sub New(key As String, unboundIndex As Integer)
            Me.New(key)
        End Sub

        ''' <summary>
        ''' Only key and hidden take effect here; unboundIndex, valueList, sortedIndex and
        ''' sortIndicator are ignored. The library's constructor applies the sort order and
        ''' indicator that the designer passes.
        ''' </summary>
        Public Sub New(key As String, unboundIndex As Integer, valueList As Object, sortedIndex As Integer, sortIndicator As SortIndicator, hidden As Boolean)
            Me.New(key)
            _Hidden = hidden
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As ColumnHeader
        Public Property Band As UltraGridBand
            Get
                Return _Band
            End Get
            Friend Set(value As UltraGridBand)
                _Band = value
            End Set
        End Property
        Private _Band As UltraGridBand

        ''' <summary>The data field the column shows; Nothing for an unbound column.</summary>
        Friend Property PropertyDescriptor As PropertyDescriptor

        Public Property Hidden As Boolean
            Get
                Return _Hidden
            End Get
            Set(value As Boolean)
                _Hidden = value
                LayoutChanged()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _Width
            End Get
            Set(value As Integer)
                _Width = value
                LayoutChanged()
            End Set
        End Property

        Public Property Style As ColumnStyle
            Get
                Return _Style
            End Get
            Set(value As ColumnStyle)
                _Style = value
                LayoutChanged()
            End Set
        End Property

        Public Property ValueList As ValueList
            Get
                Return _ValueList
            End Get
            Set(value As ValueList)
                _ValueList = value
                LayoutChanged()
            End Set
        End Property

        Public Property CellActivation As Activation
        Public Property CellAppearance As New Appearance()
        Public Property CellButtonAppearance As New Appearance()
        Public Property CellClickAction As CellClickAction
        Public Property CellMultiLine As DefaultableBoolean
        Public Property ButtonDisplayStyle As ButtonDisplayStyle
        Public Property DataType As Type
        Public Property DefaultCellValue As Object
        Public Property CellDisplayStyle As CellDisplayStyle
        Public Property FilterCellAppearance As New Appearance()
        Public Property Format As String
        Public Property Formula As String
        Public ReadOnly Property RowLayoutColumnInfo As New RowLayoutColumnInfo()
        Public Property VertScrollBar As Boolean

        ''' <summary>The text shown for an empty cell.</summary>
        Public Property NullText As String = String.Empty

        Friend Sub LayoutChanged()
            _Band?.Layout?.Grid?.LayoutChanged()
        End Sub
    End Class

    Public Class RowLayoutColumnInfo
        Public Property LabelPosition As LabelPosition
    End Class

    Public Class BandHeader
        Public Property Appearance As New Appearance()
        Public Property Enabled As Boolean = True
    End Class

    Public Class ColumnsCollection
        Inherits KeyedCollection(Of String, UltraGridColumn)

        Private ReadOnly _Band As UltraGridBand

        Friend Sub New(band As UltraGridBand)
            _Band = band
        End Sub

        Public Sub AddRange(columns As Object())
            For Each column As UltraGridColumn In columns
                Add(column)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(item As UltraGridColumn) As String
            Return item.Key
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As UltraGridColumn)
            MyBase.InsertItem(index, item)
            item.Band = _Band
        End Sub
    End Class

    Public Class UltraGridBand
        Public Sub New(key As String, parentIndex As Integer)
            Me.Key = key
            Me.ParentIndex = parentIndex
            Columns = New ColumnsCollection(Me)
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property Header As New BandHeader()
        Friend ReadOnly Property ParentIndex As Integer

        ''' <summary>Whether the rows of this band are left out of the display.</summary>
        Public Property Hidden As Boolean
            Get
                Return _Hidden
            End Get
            Set(value As Boolean)
                _Hidden = value
                Layout?.Grid?.LayoutChanged()
            End Set
        End Property
        Private _Hidden As Boolean
        Friend Property Layout As UltraGridLayout

        Friend ReadOnly Property Index As Integer
            Get
                Return If(Layout Is Nothing, -1, Layout.Bands.IndexOf(Me))
            End Get
        End Property

        ''' <summary>The data fields that lead to the rows of each child band.</summary>
        Friend ReadOnly Property ChildRelations As New List(Of PropertyDescriptor)

        ''' <summary>The columns shown, in header order.</summary>
        Friend Function VisibleColumns() As List(Of UltraGridColumn)
            Dim result = Columns.Where(Function(c) Not c.Hidden AndAlso Not ChildRelations.Any(Function(r) r.Name = c.Key)).ToList()
            Return result.OrderBy(Function(c) c.Header.VisiblePosition).ThenBy(Function(c) Columns.IndexOf(c)).ToList()
        End Function
    End Class

    Public Class BandsCollection
        Inherits KeyedCollection(Of String, UltraGridBand)

        Protected Overrides Function GetKeyForItem(item As UltraGridBand) As String
            Return item.Key
        End Function
    End Class

    ''' <summary>The bands laid out in the designer; binding matches data to them by key.</summary>
    Public Class BandsSerializer
        Inherits Collection(Of UltraGridBand)
    End Class

    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As New Appearance()
        Public Property ActiveRowAppearance As New Appearance()
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSwapping As AllowColSwapping
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property AllowMultiCellOperations As AllowMultiCellOperation
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CardAreaAppearance As New Appearance()
        Public Property CellAppearance As New Appearance()
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property GroupByRowAppearance As New Appearance()
        Public Property HeaderAppearance As New Appearance()
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property MinRowHeight As Integer
        Public Property RowAppearance As New Appearance()
        Public Property RowSelectors As DefaultableBoolean
        Public Property RowSizing As RowSizing
        Public Property SelectTypeRow As SelectType
        Public Property SupportDataErrorInfo As SupportDataErrorInfo
        Public Property TemplateAddRowAppearance As New Appearance()
        Public Property WrapHeaderText As DefaultableBoolean
    End Class

    Public Class GroupByBox
        Public Property Appearance As New Appearance()
        Public Property BandLabelAppearance As New Appearance()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Hidden As Boolean
        Public Property PromptAppearance As New Appearance()
    End Class

    Public Class UltraGridLayout
        Friend Sub New(grid As UltraGrid)
            Me.Grid = grid
        End Sub

        Friend ReadOnly Property Grid As UltraGrid

        Public ReadOnly Property Bands As New BandsCollection()
        Public ReadOnly Property BandsSerializer As New BandsSerializer()
        Public ReadOnly Property Override As New UltraGridOverride()
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public ReadOnly Property ValueLists As New ValueListsCollection()
        Public Property Appearance As New Appearance()
        Public Property AutoFitStyle As AutoFitStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxBandDepth As Integer
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property NewColumnLoadStyle As NewColumnLoadStyle
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property UseFixedHeaders As Boolean
        Public Property ViewStyleBand As ViewStyleBand
    End Class

End Namespace
