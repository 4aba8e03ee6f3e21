' Stand-in for Infragistics.Win.UltraWinGrid.UltraGrid: a Windows Forms DataGridView that shows the rows
' of its DataSource. A DataSet or DataTable with relations gives parent rows with child band rows shown
' under an expanded parent (with the child band's headers); the designer's bands give captions, order,
' hidden and unbound columns. It raises InitializeLayout, InitializeRow, CellChange, ClickCellButton,
' DoubleClickRow, AfterRowActivate, BeforeRowsDeleted and Error like the grid the forms were built for.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Infragistics.Win.UltraWinGrid

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs

        Friend Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub

        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs

        Friend Sub New(row As UltraGridRow, reInitialize As Boolean)
            Me.Row = row
            Me.ReInitialize = reInitialize
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property ReInitialize As Boolean
    End Class

    Public Class CellEventArgs
        Inherits EventArgs

        Friend Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub

        Public ReadOnly Property Cell As UltraGridCell
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs

        Friend Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub

        Public ReadOnly Property Row As UltraGridRow
    End Class

    Public Class BeforeRowsDeletedEventArgs
        Inherits CancelEventArgs

        Friend Sub New(rows As UltraGridRow(), displayPromptMsg As Boolean)
            Me.Rows = rows
            Me.DisplayPromptMsg = displayPromptMsg
        End Sub

        Public ReadOnly Property Rows As UltraGridRow()
        Public Property DisplayPromptMsg As Boolean
    End Class

    Public Class ErrorEventArgs
        Inherits CancelEventArgs

        Friend Sub New(errorText As String)
            Me.ErrorText = errorText
        End Sub

        Public Property ErrorText As String
    End Class

    Public Delegate Sub InitializeLayoutEventHandler(sender As Object, e As InitializeLayoutEventArgs)
    Public Delegate Sub InitializeRowEventHandler(sender As Object, e As InitializeRowEventArgs)
    Public Delegate Sub CellEventHandler(sender As Object, e As CellEventArgs)
    Public Delegate Sub DoubleClickRowEventHandler(sender As Object, e As DoubleClickRowEventArgs)
    Public Delegate Sub BeforeRowsDeletedEventHandler(sender As Object, e As BeforeRowsDeletedEventArgs)
    Public Delegate Sub ErrorEventHandler(sender As Object, e As ErrorEventArgs)

    Public Class UltraGrid
        Inherits DataGridView

        ''' <summary>Marks the grid line that shows a child band's column captions above its rows.</summary>
        Private Class CaptionLine
            Public Sub New(parentRow As UltraGridRow)
                Me.ParentRow = parentRow
            End Sub

            Public ReadOnly Property ParentRow As UltraGridRow
        End Class

        Private _DataSource As Object
        Private _List As IList
        Private _ActiveRow As UltraGridRow
        Private _UpdateDepth As Integer
        Private _Showing As Boolean
        Private _SyncSuspended As Integer
        Private _SyncPending As Boolean

        Public Event InitializeLayout As InitializeLayoutEventHandler
        Public Event InitializeRow As InitializeRowEventHandler
        ''' <summary>
        ''' CellChange is raised once, when an edit is committed (see OnCellValueChanged), unlike
        ''' the Infragistics grid, which raises it while the user changes the cell's editor, such as
        ''' on each keystroke.
        ''' </summary>
        Public Event CellChange As CellEventHandler
        Public Event ClickCellButton As CellEventHandler
        Public Event DoubleClickRow As DoubleClickRowEventHandler
        Public Event BeforeRowsDeleted As BeforeRowsDeletedEventHandler
        Public Event [Error] As ErrorEventHandler
        Public Event AfterRowActivate As EventHandler

        Public Sub New()
            DisplayLayout = New UltraGridLayout(Me)
            Rows = New RowsCollection()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            AutoGenerateColumns = False
            RowHeadersVisible = False
            MultiSelect = False
            BackgroundColor = SystemColors.Window
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
        Public Shadows ReadOnly Property Rows As RowsCollection
        ''' <summary>
        ''' UpdateMode and TextRenderingMode are only stored in this stub: each committed cell edit
        ''' is written to the item at once, and the DataGridView draws text as it always does.
        ''' </summary>
        Public Property UpdateMode As UpdateMode
        Public Property TextRenderingMode As TextRenderingMode

        ''' <summary>While suspended, changes of the bound list are not brought into the rows.</summary>
        Public Sub SuspendRowSynchronization()
            _SyncSuspended += 1
        End Sub

        Public Sub ResumeRowSynchronization()
            If _SyncSuspended > 0 Then _SyncSuspended -= 1
            If _SyncSuspended = 0 AndAlso _SyncPending Then
                _SyncPending = False
                SyncRows()
                Render()
            End If
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return _DataSource
            End Get
            Set(value As Object)
                _DataSource = value
                Bind()
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Return _ActiveRow
            End Get
            Set(value As UltraGridRow)
                If value?.DisplayRow?.DataGridView Is Me Then
                    CurrentCell = value.DisplayRow.Cells(0)
                Else
                    SetActiveRow(value)
                End If
            End Set
        End Property

        Public Sub BeginUpdate()
            _UpdateDepth += 1
        End Sub

        Public Sub EndUpdate()
            If _UpdateDepth > 0 Then _UpdateDepth -= 1
            If _UpdateDepth = 0 Then Render()
        End Sub

#Region " Binding "

        Private Shared Function ResolveList(source As Object) As IList
            If TypeOf source Is DataSet Then
                Dim tables = DirectCast(source, DataSet).Tables.Cast(Of DataTable)()
                Dim root = If(tables.FirstOrDefault(Function(t) t.ParentRelations.Count = 0), tables.FirstOrDefault())
                Return root?.DefaultView
            End If
            If TypeOf source Is DataTable Then Return DirectCast(source, DataTable).DefaultView
            If TypeOf source Is IList Then Return DirectCast(source, IList)
            If TypeOf source Is IListSource Then Return DirectCast(source, IListSource).GetList()
            Return Nothing
        End Function

        Private Sub Bind()
            If TypeOf _List Is IBindingList Then RemoveHandler DirectCast(_List, IBindingList).ListChanged, AddressOf List_ListChanged
            _List = ResolveList(_DataSource)
            DisplayLayout.Bands.Clear()
            Rows.List.Clear()
            SetActiveRow(Nothing)
            If _List IsNot Nothing Then
                Dim rootKey = If(TypeOf _List Is DataView, DirectCast(_List, DataView).Table.TableName, ListBindingHelper.GetListName(_List, Nothing))
                BuildBand(rootKey, -1, New PropertyDescriptor() {})
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                For Each entry In _List
                    Rows.List.Add(NewRow(DisplayLayout.Bands(0), entry, Nothing, _List))
                Next
                If TypeOf _List Is IBindingList Then AddHandler DirectCast(_List, IBindingList).ListChanged, AddressOf List_ListChanged
            End If
            Render()
        End Sub

        ''' <summary>Adds the band of a list (the designer's band of that key when there is one) and its child bands.</summary>
        Private Sub BuildBand(key As String, parentIndex As Integer, accessors As PropertyDescriptor())
            Dim designed = DisplayLayout.BandsSerializer.FirstOrDefault(Function(b) b.Key = key)
            If designed Is Nothing AndAlso parentIndex = -1 Then designed = DisplayLayout.BandsSerializer.FirstOrDefault(Function(b) b.ParentIndex = -1)
            Dim band = If(designed, New UltraGridBand(key, parentIndex))
            band.Layout = DisplayLayout
            band.ChildRelations.Clear()
            For Each column In band.Columns
                column.PropertyDescriptor = Nothing
            Next
            DisplayLayout.Bands.Add(band)
            Dim fields = ListBindingHelper.GetListItemProperties(_List, accessors)
            For Each field As PropertyDescriptor In fields
                If GetType(IList).IsAssignableFrom(field.PropertyType) Then
                    band.ChildRelations.Add(field)
                    If Not DisplayLayout.Bands.Contains(field.Name) Then BuildBand(field.Name, band.Index, accessors.Concat({field}).ToArray())
                Else
                    If Not band.Columns.Contains(field.Name) Then
                        Dim added As New UltraGridColumn(field.Name)
                        band.Columns.Add(added)
                        added.Hidden = designed IsNot Nothing AndAlso DisplayLayout.NewColumnLoadStyle = NewColumnLoadStyle.Hide
                    End If
                    Dim column = band.Columns(field.Name)
                    column.PropertyDescriptor = field
                    If column.DataType Is Nothing Then column.DataType = field.PropertyType
                End If
            Next
        End Sub

        ''' <summary>Makes the row of one item with its child band rows, raising InitializeRow for each.</summary>
        Private Function NewRow(band As UltraGridBand, item As Object, parentRow As UltraGridRow, source As IList) As UltraGridRow
            Dim row As New UltraGridRow(Me, band, item, parentRow, source)
            RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, False))
            For Each relation In band.ChildRelations
                Dim childList = TryCast(relation.GetValue(item), IList)
                If childList Is Nothing OrElse Not DisplayLayout.Bands.Contains(relation.Name) Then Continue For
                Dim childBand As New UltraGridChildBand(DisplayLayout.Bands(relation.Name))
                row.ChildBands.Add(childBand)
                For Each childItem In childList
                    childBand.Rows.List.Add(NewRow(childBand.Band, childItem, row, childList))
                Next
            Next
            Return row
        End Function

        Private Shared Function ItemKey(item As Object) As Object
            Return If(TypeOf item Is DataRowView, DirectCast(item, DataRowView).Row, item)
        End Function

        ''' <summary>Brings the rows in line with the bound list, keeping the rows of items still there.</summary>
        Private Sub SyncRows()
            Dim existing As New Dictionary(Of Object, UltraGridRow)
            For Each row In Rows
                existing(ItemKey(row.ListObject)) = row
            Next
            Dim current As New List(Of UltraGridRow)
            For Each entry In _List
                Dim row As UltraGridRow = Nothing
                If Not existing.TryGetValue(ItemKey(entry), row) Then row = NewRow(DisplayLayout.Bands(0), entry, Nothing, _List)
                current.Add(row)
            Next
            Rows.List.Clear()
            Rows.List.AddRange(current)
            If _ActiveRow IsNot Nothing AndAlso Not Rows.Contains(_ActiveRow) Then SetActiveRow(Nothing)
        End Sub

        Private Sub List_ListChanged(sender As Object, e As ListChangedEventArgs)
            If _SyncSuspended > 0 Then
                _SyncPending = True
                Return
            End If
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    If e.NewIndex >= 0 AndAlso e.NewIndex < Rows.Count Then
                        Dim row = Rows(e.NewIndex)
                        RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, True))
                        ShowRowCells(row)
                    End If
                Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.ItemMoved, ListChangedType.Reset
                    SyncRows()
                    Render()
            End Select
        End Sub

        ''' <summary>Raises BeforeRowsDeleted, asks when the prompt is left on, then deletes the row's item.</summary>
        Friend Function DeleteRow(row As UltraGridRow) As Boolean
            Dim args As New BeforeRowsDeletedEventArgs({row}, True)
            RaiseEvent BeforeRowsDeleted(Me, args)
            If args.Cancel Then Return False
            If args.DisplayPromptMsg AndAlso MessageBox.Show("You have selected 1 row for deletion." & Environment.NewLine & "Choose Yes to delete the row or No to exit.", "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
            If TypeOf row.ListObject Is DataRowView Then
                DirectCast(row.ListObject, DataRowView).Delete()
            Else
                row.SourceList.Remove(row.ListObject)
            End If
            If row.ParentRow IsNot Nothing Then
                row.ParentRow.ChildBands(row.Band.Key).Rows.List.Remove(row)
                Render()
            ElseIf Not TypeOf _List Is IBindingList Then
                SyncRows()
                Render()
            End If
            Return True
        End Function

#End Region

#Region " Display "

        ''' <summary>Called when a column setting that changes the display is set.</summary>
        Friend Sub LayoutChanged()
            If DisplayLayout.Bands.Count > 0 Then Render()
        End Sub

        ''' <summary>Rebuilds the grid lines: one per shown row, child rows under expanded parents.</summary>
        Private Sub Render()
            If _UpdateDepth > 0 OrElse _Showing Then Return
            _Showing = True
            Try
                MyBase.Rows.Clear()
                MyBase.Columns.Clear()
                If DisplayLayout.Bands.Count = 0 Then Return
                Dim rootColumns = DisplayLayout.Bands(0).VisibleColumns()
                Dim count = DisplayLayout.Bands.Max(Function(b) b.VisibleColumns().Count)
                Dim fill = DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
                ' This narrow leading column stands in for the Infragistics expansion indicators.
                ' It shows "+" or "-" as text, a click on it toggles Expanded (see OnCellClick),
                ' and it is hidden when there is only one band.
                Dim expander As New DataGridViewTextBoxColumn With {.Width = 22, .ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable, .Resizable = DataGridViewTriState.False}
                expander.Visible = DisplayLayout.Bands.Count > 1
                MyBase.Columns.Add(expander)
                ' Grid columns take their captions and widths from the root band only. Child band
                ' rows reuse the same columns by position, with their own captions on a bold
                ' caption line, unlike the Infragistics grid, which lays out each band's columns
                ' separately.
                For i = 0 To count - 1
                    Dim column As New DataGridViewTextBoxColumn With {.SortMode = DataGridViewColumnSortMode.NotSortable}
                    If i < rootColumns.Count Then
                        column.HeaderText = rootColumns(i).Header.Caption
                        If rootColumns(i).Width > 0 Then column.Width = rootColumns(i).Width
                        If fill Then column.FillWeight = Math.Max(rootColumns(i).Width, 20)
                    End If
                    MyBase.Columns.Add(column)
                Next
                If fill Then expander.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                AutoSizeColumnsMode = If(fill, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                Dim multiLine = DisplayLayout.Bands.Any(Function(b) b.Columns.Any(Function(c) c.CellMultiLine = DefaultableBoolean.True))
                AutoSizeRowsMode = If(multiLine, DataGridViewAutoSizeRowsMode.AllCells, DataGridViewAutoSizeRowsMode.None)
                If DisplayLayout.Override.MinRowHeight > 0 Then RowTemplate.MinimumHeight = DisplayLayout.Override.MinRowHeight
                Dim lines As New List(Of DataGridViewRow)
                For Each row In Rows
                    AddLines(row, lines)
                Next
                MyBase.Rows.AddRange(lines.ToArray())
            Finally
                _Showing = False
            End Try
        End Sub

        ''' <summary>Adds the grid line of a row and, when it is expanded, the lines of its child bands.</summary>
        Private Sub AddLines(row As UltraGridRow, lines As List(Of DataGridViewRow))
            Dim line As New DataGridViewRow With {.Tag = row}
            line.Cells.Add(New DataGridViewTextBoxCell With {.Value = If(row.HasChildRows, If(row.Expanded, "-", "+"), String.Empty)})
            Dim columns = row.Band.VisibleColumns()
            For Each column In columns
                line.Cells.Add(MakeCell(row.Cells(column)))
            Next
            For i = columns.Count + 1 To MyBase.Columns.Count - 1
                line.Cells.Add(New DataGridViewTextBoxCell With {.ReadOnly = True})
            Next
            row.DisplayRow = line
            ApplyRowAppearance(row)
            lines.Add(line)
            If Not row.Expanded Then Return
            For Each childBand In row.ChildBands
                If childBand.Rows.Count = 0 OrElse childBand.Band.Hidden Then Continue For
                Dim header As New DataGridViewRow With {.Tag = New CaptionLine(row)}
                header.Cells.Add(New DataGridViewTextBoxCell())
                Dim childColumns = childBand.Band.VisibleColumns()
                For i = 0 To MyBase.Columns.Count - 2
                    header.Cells.Add(New DataGridViewTextBoxCell With {.Value = If(i < childColumns.Count, childColumns(i).Header.Caption, String.Empty)})
                Next
                header.DefaultCellStyle.BackColor = SystemColors.Control
                header.DefaultCellStyle.Font = New Font(Font, FontStyle.Bold)
                header.ReadOnly = True
                lines.Add(header)
                For Each child In childBand.Rows
                    AddLines(child, lines)
                Next
            Next
        End Sub

        ''' <summary>The grid cell for a row cell: a button, check box or value list as the column asks, else text.</summary>
        Private Function MakeCell(cell As UltraGridCell) As DataGridViewCell
            Dim column = cell.Column
            Dim result As DataGridViewCell
            If column.Style = ColumnStyle.Button Then
                result = New DataGridViewButtonCell()
            ElseIf column.Style = ColumnStyle.CheckBox OrElse column.DataType Is GetType(Boolean) Then
                result = New DataGridViewCheckBoxCell()
            ElseIf column.ValueList IsNot Nothing Then
                Dim combo As New DataGridViewComboBoxCell With {.FlatStyle = FlatStyle.Flat}
                For Each entry In column.ValueList.ValueListItems
                    combo.Items.Add(entry.DisplayText)
                Next
                result = combo
            Else
                result = New DataGridViewTextBoxCell()
            End If
            result.Value = DisplayValue(cell)
            ApplyCellAppearance(cell, result)
            Return result
        End Function

        Private Shared Function DisplayValue(cell As UltraGridCell) As Object
            If cell.Column.Style = ColumnStyle.CheckBox OrElse cell.Column.DataType Is GetType(Boolean) Then
                Dim current = cell.Value
                Return current IsNot Nothing AndAlso Not TypeOf current Is DBNull AndAlso Convert.ToBoolean(current)
            End If
            Return cell.Text
        End Function

        Private Sub ApplyCellAppearance(cell As UltraGridCell, target As DataGridViewCell)
            target.ReadOnly = Not CanEdit(cell)
            Dim look = cell.Column.CellAppearance
            If Not look.BackColor.IsEmpty AndAlso look.BackColor.A = 255 Then target.Style.BackColor = look.BackColor
            If Not look.ForeColor.IsEmpty Then target.Style.ForeColor = look.ForeColor
            ' Only a right horizontal alignment is applied here, and any other TextHAlign leaves
            ' the default left alignment, whereas the Infragistics grid also honours center
            ' alignment.
            If String.Equals(look.TextHAlignAsString, "Right", StringComparison.OrdinalIgnoreCase) Then target.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            If cell.Column.CellMultiLine = DefaultableBoolean.True Then target.Style.WrapMode = DataGridViewTriState.True
        End Sub

        Private Sub ApplyRowAppearance(row As UltraGridRow)
            Dim line = row.DisplayRow
            If line Is Nothing Then Return
            If Not row.Appearance.BackColor.IsEmpty AndAlso row.Appearance.BackColor.A = 255 Then line.DefaultCellStyle.BackColor = row.Appearance.BackColor
            If Not row.Appearance.ForeColor.IsEmpty Then line.DefaultCellStyle.ForeColor = row.Appearance.ForeColor
        End Sub

        Friend Sub ShowRowCells(row As UltraGridRow)
            For Each column In row.Band.VisibleColumns()
                ShowCell(row.Cells(column))
            Next
        End Sub

        Friend Sub ShowRowAppearance(row As UltraGridRow)
            If row.DisplayRow?.DataGridView Is Me Then ApplyRowAppearance(row)
        End Sub

        ''' <summary>Shows a cell's current value and looks on its grid line, if the row is shown.</summary>
        Friend Sub ShowCell(cell As UltraGridCell)
            Dim line = cell.Row.DisplayRow
            If line Is Nothing OrElse line.DataGridView IsNot Me OrElse _UpdateDepth > 0 Then Return
            Dim position = cell.Row.Band.VisibleColumns().IndexOf(cell.Column)
            If position < 0 Then Return
            Dim target = line.Cells(position + 1)
            If target Is CurrentCell AndAlso IsCurrentCellInEditMode Then Return
            _Showing = True
            Try
                target.Value = DisplayValue(cell)
                ApplyCellAppearance(cell, target)
                InvalidateCell(target)
            Finally
                _Showing = False
            End Try
        End Sub

        ''' <summary>Shows or hides the child lines of a row after its Expanded changed.</summary>
        Friend Sub ShowExpansion(row As UltraGridRow)
            Dim line = row.DisplayRow
            If line Is Nothing OrElse line.DataGridView IsNot Me OrElse _UpdateDepth > 0 OrElse _Showing Then Return
            _Showing = True
            Try
                Dim start = line.Index
                Dim finish = start + 1
                While finish < MyBase.Rows.Count AndAlso IsBelow(MyBase.Rows(finish).Tag, row)
                    finish += 1
                End While
                Dim lines As New List(Of DataGridViewRow)
                AddLines(row, lines)
                For i = finish - 1 To start Step -1
                    MyBase.Rows.RemoveAt(i)
                Next
                MyBase.Rows.InsertRange(start, lines.ToArray())
            Finally
                _Showing = False
            End Try
        End Sub

        ''' <summary>Whether a grid line's tag belongs to a row below the given one.</summary>
        Private Shared Function IsBelow(tag As Object, ancestor As UltraGridRow) As Boolean
            Dim parent = If(TypeOf tag Is CaptionLine, DirectCast(tag, CaptionLine).ParentRow, TryCast(tag, UltraGridRow)?.ParentRow)
            While parent IsNot Nothing
                If parent Is ancestor Then Return True
                parent = parent.ParentRow
            End While
            Return False
        End Function

        ''' <summary>The row cell shown at a grid position, or Nothing for the expander and caption lines.</summary>
        Private Function CellAt(rowIndex As Integer, columnIndex As Integer) As UltraGridCell
            If rowIndex < 0 OrElse columnIndex < 1 OrElse rowIndex >= MyBase.Rows.Count Then Return Nothing
            Dim row = TryCast(MyBase.Rows(rowIndex).Tag, UltraGridRow)
            If row Is Nothing Then Return Nothing
            Dim columns = row.Band.VisibleColumns()
            Return If(columnIndex - 1 < columns.Count, row.Cells(columns(columnIndex - 1)), Nothing)
        End Function

        Private Sub SetActiveRow(row As UltraGridRow)
            If row Is _ActiveRow Then Return
            _ActiveRow = row
            If row IsNot Nothing Then RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
        End Sub

#End Region

#Region " User actions "

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If _Showing OrElse CurrentCell Is Nothing Then Return
            Dim row = TryCast(MyBase.Rows(CurrentCell.RowIndex).Tag, UltraGridRow)
            If row IsNot Nothing Then SetActiveRow(row)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            e.Cancel = cell Is Nothing OrElse Not CanEdit(cell)
        End Sub

        ''' <summary>Whether the user may change a cell: the grid, row, column and cell activations all allow it.</summary>
        Private Function CanEdit(cell As UltraGridCell) As Boolean
            Return cell.Column.Style <> ColumnStyle.Button AndAlso DisplayLayout.Override.AllowUpdate <> DefaultableBoolean.False AndAlso
                cell.Activation = Activation.AllowEdit AndAlso cell.Row.Activation = Activation.AllowEdit AndAlso cell.Column.CellActivation = Activation.AllowEdit
        End Function

        ''' <summary>An edit is committed: CellChange is raised while the row cell still holds its old value, then the
        ''' edited value is written into it; a value the field refuses raises Error.</summary>
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If _Showing Then Return
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            RaiseEvent CellChange(Me, New CellEventArgs(cell))
            Dim edited = MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Try
                Dim item = cell.Column.ValueList?.ValueListItems.FirstOrDefault(Function(i) i.DisplayText = Convert.ToString(edited))
                If item IsNot Nothing Then
                    edited = item.DataValue
                ElseIf cell.Column.PropertyDescriptor IsNot Nothing AndAlso TypeOf edited Is String Then
                    Dim target = If(Nullable.GetUnderlyingType(cell.Column.PropertyDescriptor.PropertyType), cell.Column.PropertyDescriptor.PropertyType)
                    If String.IsNullOrEmpty(DirectCast(edited, String)) AndAlso target IsNot GetType(String) Then
                        edited = DBNull.Value
                    ElseIf target IsNot GetType(Object) Then
                        edited = Convert.ChangeType(edited, target)
                    End If
                End If
                cell.Value = edited
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is OverflowException
                Dim args As New ErrorEventArgs(ex.Message)
                RaiseEvent [Error](Me, args)
                If Not args.Cancel Then MessageBox.Show(args.ErrorText, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                BeginInvoke(New Action(Sub() ShowCell(cell)))
            End Try
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            If cell.Column.Style = ColumnStyle.Button Then
                SetActiveRow(cell.Row)
                RaiseEvent ClickCellButton(Me, New CellEventArgs(cell))
            ElseIf TypeOf MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewCheckBoxCell AndAlso IsCurrentCellInEditMode Then
                ' A ticked box is committed at once rather than when the cell is left.
                EndEdit()
            End If
        End Sub

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If e.ColumnIndex <> 0 OrElse e.RowIndex < 0 Then Return
            Dim row = TryCast(MyBase.Rows(e.RowIndex).Tag, UltraGridRow)
            If row IsNot Nothing AndAlso row.HasChildRows Then row.Expanded = Not row.Expanded
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex = 0 Then Return
            Dim row = TryCast(MyBase.Rows(e.RowIndex).Tag, UltraGridRow)
            If row IsNot Nothing Then RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(row))
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        ''' <summary>Draws the image of a button cell's appearance in place of its text.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse cell.Column.Style <> ColumnStyle.Button Then Return
            Dim picture = If(cell.ButtonAppearance.DrawingImage, cell.Column.CellButtonAppearance.DrawingImage)
            If picture Is Nothing Then Return
            e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
            Dim side = Math.Min(Math.Min(e.CellBounds.Height, e.CellBounds.Width) - 4, Math.Max(picture.Width, picture.Height))
            If side > 0 Then
                e.Graphics.DrawImage(picture, New Rectangle(e.CellBounds.X + (e.CellBounds.Width - side) \ 2, e.CellBounds.Y + (e.CellBounds.Height - side) \ 2, side, side))
            End If
            e.Handled = True
        End Sub

#End Region

    End Class

End Namespace
