Option Explicit On
Option Strict On

Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.ProgressProxy

Namespace Import
	''' <summary>ImportToDataSet imports MYOB data into a DataSet.</summary>
	Public Class ImportToDataSet
		Inherits ImportBase

		''' <summary>
		''' Starts with an empty DataSet, so the first Import adds every table as a new DataTable.
		''' </summary>
		Public Sub New(ByVal source As IMyobConnection)
			MyBase.Source = source
			MyBase.Target = New DataSet()
		End Sub

		Public Sub New(ByVal source As IMyobConnection, ByVal target As DataSet)
			MyBase.Source = source
			MyBase.Target = target
		End Sub

		Protected ReadOnly Property SourceStronglyTyped() As IMyobConnection
			Get
				Return CType(Source, IMyobConnection)
			End Get
		End Property

		Protected ReadOnly Property TargetStronglyTyped() As DataSet
			Get
				Return CType(Target, DataSet)
			End Get
		End Property

		Protected Overrides Sub OnSetSource(ByVal oldSource As Object, ByVal newSource As Object)
			If Not TypeOf newSource Is IMyobConnection Then _
				Throw New ArgumentException("Cannot set Source property to an object of type '" & _
					newSource.GetType.Name & "', only IMyobConnection objects are allowed.")
		End Sub

		''' <summary>
		''' TypeOf also accepts subclasses, so typed DataSets derived from DataSet can be used as
		''' the target.
		''' </summary>
		Protected Overrides Sub OnSetTarget(ByVal oldTarget As Object, ByVal newTarget As Object)
			If Not TypeOf newTarget Is DataSet Then _
				Throw New ArgumentException("Cannot set Target property to an object of type '" & _
					newTarget.GetType.Name & "', only DataSet objects are allowed.")
		End Sub

		Public Overrides Sub PurgeAll()
			Delete()
		End Sub

		''' <summary>
		''' Only rows are cleared. Tables and their columns stay, so later imports append into the
		''' same schema.
		''' </summary>
		Public Overrides Sub Delete()
			If TargetStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to delete tables from Target when it is null.")

			' Status of purge.
			Dim status As IProgressStatus = New BoundedProgressStatus( _
				Progress, Me.GetType.FullName & ".Delete", _Tables.Count)
			status.Status = "Deleting tables from DataSet."
			If Not Progress Is Nothing Then _
				Progress.Register(status)

			Try
				' Clear each table.
				For Each table As Table In _Tables
					' A table missing from the DataSet is skipped but still counts as a step, so
					' progress always reaches the table count.
					If TargetStronglyTyped.Tables.Contains(table.DbTableName) Then TargetStronglyTyped.Tables(table.DbTableName).Clear()
					status.Step()
				Next
			Finally
				If Not Progress Is Nothing Then _
					Progress.Complete(status)
			End Try
		End Sub

		Public Overrides Sub Import()
			If SourceStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to import tables from Source when it is null.")
			If TargetStronglyTyped Is Nothing Then _
				Throw New InvalidOperationException("Unable to import tables to Target when it is null.")

			' Captured before opening, so the Finally below closes the connection only if this
			' method opened it. A caller's open connection is left open.
			Dim connectionInitiallyOpen As Boolean = (SourceStronglyTyped.State = Data.ConnectionState.Open)

			' Status of import.
			Dim statusImport As IProgressStatus = New BoundedProgressStatus(Progress, Me.GetType.FullName & ".Import", _Tables.Count)
			statusImport.Status = "Importing tables from Myob"
			If Not Progress Is Nothing Then _
				Progress.Register(statusImport)

			Try
				' Open the Myob connection if it isn't already.
				If Not connectionInitiallyOpen Then
					SourceStronglyTyped.Open()
				End If
				Try
					' Read each table in from Myob.
					For Each table As Table In Tables
						' Status of table read.
						statusImport.Status = "Importing " & table.MyobTableName & " table from Myob."

						' Execute select command to import data to new table.
						Dim dt As DataTable = SourceStronglyTyped.ReadDataTable(CreateMyobSelectCommand(table))
						' Renamed before the Contains check and Add, so the table is later found
						' under its DbTableName rather than the name the reader gave it.
						dt.TableName = table.DbTableName
						If TargetStronglyTyped.Tables.Contains(table.DbTableName) Then
							' If the table already exists, import its rows into the table.
							For Each dr As DataRow In dt.Rows
								' ImportRow copies each row into the existing table alongside its
								' current rows, so call Delete first to get a fresh copy.
								TargetStronglyTyped.Tables(table.DbTableName).ImportRow(dr)
							Next
						Else
							' If the table doesn't already exist, make a new one.
							TargetStronglyTyped.Tables.Add(dt)
						End If

						statusImport.Step()
					Next
				Finally
					' Close the Myob connection if the initial status was closed.
					If Not connectionInitiallyOpen AndAlso Not SourceStronglyTyped Is Nothing Then _
						SourceStronglyTyped.Close()
				End Try
			Finally
				If Not Progress Is Nothing Then
					statusImport.Status = "Finished importing tables from Myob."
					Progress.Complete(statusImport)
				End If
			End Try
		End Sub

		''' <summary>
		''' Returns the column names of the DataSet's table in column order, or "*" (all of the
		''' MYOB table's columns) when the table is not yet in the DataSet.
		''' </summary>
		Protected Overrides Function GetColumnsToImport(ByVal table As Table) As String()
			' It is assumed that the DataSet contains only tables, not columns, that imported from Myob.
			If Not TargetStronglyTyped.Tables.Contains(table.DbTableName) Then
				Return New String() {"*"}
			End If

			Dim columns As ArrayList = New ArrayList(TargetStronglyTyped.Tables(table.DbTableName).Columns.Count)
			For Each dc As DataColumn In TargetStronglyTyped.Tables(table.DbTableName).Columns
				columns.Add(dc.ColumnName)
			Next
			Return CType(columns.ToArray(GetType(String)), String())
		End Function
	End Class
End Namespace
