' Splits comma-separated record ID lists into batches of 30 and sends one REST call per batch
' through CallMessage_REST, which is defined elsewhere in this partial class. BuildMembers sends a
' GET to system/members for each batch, turns each JSON reply into _member objects and joins them
' into one list. BatchLoop posts a JSON body per batch to finance/accounting/batches and collects
' the error text of each batch into the first result. Both methods compute batch ranges the same
' way, and both prefix any exception with their own name before rethrowing it.
Option Explicit On

Imports Newtonsoft.Json
Imports System.Net

Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Services

Partial Public Class WebRequestEngine

	Public Function BuildMembers(parameters As IDictionary, arraymembers As List(Of String)) As List(Of _member)
		Dim members As List(Of _member) = Nothing
		Dim total As Object = arraymembers.Count
		Dim offset As Object = 0
		Dim loops As Object = 0
		Dim result As New WebRequestResultBase
		Try
			' Worked example with 70 IDs: offsets 0 and 30 each take 30 IDs. At offset 60, 60+30
			' exceeds 70, so the count is |60-70| = 10 and IDs 60 to 69 are taken. The loop ends
			' at offset 90.
			While offset < total
				Dim idbatch As String = ""

				If (offset + 30) > total Then
					If total <= 30 Then
						idbatch = String.Join(",", arraymembers.GetRange(CInt(offset), CInt(total)).ToArray)
					Else
						idbatch = String.Join(",", arraymembers.GetRange(CInt(offset), Math.Abs(offset - total)).ToArray)
					End If
				Else
					idbatch = String.Join(",", arraymembers.GetRange(CInt(offset), 30).ToArray)
				End If
				' No request is sent for a batch whose joined IDs come out empty, so that batch
				' adds nothing.
				If idbatch = "" Then
					Dim queryStr As String = "conditions=id+in+(0)" & "&"
				Else
					' The query has the form conditions=id+in+(1,2,3)& and keeps the trailing
					' ampersand.
					Dim queryStr As String = "conditions=id+in+(" & idbatch & ")" & "&"
					result = Me.CallMessage_REST("system/members", "GET", Nothing, "", queryStr)

					Dim MembersSet As List(Of _member) = Nothing
					MembersSet = JsonConvert.DeserializeObject(Of List(Of _member))(result.JsonDoc)
					' The first batch's list becomes the accumulator, and each later batch is
					' appended to it.
					If members Is Nothing Then
						members = MembersSet
					Else
						members.AddRange(MembersSet)
					End If
				End If

				offset = offset + 30

			End While

			' If no batch was fetched or none matched, the method returns Nothing. A failed
			' request is raised to the caller instead.
			If members Is Nothing OrElse members.Count = 0 Then
				Return Nothing
			Else
				Return members
			End If
		Catch webEx As WebException
			Throw New Exception("BuildMembers:" & webEx.Message, webEx)
		Catch ex As Exception
			Throw New Exception("BuildMembers:" & ex.Message, ex)
		End Try
	End Function

	Public Function BatchLoop(parameters As IDictionary) As WebRequestResultBase
		' Splitting yields at least one element, even an empty one, so the loop runs at least
		' once.
		Dim members As String() = CType(parameters("GLEntryRecIDList"), String).Split(","c)
		Dim idList As New List(Of String)
		idList.AddRange(members)
		Dim Alllist As List(Of _member) = Nothing
		Dim total As Object = idList.Count
		Dim offset As Object = 0
		Dim loops As Object = 0
		Dim batchSize As Object = 30
		Dim result As WebRequestResultBase = New WebRequestResultBase()
		Dim BatchResult As WebRequestResultBase = Nothing

		Try
			While offset < total
				Dim idbatch As String = ""

				If (offset + batchSize) > total Then
					If total <= batchSize Then
						idbatch = String.Join(",", idList.GetRange(CInt(offset), CInt(total)).ToArray)
					Else
						idbatch = String.Join(",", idList.GetRange(CInt(offset), Math.Abs(offset - total)).ToArray)
					End If
				Else
					idbatch = String.Join(",", idList.GetRange(CInt(offset), batchSize).ToArray)
				End If

				' build the object for this batch -

				Dim jsonTxt As String = " {""batchIdentifier"":""" & parameters("GLBatchID") & ""","
				' IDs are inserted unquoted into the JSON array, while the three flags are written
				' as quoted strings.
				jsonTxt = jsonTxt &
					"  ""processedRecordIds"": [" & idbatch & "],"
				jsonTxt = jsonTxt &
					"  ""exportInvoicesFlag"": """ & parameters("InvoiceOption") & ""","
				jsonTxt = jsonTxt &
					"  ""exportProductsFlag"": """ & parameters("ExportInventory") & ""","
				jsonTxt = jsonTxt &
					"  ""exportExpensesFlag"": """ & parameters("ExpenseOption") & """  }"

				result = CallMessage_REST("finance/accounting/batches", "POST", Nothing, jsonTxt, "")
				' The first result is kept. Each later result only adds its ErrorMessage, which is
				' joined with no separator.
				If BatchResult Is Nothing Then
					BatchResult = result
				Else
					BatchResult.ErrorMessage = BatchResult.ErrorMessage + result.ErrorMessage
				End If

				offset = offset + batchSize
			End While

			Return BatchResult
		Catch ex As Exception
			Throw New Exception("BatchLoop:" & ex.Message)
		End Try

	End Function

End Class
