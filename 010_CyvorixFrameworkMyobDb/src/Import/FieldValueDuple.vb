' Pairs a field name with a value of any type, in a copied-on-assignment structure.
Namespace Import
    Public Structure FieldValueDuple

        Sub New(ByVal fieldName As String, ByVal fieldValue As Object)
            Me.FieldName = fieldName
            Me.FieldValue = fieldValue
        End Sub

        Public FieldName As String
        ''' <summary>
        ''' Typed as Object, so any value or Nothing fits; value types get boxed.
        ''' </summary>
        Public FieldValue As Object

    End Structure
End Namespace
