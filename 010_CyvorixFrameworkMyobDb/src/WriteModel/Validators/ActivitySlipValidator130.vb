' Validates a record by first confirming it comes from the Import_Activity_Slips table. It then
' delegates to CardRecordOnTransactionValidator130, passing the column names EmpCoLastName,
' EmpCardID and EmpRecordID. After each call the delegate's error text is copied into
' ErrorDescription, so that property describes the most recent check only.
Namespace WriteModel.Validators

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ActivitySlipValidator130
        Implements IMyobRecordValidator

#Region " Variables "

        Private _ErrorDescription As String
        ''' <summary>
        ''' Lists the only accepted table name. A record from any other table raises
        ''' ArgumentException instead of returning False.
        ''' </summary>
        Private _ValidTables As String() = New String() {"Import_Activity_Slips"}

#End Region

#Region " Properties "

        Public ReadOnly Property ErrorDescription() As String Implements IMyobRecordValidator.ErrorDescription
            Get
                Return _ErrorDescription
            End Get
        End Property

#End Region

#Region " Public Methods "

        Function IsValidRecord(ByVal value As MyobRecord) As Boolean Implements IMyobRecordValidator.IsValidRecord
            'Step 1 - Make sure that the record in question is on a valid table
            Dim matchFound As Boolean = False
            For Each tableName As String In _ValidTables
                If value.Table.TableName = tableName Then
                    matchFound = True
                    Exit For
                End If
            Next
            If Not matchFound Then
                Throw New ArgumentException("Myob record is from table type '" & value.Table.TableName & "'. Only activity slip records are allowed for the " & Me.GetType.Name & ".")
            End If

            'Start by creating a validator for the CoLastName (when primary key was on this field)
            Dim validator As New CardRecordOnTransactionValidator130("EmpCoLastName", "EmpCardID", "EmpRecordID")
            Dim result As Boolean = validator.IsValidRecord(value)
            ' ErrorDescription is overwritten on every call, so read it right after a False
            ' result.
            _ErrorDescription = validator.ErrorDescription

            Return result
        End Function

#End Region

    End Class

End Namespace
