' Accepts a field value only when it is the letter Y or N in either case, and only for a string
' field of length one.
Namespace WriteModel.Validators

    ''' <summary>
    ''' Used to determine whether the value passed is a valid boolean expression
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class BooleanFieldValidator
        Implements IMyobFieldValidator

#Region " Variables "

        Private _ErrorDescription As String

#End Region

#Region " Properties "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobFieldValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

#End Region

#Region " Public Methods "

        Function IsValidField(ByVal field As MyobFieldInfo, ByVal value As Object) As Boolean Implements IMyobFieldValidator.IsValidField
            ' A field of the wrong shape is treated as a usage error and throws an exception. A
            ' bad value only returns False and sets ErrorDescription. For example, "y" and "N"
            ' pass, while "Yes", Nothing and DBNull fail.
            If field.Length <> 1 OrElse field.Type IsNot GetType(String) Then
                Throw New ArgumentException("BooleanFieldValidator must be applied against a single character string field. Field '" & field.Table.TableName & "." & field.ColumnName & "' does not meet this criteria.")
            ElseIf value Is Nothing OrElse IsDBNull(value) OrElse (CStr(value).ToUpper <> "Y" AndAlso CStr(value).ToUpper <> "N") Then
                _ErrorDescription = "Field '" & field.Table.TableName & "." & field.ColumnName & "' is not set to a valid boolean value of 'Y' or 'N'."
                Return False
            Else
                Return True
            End If
        End Function

#End Region

    End Class

End Namespace
