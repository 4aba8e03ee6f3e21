Option Strict On
Imports System.Text
Imports Cyvorix.Framework.MyobDb.Connection
Imports System.Data.Odbc
Imports Cyvorix.Framework.MyobDb.WriteModel

Namespace WriteModel.Refetchers

    Public Class MultiLineRefetcher
        Implements IMyobRefetchQuery

        ''' <summary>
        ''' Refetches the ID of any multi line record
        ''' </summary>
        ''' <returns>A new OdbcCommand that will retrieve the record ID for the current record</returns>
        ''' <remarks>
        ''' Multi line records don't allow us to uniquely identify a line item by a single column, so instead we rely on 
        ''' a combination of Table.UniqueReadId.WriteFieldName to identify the record (using a proprietary Cyvorix database 
        ''' to identify which combination of fields within a multi line table is unique in Myob)
        ''' </remarks>
        Function GetRefetchQuery(ByVal record As MyobRecord) As System.Data.Odbc.OdbcCommand Implements IMyobRefetchQuery.GetRefetchQuery
            ' If the table has no unique-field mapping, no query is built and callers get Nothing.
            If record.Table.UniqueReadId Is Nothing Then
                Return Nothing
            End If

            ' WriteFieldName and ReadFilterFieldName are parallel comma lists. The i-th write
            ' field filters on the i-th read column, so both lists need the same number of
            ' entries.
            Dim names() As String = record.Table.UniqueReadId.WriteFieldName.Split(","c)
            Dim dataNames() As String = record.Table.UniqueReadId.ReadFilterFieldName.Split(","c)
            Dim parameters As New ArrayList
            Dim whereClause As New StringBuilder
            ' MAX yields one ID even when several rows share the field combination.
            whereClause.AppendFormat("SELECT MAX({0}) ", record.Table.UniqueReadId.ReadSelectFieldName)
            whereClause.AppendFormat("FROM {0} WHERE ", record.Table.UniqueReadId.ReadTableName)
            Dim i As Integer
            For i = 0 To names.Length - 1
                ' Unset fields add no clause, so at least one must be set for the trailing trim to
                ' leave a valid WHERE.
                If Not record(names(i)).Value Is Nothing Then
                    whereClause.AppendFormat("{0} = ? AND ", dataNames(i))
                    Dim newParameter As New OdbcParameter()
                    Try
                        ' Numeric purchase and invoice numbers are zero-padded to eight
                        ' characters, so 123 becomes "00000123". Values that cannot convert fall
                        ' back to the raw value through the catches below.
                        If names(i) = "PurchaseNumber" OrElse names(i) = "InvoiceNumber" Then
                            newParameter.Value = String.Format("{0:00000000}", Convert.ToInt32(record(names(i)).Value))
                        Else
                            newParameter.Value = record(names(i)).Value
                        End If
                    Catch icex As InvalidCastException
                        newParameter.Value = record(names(i)).Value
                    Catch fex As FormatException
                        newParameter.Value = record(names(i)).Value
                    End Try

                    parameters.Add(newParameter)
                End If
            Next

            If names.Length > 0 Then
                'Remove the trailing " AND "
                whereClause.Remove(whereClause.Length - 4, 4)
            End If

            Dim query As New OdbcCommand(whereClause.ToString)
            ' Added in clause order to match the positional "?" markers.
            For Each parameter As OdbcParameter In parameters
                query.Parameters.Add(parameter)
            Next
            Return query

        End Function

    End Class

End Namespace
