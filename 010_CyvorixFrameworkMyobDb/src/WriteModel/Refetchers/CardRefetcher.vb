Imports System.Data.Odbc
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports System.Text

Namespace WriteModel.Refetchers

    ''' <summary>
    ''' Refetches the GUID stored in a record on a card record in the versions of MYOB from 9.0 to 10.0
    ''' </summary>
    Public Class CardRefetcher
        Implements IMyobRefetchQuery

        ''' <summary>
        ''' Retrieves a GUID recordID for the passed card record.
        ''' </summary>
        ''' <returns>A new OdbcCommand that will retrieve the record ID for the current record</returns>
        ''' <remarks>
        ''' Note that the 9.0 and 10.0 schemas both included a GUID field on card records (the GUID data was not imported 
        ''' into these databases) - in order to refetch these IDs we use a single field to fetch the identity - CardID. This 
        ''' field is unique in the MYOB compan file. Support may have to be added for other older versions in the future 
        ''' (as the Payroll version didn't have a card ID)
        ''' </remarks>
        Function GetRefetchQuery(ByVal record As MyobRecord) As System.Data.Odbc.OdbcCommand Implements IMyobRefetchQuery.GetRefetchQuery
            ' All four card types live in the Cards table, which is the only table this query
            ' reads. Any other table throws.
            If record.Table.TableType <> Common.MyobTableEnum.CustomerCards AndAlso _
               record.Table.TableType <> Common.MyobTableEnum.EmployeeCards AndAlso _
               record.Table.TableType <> Common.MyobTableEnum.SupplierCards AndAlso _
               record.Table.TableType <> Common.MyobTableEnum.PersonalCards Then
                Throw New InvalidOperationException("Unable to refetch ID from MYOB: you cannot use a CardRefetcher to refetch for anything except card records. Record: " & record.ToString)
            End If

            'Build up a string containing the where clause of the refetch query
            Dim parameters As New List(Of OdbcParameter)
            ' At least one of RecordID, CardID or CoLastName must hold a value, because the trim
            ' below removes the last four characters and expects a trailing " AND ".
            Dim whereClause As New StringBuilder
            whereClause.Append("SELECT CardRecordID FROM Cards WHERE ")
            'Use the CardRecordID column if we have a 10.4 (or higher) MYOB schema, otherwise go by card id
            If record.Table.SchemaInfo.SchemaVersion >= 10.4 Then
                ' From schema 10.4, the written RecordID identifies the card directly.
                If Not record("RecordID").Value Is Nothing Then
                    whereClause.Append("CardRecordID = ? AND ")
                    Dim newParameter As New OdbcParameter()
                    newParameter.Value = record("RecordID").Value
                    parameters.Add(newParameter)
                End If
            End If
            ' Below 10.4, or when no RecordID was written, the card is found by card ID and last
            ' name. When both are set, both must match.
            If record.Table.SchemaInfo.SchemaVersion < 10.4 OrElse record("RecordID").Value Is Nothing Then
                If Not record("CardID").Value Is Nothing Then
                    whereClause.Append("CardIdentification = ? AND ")
                    Dim newParameter As New OdbcParameter()
                    newParameter.Value = TrimStringValues(record("CardID").Value)
                    parameters.Add(newParameter)
                End If
                If Not record("CoLastName").Value Is Nothing Then
                    whereClause.Append("LastName = ? AND ")
                    Dim newParameter As New OdbcParameter()
                    newParameter.Value = TrimStringValues(record("CoLastName").Value)
                    parameters.Add(newParameter)
                End If
            End If
            'Remove the trailing " AND "
            whereClause.Remove(whereClause.Length - 4, 4)
            'Add the parameters and create the final query
            Dim query As New OdbcCommand(whereClause.ToString)
            ' ODBC parameters are positional "?" markers, so they are added in the same order as
            ' the clauses above.
            For Each parameter As OdbcParameter In parameters
                query.Parameters.Add(parameter)
            Next
            Return query
        End Function

        ''' <summary>
        ''' Only strings are trimmed. Nothing and other types pass through unchanged.
        ''' </summary>
        Private Function TrimStringValues(ByVal val As Object) As Object
            If val Is Nothing Then
                Return Nothing
            ElseIf val.GetType Is GetType(String) Then
                Return CType(val, String).Trim
            Else
                Return val
            End If
        End Function

    End Class

End Namespace
