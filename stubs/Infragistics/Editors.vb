' Stand-in for the Infragistics.Win.UltraWinEditors controls. Each is the nearest Windows Forms control
' (TextBox, CheckBox, ComboBox, DateTimePicker, PictureBox, a panel of radio buttons), holds and shows
' its value and raises ValueChanged when the value changes.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace Global.Infragistics.Win.UltraWinEditors

    ''' <summary>
    ''' These editors derive from the standard Windows Forms controls, so they also carry those
    ''' controls' members and behaviour, unlike the library's editors, which derive from
    ''' Infragistics' own control bases. BeginInit and EndInit do nothing here. MaskInput, MinValue
    ''' and MaxValue are stored but never read, so typed text is neither masked nor range-checked as
    ''' it is in the library's UltraNumericEditor.
    ''' </summary>
    Public Enum NumericType
        [Integer]
        [Double]
        [Decimal]
    End Enum

    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private ReadOnly _Appearance As New AppearanceLink(Me)

        Public Event ValueChanged As EventHandler

        Public Property Appearance As Appearance
            Get
                Return _Appearance.Value
            End Get
            Set(value As Appearance)
                _Appearance.Value = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse TypeOf value Is DBNull, String.Empty, value.ToString())
            End Set
        End Property

        Public Property AlwaysInEditMode As Boolean
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraCheckEditor
        Inherits CheckBox

        Private ReadOnly _Appearance As New AppearanceLink(Me)

        Public Event CheckedValueChanged As EventHandler

        Public Property BackColorInternal As Color

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent CheckedValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Shadows Property Appearance As Appearance
            Get
                Return _Appearance.Value
            End Get
            Set(value As Appearance)
                _Appearance.Value = value
            End Set
        End Property
    End Class

    ''' <summary>A combo box whose entries are ValueListItems; Value is the DataValue of the selected item.</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Private WithEvents _Items As New ValueListItemsCollection()
        Private _DropDownStyle As DropDownStyle = DropDownStyle.DropDown

        Public Event ValueChanged As EventHandler

        Public Shadows ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _Items
            End Get
        End Property

        Public Property UseFlatMode As DefaultableBoolean

        Public Property DropDownListWidth As Integer
            Get
                Return DropDownWidth
            End Get
            Set(value As Integer)
                If value > 0 Then DropDownWidth = value
            End Set
        End Property

        ''' <summary>Fills the items from a list: DataValue from ValueMember, DisplayText from DisplayMember.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return _DataSource
            End Get
            Set(value As Object)
                _DataSource = value
                _Items.Clear()
                Dim list = TryCast(If(TypeOf value Is IListSource, DirectCast(value, IListSource).GetList(), value), IList)
                If list Is Nothing Then Return
                Dim fields = ListBindingHelper.GetListItemProperties(list)
                Dim valueField = If(String.IsNullOrEmpty(ValueMember), Nothing, fields.Find(ValueMember, True))
                Dim textField = If(String.IsNullOrEmpty(DisplayMember), Nothing, fields.Find(DisplayMember, True))
                For Each entry In list
                    Dim shown = If(textField Is Nothing, entry, textField.GetValue(entry))
                    _Items.Add(New ValueListItem(If(valueField Is Nothing, entry, valueField.GetValue(entry)), Convert.ToString(shown)) With {.ListObject = entry})
                Next
            End Set
        End Property
        Private _DataSource As Object

        ''' <summary>Removes the items and the text.</summary>
        Public Sub Clear()
            _Items.Clear()
            Text = String.Empty
        End Sub

        Public Shadows Property DropDownStyle As DropDownStyle
            Get
                Return _DropDownStyle
            End Get
            Set(value As DropDownStyle)
                _DropDownStyle = value
                MyBase.DropDownStyle = If(value = DropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Shadows ReadOnly Property SelectedItem As ValueListItem
            Get
                Return TryCast(MyBase.SelectedItem, ValueListItem)
            End Get
        End Property

        ''' <summary>The DataValue of the selected item; typed text when no item is selected in a DropDown combo.</summary>
        Public Property Value As Object
            Get
                If SelectedItem IsNot Nothing Then Return SelectedItem.DataValue
                If _DropDownStyle <> DropDownStyle.DropDownList AndAlso Text.Length > 0 Then Return Text
                Return Nothing
            End Get
            Set(value As Object)
                Dim item = _Items.FindByValue(value)
                If item IsNot Nothing Then
                    MyBase.SelectedItem = item
                Else
                    SelectedIndex = -1
                    If _DropDownStyle <> DropDownStyle.DropDownList Then Text = If(value Is Nothing, String.Empty, value.ToString())
                End If
            End Set
        End Property

        Private Sub Items_Changed(sender As Object, e As EventArgs) Handles _Items.Changed
            Dim selected = SelectedItem
            MyBase.Items.Clear()
            For Each entry In _Items
                MyBase.Items.Add(entry)
            Next
            If selected IsNot Nothing AndAlso _Items.Contains(selected) Then MyBase.SelectedItem = selected
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If SelectedIndex < 0 AndAlso _DropDownStyle <> DropDownStyle.DropDownList Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A date picker whose Value may also be Nothing (shown unchecked).</summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize


        Public Shadows Property Value As Object
            Get
                If ShowCheckBox AndAlso Not Checked Then Return Nothing
                Return MyBase.Value
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    If ShowCheckBox Then Checked = False
                Else
                    If ShowCheckBox Then Checked = True
                    MyBase.Value = Convert.ToDateTime(value)
                End If
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return MyBase.Value
            End Get
            Set(value As Date)
                MyBase.Value = value
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A text box holding a number. A DataFilter, when set, converts between Value and the shown text.</summary>
    Public Class UltraNumericEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private _Value As Object = 0
        Private _DataFilter As IEditorDataFilter

        Public Event ValueChanged As EventHandler

        Public Property NumericType As NumericType = NumericType.Integer
        Public Property UseFlatMode As DefaultableBoolean
        Public Property FormatString As String
        Public Property MaskInput As String
        Public Property MinValue As Object
        Public Property MaxValue As Object

        Public Property DataFilter As IEditorDataFilter
            Get
                Return _DataFilter
            End Get
            Set(value As IEditorDataFilter)
                _DataFilter = value
                ShowValue()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return _Value
            End Get
            Set(value As Object)
                _Value = ToNumber(value)
                ShowValue()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function ToNumber(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            Select Case NumericType
                Case NumericType.Double : Return Convert.ToDouble(value)
                Case NumericType.Decimal : Return Convert.ToDecimal(value)
                Case Else : Return Convert.ToInt32(value)
            End Select
        End Function

        ' Value to text: the filter scales the value for the editor (DisplayToEditor), then FormatString shows it.
        Private Sub ShowValue()
            Dim shown As Object = _Value
            If _DataFilter IsNot Nothing AndAlso shown IsNot Nothing Then
                ' When the library turns the value into text it asks the filter for
                ' EditorToDisplay, and it asks for DisplayToEditor when it reads text back; this
                ' stub uses the reverse pairing, so a filter written for the library gets the
                ' opposite direction here.
                Dim args As New EditorDataFilterConvertArgs(ConversionDirection.DisplayToEditor, shown)
                Dim converted = _DataFilter.Convert(args)
                If args.Handled Then shown = converted
            End If
            If shown Is Nothing Then
                Text = String.Empty
            ElseIf TypeOf shown Is IFormattable AndAlso Not String.IsNullOrEmpty(FormatString) Then
                Text = DirectCast(shown, IFormattable).ToString(FormatString, CultureInfo.CurrentCulture)
            Else
                Text = shown.ToString()
            End If
        End Sub

        ' Text to value: the filter reads the text (EditorToValue, or OwnerToEditor for filters that name the
        ' text the owner's) and scales it back (EditorToDisplay).
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            Try
                Dim parsed As Object
                If _DataFilter IsNot Nothing Then
                    Dim args As New EditorDataFilterConvertArgs(ConversionDirection.EditorToValue, Text)
                    Try
                        ' The result is kept here even when the filter leaves Handled false, and
                        ' an ApplicationException leads to a second try with OwnerToEditor; in the
                        ' library, a conversion the filter does not mark as handled falls back to
                        ' the editor's own parsing.
                        parsed = _DataFilter.Convert(args)
                    Catch ex As ApplicationException
                        parsed = _DataFilter.Convert(New EditorDataFilterConvertArgs(ConversionDirection.OwnerToEditor, Text))
                    End Try
                    Dim back As New EditorDataFilterConvertArgs(ConversionDirection.EditorToDisplay, parsed)
                    Dim scaled = _DataFilter.Convert(back)
                    If back.Handled Then parsed = scaled
                Else
                    parsed = Double.Parse(Text.Replace(CultureInfo.CurrentCulture.NumberFormat.PercentSymbol, String.Empty), CultureInfo.CurrentCulture)
                End If
                Value = parsed
            Catch ex As FormatException
                ShowValue()
            End Try
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel of radio buttons, one per ValueListItem; Value is the DataValue of the checked one.</summary>
    Public Class UltraOptionSet
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Private WithEvents _Items As New ValueListItemsCollection()
        Private _CheckedIndex As Integer = -1

        Public Event ValueChanged As EventHandler

        Public ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _Items
            End Get
        End Property

        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property BackColorInternal As Color
        Public Property ItemSpacingHorizontal As Integer
        Public Property ItemSpacingVertical As Integer
        Public Property TextIndentation As Integer

        ''' <summary>
        ''' This property is private here, so callers must go through Value; the library's
        ''' UltraOptionSet exposes CheckedIndex publicly.
        ''' </summary>
        Private Property CheckedIndex As Integer
            Get
                Return _CheckedIndex
            End Get
            Set(value As Integer)
                If value = _CheckedIndex Then Return
                _CheckedIndex = value
                For i = 0 To Controls.Count - 1
                    DirectCast(Controls(i), RadioButton).Checked = (i = value)
                Next
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Value As Object
            Get
                Return If(_CheckedIndex >= 0 AndAlso _CheckedIndex < _Items.Count, _Items(_CheckedIndex).DataValue, Nothing)
            End Get
            Set(value As Object)
                CheckedIndex = _Items.IndexOf(_Items.FindByValue(value))
            End Set
        End Property

        Private Sub Items_Changed(sender As Object, e As EventArgs) Handles _Items.Changed
            Controls.Clear()
            For Each entry In _Items
                Dim button As New RadioButton With {.Text = entry.DisplayText, .AutoSize = True, .Margin = New Padding(0, 0, Math.Max(ItemSpacingHorizontal, 3), Math.Max(ItemSpacingVertical, 0))}
                AddHandler button.CheckedChanged, AddressOf Button_CheckedChanged
                Controls.Add(button)
            Next
            If _CheckedIndex >= _Items.Count Then _CheckedIndex = -1
        End Sub

        Private Sub Button_CheckedChanged(sender As Object, e As EventArgs)
            Dim button = DirectCast(sender, RadioButton)
            If button.Checked Then CheckedIndex = Controls.IndexOf(button)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraPictureBox
        Inherits PictureBox

        Public Property BorderShadowColor As Color
    End Class

End Namespace
