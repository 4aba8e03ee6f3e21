' Copies MYOB tables into an MS Access database over an OleDb connection, and can also empty those
' same Access tables. Import reads each table from the MYOB source into a DataTable.
' CreateInsertCommand builds a positional parameterised INSERT from that table's columns, and the
' INSERT runs once per row. After the rows are written, a reselect of the last row's key logs an
' error if that row cannot be found. Both Import and Delete open a connection only if it was
' closed and close it again in a Finally block, so the caller's connection state is restored.
' Progress statuses are registered and completed only when Progress is set.
Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.ProgressProxy

Namespace Import
	Public Class ImportToMSAccess
		Inherits ImportBase

		''' <summary>
		''' Only this constructor exists, so both the MYOB source and the Access connection must be
		''' supplied when the object is created.
		''' </summary>
		Public Sub New(ByVal source As IMyobConnection, ByVal target As OleDbConnection)
			MyBase.Source = source
			MyBase.Target = target
		End Sub

		Protected ReadOnly Property SourceStronglyTyped() As IMyobConnection
			Get
				Return CType(Source, IMyobConnection)
			End Get
		End Property

		Protected ReadOnly Property TargetStronglyTyped() As OleDbConnection
			Get
				Return CType(Target, OleDbConnection)
			End Get
		End Property

		''' <summary>
		''' Any source that does not implement IMyobConnection is rejected. A null newSource also
		''' fails the TypeOf test, and then newSource.GetType raises a NullReferenceException rather
		''' than the ArgumentException.
		''' </summary>
		Protected Overrides Sub OnSetSource(ByVal oldSource As Object, ByVal newSource As Object)
			If Not TypeOf newSource Is IMyobConnection Then _
				Throw New ArgumentException("Cannot set Source property to an object of type '" & _
					newSource.GetType.Name & "', only IMyobConnection objects are allowed.")
		End Sub

		Protected Overrides Sub OnSetTarget(ByVal oldTarget As Object, ByVal newTarget As Object)
			' Comparing GetType with IsNot checks the exact runtime type rather than using TypeOf
			' as the source check does.
			If newTarget.GetType IsNot GetType(OleDbConnection) Then _
				Throw New ArgumentException("Cannot set Target property to an object of type '" & newTarget.GetType.Name & "', only OleDbConnection objects are allowed.")
		End Sub

		''' <summary>Deletes all rows from the import tables. Are you sure you want to do this? This will empty those tables
		''' in your MSAccess database!</summary>
		Public Overrides Sub PurgeAll()
			' PurgeAll does nothing beyond Delete, so both empty every table listed in _Tables.
			Delete()
		End Sub

		Public Overrides Sub Delete()
			If TargetStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to delete tables from Target when it is null.")

			_Logger.Info("Beginning deletion of Myob import tables.")

			' Remembering the initial state lets the inner Finally close the connection only when
			' this method opened it.
			Dim connectionInitiallyOpen As Boolean = (TargetStronglyTyped.State = Data.ConnectionState.Open)

			' Status of purge.
			Dim statusPurge As IProgressStatus = New BoundedProgressStatus(Progress, Me.GetType.FullName & ".Delete", _Tables.Count)
			statusPurge.Status = "Deleting tables from Database."
			If Not Progress Is Nothing Then _
				Progress.Register(statusPurge)

			Try
				' Purge each table.
				If Not connectionInitiallyOpen Then TargetStronglyTyped.Open()
				Try
					' Each table gets one DELETE with no WHERE clause, which removes all of its
					' rows. The status steps once per table, matching the _Tables.Count bound it
					' was created with.
					For Each table As Table In _Tables
						_Logger.DebugFormat("Starting deleting table {0}.", table.DbTableName)

						Dim deleteCommand As OleDbCommand = TargetStronglyTyped.CreateCommand
						deleteCommand.CommandText = "DELETE FROM " & table.DbTableName
						deleteCommand.CommandType = CommandType.Text
						deleteCommand.ExecuteNonQuery()

						_Logger.DebugFormat("Finished deleting table {0}.", table.DbTableName)

						statusPurge.Step()
					Next
				Finally
					' Restore connection state.
					If Not connectionInitiallyOpen AndAlso Not TargetStronglyTyped Is Nothing Then TargetStronglyTyped.Close()
				End Try
			Finally
				' Completing the status in Finally ends it even when a DELETE throws.
				If Not Progress Is Nothing Then _
					Progress.Complete(statusPurge)
			End Try

			_Logger.Info("Finished deletion of Myob import tables.")
		End Sub

		Public Overrides Sub Import()
			If SourceStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to import tables from Source when it is null.")
			If TargetStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to import tables to Target when it is null.")

			_Logger.Info("Beginning import of Myob to MS Access.")

			Dim sourceConnectionInitiallyOpen As Boolean = (SourceStronglyTyped.State = Data.ConnectionState.Open)
			Dim targetConnectionInitiallyOpen As Boolean = (TargetStronglyTyped.State = Data.ConnectionState.Open)
			' The flag is captured before any disabling, so the inner Finally re-enables
			' conditional indexes only when they were active at the start.
			Dim ConditionalIndexesActive As Boolean = SourceStronglyTyped.ConditionalIndexesActive

			' Status of import.
			Dim statusImport As IProgressStatus = New BoundedProgressStatus(Progress, Me.GetType.FullName & ".Import-Tables", _Tables.Count)
			statusImport.Status = "Importing tables from Myob"
			If Not Progress Is Nothing Then _
				Progress.Register(statusImport)

			Try
				' Open the Myob connection if it isn't already.
				If Not sourceConnectionInitiallyOpen Then
					_Logger.Debug("Opening connection to Myob.")
					SourceStronglyTyped.Open()
				End If
				Try
					' Open the MS Access connection if it isn't already.
					If Not targetConnectionInitiallyOpen Then
						_Logger.Debug("Opening connection to Access.")
						TargetStronglyTyped.Open()
					End If
					' Indexes are disabled only after both connections are open, and they are
					' re-enabled in the Finally that follows the table loop.
					If ConditionalIndexesActive Then
						SourceStronglyTyped.DisableConditionalIndexes()
					End If
					Try
						' Read each table in from Myob.
						For Each table As Table In Tables
							_Logger.Debug("Importing table " & table.DbTableName & ".")

							' Status of table read.
							statusImport.Status = "Importing " & table.MyobTableName & " table from Myob."

							' Execute select command to import data to new table.
							Dim dt As DataTable = SourceStronglyTyped.ReadDataTable(CreateMyobSelectCommand(table))
							dt.TableName = table.DbTableName
							' The match is case-insensitive on the MYOB name. The budget fix
							' changes dt before its columns are used to build the insert command.
							If table.MyobTableName.ToUpper() = "ACCOUNTBUDGETS" Then
								MyobConnectionBase.FixAccountBudgetIDColumn(dt)
							End If
							' Status of record write.
							Dim statusRecords As IProgressStatus = New UnboundedProgressStatus(Progress, Me.GetType.FullName & ".Import-Records", 100)
							statusRecords.Status = "Writing records to Database."
							If Not Progress Is Nothing Then _
								Progress.Register(statusRecords)
							statusRecords.Status = "Written {Current} records to Database."

							' Import data to access.
							Try
								' Empty tables skip both inserting and the reselect check, so the
								' last row, Rows(Count - 1), is only read when at least one row
								' exists.
								If dt.Rows.Count > 0 Then
									' Create command to insert data to existing table.
									Dim insertCommand As OleDbCommand = CreateInsertCommand(table, dt)

									_Logger.Debug("Command for this table: " & insertCommand.CommandText)

									' Populate command with data and execute it.
									For Each dr As DataRow In dt.Rows
										' CreateInsertCommand added parameters in column order, so
										' parameter i receives the value of column i.
										For i As Integer = 0 To dt.Columns.Count - 1
											' This is an exact, case-sensitive comparison, unlike
											' the ToUpper test above. For Superannuation, the
											' listed columns keep only their first character and
											' ContributionTypeID keeps two. For example, "Xyz"
											' becomes "X" or "Xy".
											If table.MyobTableName <> "Superannuation" Then
												insertCommand.Parameters(i).Value = dr(i)
											Else
												If dt.Columns(i).ColumnName = "ExpenseBasisID" OrElse dt.Columns(i).ColumnName = "ExpensePercentBaseTypeID" OrElse dt.Columns(i).ColumnName = "ExpenseAmountFrequencyID" OrElse dt.Columns(i).ColumnName = "LimitBasisID" OrElse dt.Columns(i).ColumnName = "LimitPercentBaseTypeID" OrElse dt.Columns(i).ColumnName = "LimitAmountFrequencyID" OrElse dt.Columns(i).ColumnName = "PrintOnPayAdvice" Then
													insertCommand.Parameters(i).Value = CStr(dr(i)).Substring(0, 1)
												ElseIf dt.Columns(i).ColumnName = "ContributionTypeID" Then
													insertCommand.Parameters(i).Value = CStr(dr(i)).Substring(0, 2)
												Else
													insertCommand.Parameters(i).Value = dr(i)
												End If
											End If
										Next
										insertCommand.ExecuteNonQuery()

										statusRecords.Step()
									Next

									' Assert that the last row insert has been successful.
									Dim reselectCommand As OleDbCommand = New OleDbCommand
									reselectCommand.Connection = TargetStronglyTyped
									reselectCommand.CommandType = CommandType.Text
									If dt.Columns(0).DataType Is GetType(Int32) Then
										reselectCommand.CommandText = "SELECT * FROM " & table.DbTableName & " WHERE " & dt.Columns(0).ColumnName & " = ?"
										reselectCommand.Parameters.AddWithValue("@" & dt.Columns(0).ColumnName, dt.Rows(dt.Rows.Count - 1)(0))
									ElseIf dt.Columns(0).DataType Is GetType(String) Then
										reselectCommand.CommandText = "SELECT * FROM " & table.DbTableName & " WHERE " & dt.Columns(0).ColumnName & " = ?"
										reselectCommand.Parameters.AddWithValue("@" & dt.Columns(0).ColumnName, CStr(dt.Rows(dt.Rows.Count - 1)(0)))
									End If
									_Logger.Debug("Reselect command: " & reselectCommand.CommandText)
									Dim cellLastRow As Object = reselectCommand.ExecuteScalar
									' An error is logged whenever the reselected value is missing
									' or differs from the source value, but import continues with
									' the next table.
									If cellLastRow Is Nothing OrElse Not cellLastRow.Equals(dt.Rows(dt.Rows.Count - 1)(0)) Then
										_Logger.Error("Did not write all rows in table '" & table.MyobTableName & "'.")
									End If
								End If
							Finally
								' The per-table status is completed even when an insert throws,
								' before the exception leaves the table loop.
								If Not Progress Is Nothing Then
									Progress.Complete(statusRecords)
								End If
							End Try

							statusImport.Step()
							_Logger.Debug("Finished importing table " & table.DbTableName & ".")
						Next
					Finally
						' Close the MS Access connection if the initial status was closed.
						If Not targetConnectionInitiallyOpen AndAlso Not TargetStronglyTyped Is Nothing Then
							_Logger.Debug("Closing connection to Access.")
							TargetStronglyTyped.Close()
						End If
						' Conditional indexes are re-enabled after the Access connection closes
						' but while MYOB is still open, because MYOB is only closed in the outer
						' Finally.
						If ConditionalIndexesActive Then SourceStronglyTyped.EnableConditionalIndexes()
					End Try
				Finally
					' Close the Myob connection if the initial status was closed.
					If Not sourceConnectionInitiallyOpen AndAlso Not SourceStronglyTyped Is Nothing Then
						_Logger.Debug("Closing connection to Myob.")
						SourceStronglyTyped.Close()
					End If
				End Try
			Finally
				If Not Progress Is Nothing Then
					statusImport.Status = "Finished importing tables from Myob."
					Progress.Complete(statusImport)
				End If
			End Try

			_Logger.Info("Finished import of Myob to MS Access.")
		End Sub

		''' <summary>
		''' Selecting TOP 1 into a DataTable is done only to learn the Access table's column names,
		''' in table order. The table must already exist in Access. DataAdapter.Fill opens and
		''' closes the connection itself if it is closed.
		''' </summary>
		Protected Overrides Function GetColumnsToImport(ByVal table As Table) As String()
			Dim columns As ArrayList = New ArrayList

			' Return a string array with one element that is the column name.
			Dim cmd As OleDbCommand = New OleDbCommand("SELECT TOP 1 * FROM " & table.DbTableName, TargetStronglyTyped)
			Dim dt As DataTable = New DataTable
			Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
			da.Fill(dt)
			For Each dc As DataColumn In dt.Columns
				columns.Add(dc.ColumnName)
			Next
			Return CType(columns.ToArray(GetType(String)), String())
		End Function

		Private Function CreateInsertCommand(ByVal table As Table, ByVal dt As DataTable) As OleDbCommand
			' With no columns there would be no trailing ", " for the Remove calls to strip, so
			' the guard keeps the statement well formed.
			If dt.Columns.Count = 0 Then Throw New ArgumentOutOfRangeException("dt", "The DataTable must have at least one column.")

			' Create command.
			Dim cmd As OleDbCommand = TargetStronglyTyped.CreateCommand

			Dim sb As Text.StringBuilder = New Text.StringBuilder
			sb.AppendFormat("INSERT INTO {0} (", table.DbTableName)

			' Add columns to insert statement and to command.
			For Each dc As DataColumn In dt.Columns
				' Brackets let column names containing spaces or reserved words be used.
				sb.AppendFormat("[{0}], ", dc.ColumnName)

				Dim p As OleDbParameter = cmd.CreateParameter
				p.Direction = ParameterDirection.Input
				p.OleDbType = ConvertTypeToOleDbType(dc.DataType)
				p.ParameterName = "@" & dc.ColumnName
				' A DataColumn's MaxLength defaults to -1 (unlimited), so Size is set only for
				' columns that carry a real limit.
				If dc.MaxLength > 0 Then p.Size = dc.MaxLength
				cmd.Parameters.Add(p)
			Next
			' Remove trailing comma of last column name and finish statement.
			sb.Remove(sb.Length - 2, 2)
			' For columns ID and Name in table T, the result is "INSERT INTO T ([ID], [Name])
			' VALUES (@ID, @Name)". OleDb binds parameters by their order in the collection, and
			' that order matches the column list.
			sb.Append(") VALUES (")
			' Finally finish off list of parameters.
			For Each p As OleDbParameter In cmd.Parameters
				sb.AppendFormat("{0}, ", p.ParameterName)
			Next
			' Remove trailing comma of last column name and finish statement.
			sb.Remove(sb.Length - 2, 2)
			sb.Append(")")

			cmd.CommandType = CommandType.Text
			cmd.CommandText = sb.ToString

			' Return.
			Return cmd
		End Function

		''' <summary>
		''' Each DataColumn type maps to an OleDbType for the insert parameters. Any type not
		''' listed, such as Int64, throws ApplicationException, which stops CreateInsertCommand and
		''' therefore the import of that table.
		''' </summary>
		Private Function ConvertTypeToOleDbType(ByVal t As Type) As OleDbType
			If t Is GetType(Int32) Then
				Return OleDbType.Integer
			ElseIf t Is GetType(String) Then
				Return OleDbType.LongVarWChar
			ElseIf t Is GetType(Double) Then
				Return OleDbType.Double
			ElseIf t Is GetType(Single) Then
				Return OleDbType.Single
			ElseIf t Is GetType(Date) Then
				Return OleDbType.Date
			ElseIf t Is GetType(Boolean) Then
				Return OleDbType.Boolean
			ElseIf t Is GetType(Int16) Then
				Return OleDbType.SmallInt
			ElseIf t Is GetType(Byte) Then
				Return OleDbType.UnsignedTinyInt
			ElseIf t Is GetType(Decimal) Then
				Return OleDbType.Numeric
			Else
				Throw New ApplicationException("Unsupported type '" & t.Name & "' in ConvertTypeToOleDbType().")
			End If
		End Function
	End Class
End Namespace
