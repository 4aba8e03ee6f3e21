' Builds a one-parameter ODBC SELECT that looks up a written record again by the single column
' named in its table's UniqueReadId. It rejects card tables and multi-line tables. The returned
' command has no connection, so the caller must attach one before executing it.
Imports System.Text
Imports Cyvorix.Framework.MyobDb.Connection
Imports System.Data.Odbc
Imports Cyvorix.Framework.MyobDb.WriteModel

Namespace WriteModel.Refetchers

    ''' <summary>
    ''' Any table that has a "unique column" (which should be all tables except card and multi line tables) can be refetched using this refetcher
    ''' </summary>
    Public Class UniqueColumnRefetcher
        Implements IMyobRefetchQuery

        Function GetRefetchQuery(ByVal record As MyobRecord) As System.Data.Odbc.OdbcCommand Implements IMyobRefetchQuery.GetRefetchQuery
            ' A table without a UniqueReadId produces Nothing rather than an exception, so callers
            ' must handle the case where no query is returned.
            If record.Table.UniqueReadId Is Nothing Then
                Return Nothing
            End If

            ' This check runs before the table-type checks. A card or multi-line record with an
            ' empty unique column therefore reports the missing value, not the wrong refetcher.
            If record(record.Table.UniqueReadId.WriteFieldName).Value Is Nothing Then
                Throw New InvalidOperationException("Unable to refetch ID from MYOB: no value was specified for the unique column '" & record.Schema(record.Table.UniqueReadId.WriteFieldName).ColumnName & "' for record - " & record.ToString)
            End If

            If record.Table.TableType = Common.MyobTableEnum.CustomerCards OrElse _
              record.Table.TableType = Common.MyobTableEnum.EmployeeCards OrElse _
              record.Table.TableType = Common.MyobTableEnum.SupplierCards OrElse _
              record.Table.TableType = Common.MyobTableEnum.PersonalCards Then
                Throw New InvalidOperationException("Unable to refetch ID from MYOB: you cannot use a UniqueColumnRefetcher to refetch for card records. Record: " & record.ToString)
            End If

            If record.Table.TableInfo.MultiLine Then
                Throw New InvalidOperationException("Unable to refetch ID from MYOB: you cannot use a UniqueColumnRefetcher to refetch for multi line records. Record: " & record.ToString)
            End If

            Dim whereClause As New StringBuilder
            whereClause.AppendFormat("SELECT {0} ", record.Table.UniqueReadId.ReadSelectFieldName)
            whereClause.AppendFormat("FROM {0} ", record.Table.UniqueReadId.ReadTableName)
            ' The value is bound as a positional ? parameter rather than spliced into the text.
            ' Only the table and column names come from UniqueReadId.
            whereClause.AppendFormat("WHERE {0} = ?", record.Table.UniqueReadId.ReadFilterFieldName)

            Dim parameter As New OdbcParameter()
            ' Account records pass their integer code through AccountCodeToString before matching.
            ' String columns are trimmed so surrounding spaces in the stored value do not prevent
            ' a match. Values of other types are bound unchanged.
            If record.Table.TableType = Common.MyobTableEnum.Accounts Then
                parameter.Value = MyobConnectionBase.AccountCodeToString(record(record.Table.UniqueReadId.WriteFieldName).ValueAsInt32)
            ElseIf record(record.Table.UniqueReadId.WriteFieldName).Type Is GetType(String) Then
                parameter.Value = record(record.Table.UniqueReadId.WriteFieldName).ValueAsString.Trim
            Else
                parameter.Value = record(record.Table.UniqueReadId.WriteFieldName).Value
            End If

            Dim query As New OdbcCommand(whereClause.ToString)
            query.Parameters.Add(parameter)
            Return query
        End Function

    End Class


End Namespace
