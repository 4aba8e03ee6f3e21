' Stand-in for Infragistics.Win editor data filters: the interface a filter implements and the
' arguments an editor passes when it converts between its value and the shown text.
Namespace Global.Infragistics.Win

    Public Enum ConversionDirection
        EditorToOwner
        OwnerToEditor
        EditorToDisplay
        DisplayToEditor
        EditorToValue
        ValueToEditor
    End Enum

    Public Interface IEditorDataFilter
        Function Convert(conversionArgs As EditorDataFilterConvertArgs) As Object
    End Interface

    Public Class EditorDataFilterConvertArgs
        Public Sub New(direction As ConversionDirection, value As Object)
            Me.Direction = direction
            Me.Value = value
        End Sub

        Public ReadOnly Property Direction As ConversionDirection
        Public ReadOnly Property Value As Object
        Public Property Handled As Boolean
    End Class

End Namespace
