#Region " Imports "

Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.Linq.Expressions
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Json
Imports System.Security.Cryptography
Imports System.Web.Configuration
Imports System.Web.UI
Imports System.Xml
Imports System.Xml.Serialization
Imports Velriren.MyobLiveIntegration.CW.XmlHelper.Helper
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Communication
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Extensions
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Sale
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports log4net
Imports System.Web
Imports System.Net.Http.Headers


#End Region

Partial Public Class WebRequestEngine

    ''' <summary>
    ''' The keys each operation reads from parameters differ by method name, and docid is used only
    ''' in the UpdateBatch warning text. Under 3.0, each of the four named cases indexes parameters,
    ''' so a dictionary must be supplied for them.
    ''' </summary>
    Private Function CallMessage(methodName As String, parameters As IDictionary, Optional docid As String = "") As IWebRequestResult

        ' APIVersion is compared as an exact string, so a value such as "3" or "2.50" matches
        ' neither case and reaches the exception at the end.
        Select Case _WebRequestSettings.APIVersion
            Case "2.5"
                LoggerWriteXMLData.Debug("2.5 API IN USE")
                Return CallMessage_2_5(methodName, parameters)
            Case "3.0"
                LoggerWriteXMLData.Debug("3.0 API IN USE")
                Select Case methodName
                    Case "GetUnpostedInvoices"
                        Dim xmlResults As New WebRequestResultBase
                        ' The thru date is placed inside square brackets in the condition text, so
                        ' a ThruDate of X produces conditions=invoiceDate<=[X].
                        xmlResults = CallMessage_REST("finance/accounting/unpostedinvoices", "GET", Nothing, "conditions=invoiceDate<=[" & parameters("ThruDate") & "]", "")
                        Dim xmldoc As New XmlDocument, thenode As XmlNode
                        ' The JSON is converted and loaded only when some reply text came back.
                        ' Otherwise xmldoc stays empty, and the result carries only whatever error
                        ' text the REST call produced.
                        If Not xmlResults.JsonDoc = "" Then
                            xmldoc.LoadXml(ConvertJSONtoXML_invoices(xmlResults.JsonDoc))
                            ' If the converted document holds a PsaError node among its child
                            ' nodes, that node's text is appended to the error message on a new
                            ' line.
                            thenode = XmlHelper.Helper.GetXmlNodeFromList("PsaError", xmldoc.ChildNodes, False)
                            If Not IsNothing(thenode) Then
                                xmlResults.ErrorMessage &= Environment.NewLine & thenode.InnerText
                            Else
                                If xmlResults.ErrorMessage = String.Empty Then
                                Else

                                End If
                            End If
                        End If
                        ' A non-empty error message is ended with a newline before it is packaged
                        ' with the XML.
                        If Not xmlResults.ErrorMessage = "" Then
                            xmlResults.ErrorMessage &= Environment.NewLine
                        Else
                            If xmlResults.ErrorMessage = String.Empty Then
                                'no error So NOTHING to do
                            Else

                            End If
                        End If
                        ' Writing the XML needs both the log4net debug level and this class's own
                        ' IsDebugEnabled flag to be on.
                        If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then

                            LoggerWriteXMLData.Debug("")
                            LoggerWriteXMLData.Debug("GetUnpostedInvoices XML RESULTSET")
                            LoggerWriteXMLData.Debug(xmldoc.InnerXml)
                        End If

                        Dim thewebrequest As New WebRequestResultBase
                        ' The returned result pairs the converted XML with the error text and the
                        ' client token from the REST result.
                        thewebrequest = New WebRequestResultBase(xmldoc, xmlResults.ErrorMessage, xmlResults.ClientToken)
                        Return thewebrequest

                    Case "CreateBatch"
                        LoggerWriteXMLData.Debug("--CREATEBATCH")
                        ' Every option is read from the dictionary as a string. ThruDate is read
                        ' twice, into thrudate and thedate, and only thedate goes into the request
                        ' body.
                        Dim ownerlevel As String = parameters("OwnerLevel")
                        Dim thrudate As String = parameters("ThruDate")
                        Dim batchid As String = parameters("GLBatchID")
                        Dim invoiceoption As String = parameters("InvoiceOption")
                        Dim expenseoption As String = parameters("ExpenseOption")
                        Dim exportinventory As String = parameters("ExportInventory")
                        Dim thedate As String = parameters("ThruDate")
                        Dim summarize = "Default"
                        Dim mbody As String
                        ' SummarizeInvoices maps 0, 1 and 2 to the names Default, Condensed and
                        ' Detailed. Any other value leaves summarize at "Default".
                        Select Case parameters("SummarizeInvoices")
                            Case 0
                                summarize = "Default"
                            Case 1
                                summarize = "Condensed"
                            Case 2
                                summarize = "Detailed"
                        End Select

                        'exportproductsflag is exportInventory option
                        'summarizeInvoices is 3 options
                        mbody = " {""batchIdentifier"": """ & batchid & """, " & " ""thruDate"": """ & thedate & "T05:00:00Z" & """, " & " ""exportInvoicesFlag"": " & invoiceoption.ToLower & ", " & " ""exportProductsFlag"": " & exportinventory.ToLower & ", " & " ""summarizeInvoices"": """ & summarize & """, " & " ""exportExpensesFlag"": " & expenseoption.ToLower & "   }"

                        Dim xmlResults As New WebRequestResultBase
                        Dim myXml As New XmlDocument 'create a blank XMLDoc
                        ' In the body built above, the three option flags are lowercased and sent
                        ' unquoted, so an InvoiceOption of "True" becomes the JSON literal true.
                        ' The thru date always gets a fixed time of T05:00:00Z appended.
                        xmlResults = CallMessage_REST("finance/accounting/export", "POST", Nothing, mbody, "")
                        ' An empty reply leaves myXml blank. Otherwise ConvertJSONtoXML_Batches
                        ' receives the original parameters and the request body along with the
                        ' reply.
                        If xmlResults.JsonDoc = "" Then
                        Else
                            myXml.LoadXml(ConvertJSONtoXML_Batches(parameters, xmlResults.JsonDoc, mbody))
                        End If
                        If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then
                            LoggerWriteXMLData.Debug("")
                            LoggerWriteXMLData.Debug("CreateBatch XML RESULTSET")
                            LoggerWriteXMLData.Debug(myXml.InnerXml)
                        End If
                        ' This case takes the client token from the _ClientToken field rather than
                        ' from the REST result, unlike GetUnpostedInvoices.
                        Return New WebRequestResultBase(myXml, xmlResults.ErrorMessage, _ClientToken)

                    Case "UpdateInvoicePayment"
                        'GET  /invoices/{id}/payments To see IF a payment already exists

                        LoggerWriteXMLData.Debug("--------------------------------")
                        LoggerWriteXMLData.Debug("-- Start UPDATEINVOICEPAYMENT --")
                        Dim myQueryResult1 As New WebRequestResultBase


                        ' The invoice number is URI-escaped and wrapped in quotes, so "INV 7" is
                        ' sent as conditions=invoiceNumber="INV%207"&.
                        myQueryResult1 = CallMessage_REST("finance/invoices", "GET", Nothing, "", "conditions=invoiceNumber=""" & System.Uri.EscapeDataString(parameters("InvoiceNumber")) & """&")

                        Dim myInvoiceDetails As List(Of WebRequestEngine._invoice) = Nothing
                        myInvoiceDetails = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Global.System.Collections.Generic.List(Of WebRequestEngine._invoice))(myQueryResult1.JsonDoc)
                        ' When deserializing the reply yields Nothing, the lookup result is
                        ' returned with an error message naming the invoice number.
                        If myInvoiceDetails Is Nothing Then
                            myQueryResult1.ErrorMessage = "Unable to look up invoice '" & parameters("InvoiceNumber") & "' in VelriRen: no invoice data was returned."
                            Return myQueryResult1
                        End If

                        ' When no invoice matches, a bare result with no error is returned, so the
                        ' miss shows up only in the debug log.
                        If myInvoiceDetails.Count = 0 Then
                            LoggerWriteXMLData.Debug("----Unable to find invoice with ID '" & parameters("InvoiceNumber") & "' Check Id  is EXACTLY the same between Velriren and MYOB")
                            Return New WebRequestResultBase
                        End If
                        Dim mbody As String

                        Dim myPaymentQuery As New WebRequestResultBase
                        ' Only the first matching invoice's id is used, and its payments are
                        ' filtered to type "P".
                        myPaymentQuery = CallMessage_REST("finance/invoices/" & myInvoiceDetails(0).id & "/payments", "GET", Nothing, "", "conditions=Type=""P""&")
                        ' An empty reply or an empty JSON array means no payment exists yet, so
                        ' one is created with POST. Otherwise the existing payment is overwritten
                        ' with PUT.
                        If myPaymentQuery.JsonDoc = "" Or myPaymentQuery.JsonDoc = "[]" Then
                            ' we will just need to push it

                            LoggerWriteXMLData.Debug("---no payments found to update so create one, PUSH")
                            ' PaidAmount is sent as a quoted string. DatePaid gets the same fixed
                            ' T05:00:00Z time that CreateBatch uses.
                            mbody = " {""invoice"":{""id"":""" & myInvoiceDetails(0).id & """}," & "  ""amount"": """ & parameters("PaidAmount") & """," & "  ""type"": ""P""," & "  ""paymentDate"": """ & parameters("DatePaid") & "T05:00:00Z""" & "" & "   }"
                            Dim theServerResults = New WebRequestResultBase

                            theServerResults = CallMessage_REST("finance/invoices/" & myInvoiceDetails(0).id & "/payments", "POST", parameters, mbody, "")

                            LoggerWriteXMLData.Debug("-- End UPDATEINVOICEPAYMENT --")
                            LoggerWriteXMLData.Debug("--------------------------------")
                            Return theServerResults
                        Else


                            LoggerWriteXMLData.Debug("---update existing payment, PUT")

                            '{"invoice":{"id":"2bcd9bf2-8336-4aec-9075-a2e3c2fb57a8"},"amount":418.000000,"type":"P","paymentDate":"2019-11-01T19:00:00-05:00"}
                            Dim aPayment As List(Of WebRequestEngine._payment)
                            aPayment = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of WebRequestEngine._payment))(myPaymentQuery.JsonDoc)

                            Dim mbody2 As String = " {""invoice"":{""id"":""" & myInvoiceDetails(0).id & """}," & "  ""amount"": """ & parameters("PaidAmount") & """," & "  ""type"": ""P""," & "  ""paymentDate"": """ & parameters("DatePaid") & "T05:00:00Z""" & "" & "   }"
                            Dim theServerResults2 = New WebRequestResultBase

                            ' The PUT targets the first payment returned by the query and sends
                            ' the same body that a new payment would get.
                            theServerResults2 = CallMessage_REST("finance/invoices/" & myInvoiceDetails(0).id & "/payments/" & aPayment(0).id, "PUT", parameters, mbody2, "conditions=Type=""P""&")

                            LoggerWriteXMLData.Debug("-- End UPDATEINVOICEPAYMENT --")
                            LoggerWriteXMLData.Debug("--------------------------------")
                            Return theServerResults2
                        End If

                    Case "UpdateBatch"
                        Dim mbody As String
                        Dim tmpdate = Date.Now
                        ' The identifier joins Year, Month, Day, Hour, Second and Millisecond with
                        ' no padding and no minutes. For example, Hour 9, Second 7 and Millisecond
                        ' 45 contribute "9745" to the end.
                        Dim mBatchID As String = tmpdate.Year & tmpdate.Month & tmpdate.Day & tmpdate.Hour & tmpdate.Second & tmpdate.Millisecond
                        'this is like the naming convention of the batch... it shows up when you create it, but it actually comes back with an automatic NUMBER from the server.. 
                        mbody = " {""batchIdentifier"":""" & mBatchID & """," & "  ""processedRecordIds"": [" & parameters("GLEntryRecIDList") & "]," & "  ""exportInvoicesFlag"": """ & parameters("InvoiceOption") & """," & "  ""exportProductsFlag"": """ & parameters("ExportInventory") & """," & "  ""exportExpensesFlag"": """ & parameters("ExpenseOption") & """" & "  }"

                        ' GLEntryRecIDList is inserted as-is between the JSON array brackets, so
                        ' it must already be a comma-separated list such as "101,102". Unlike in
                        ' CreateBatch, the flags here are sent as quoted strings.
                        Dim myQueryResult As WebRequestResultBase = CallMessage_REST("finance/accounting/batches", "POST", Nothing, mbody, "")
                        ' ProcessedBatchIDs records the identifier that was sent, not any number
                        ' the server assigns.
                        myQueryResult.ProcessedBatchIDs = mBatchID


                        'Need to do this loop of individual items in case one fails, they are A:saved and B:unseen by a query
                        If Not (myQueryResult.ErrorMessage Is Nothing) And Not myQueryResult.ErrorMessage = "" Then
                            'Oh no.. it didn't work the first time
                            'let's try them all individually
                            If myQueryResult Is Nothing Then
                                myQueryResult = New WebRequestResultBase
                            End If
                            ' When the combined batch fails, a fresh result collects warnings and
                            ' has its error cleared. Each record is then posted as its own batch,
                            ' and this warning result replaces the failed one.
                            Dim myunsuccessfullresult As New WebRequestResultBase
                            myunsuccessfullresult.WarningMessage = Environment.NewLine & "WARNING:(Update Batch) Problem Processing Document ID:" & docid
                            myunsuccessfullresult.WarningMessage &= Environment.NewLine & "BATCH ID:" & mBatchID
                            myunsuccessfullresult.WarningMessage &= Environment.NewLine & "Processing each GLRecID individually"
                            myunsuccessfullresult.ErrorMessage = Nothing ' We don't want an error, we clean it before we move on.
                            Dim bits As String = parameters("GLEntryRecIDList")
                            ' Splitting on commas turns "101,102" into two posts, with
                            ' processedRecordIds [101] and [102]. Surrounding spaces are kept in
                            ' each piece.
                            Dim lstbitstoprocess() As String = bits.Split(",")
                            'I need to go thru  each recID in the list!!

                            For j As Integer = 0 To lstbitstoprocess.Length - 1 Step 1
                                'processedRecordIds - one at a time 
                                tmpdate = Date.Now
                                ' Each record gets a newly time-based identifier, which is
                                ' appended to ProcessedBatchIDs after a comma.
                                mBatchID = tmpdate.Year & tmpdate.Month & tmpdate.Day & tmpdate.Hour & tmpdate.Second & tmpdate.Millisecond
                                myunsuccessfullresult.ProcessedBatchIDs &= "," & mBatchID
                                mbody = " {""batchIdentifier"":""" & mBatchID & """," & "  ""processedRecordIds"": [" & lstbitstoprocess(j) & "]," & "  ""exportInvoicesFlag"": """ & parameters("InvoiceOption") & """," & "  ""exportProductsFlag"": """ & parameters("ExportInventory") & """," & "  ""exportExpensesFlag"": """ & parameters("ExpenseOption") & """" & "  }"
                                myQueryResult = CallMessage_REST("finance/accounting/batches", "POST", Nothing, mbody, "")


                                ' Each record adds one warning line, reporting either the server's
                                ' error text or OK with its batch identifier.
                                If Not (myQueryResult.ErrorMessage Is Nothing) And Not myQueryResult.ErrorMessage = "" Then
                                    myunsuccessfullresult.WarningMessage &= Environment.NewLine & lstbitstoprocess(j) & " Failed : " & myQueryResult.ErrorMessage
                                Else
                                    myunsuccessfullresult.WarningMessage &= Environment.NewLine & lstbitstoprocess(j) & " OK : BatchId-" & mBatchID
                                End If
                            Next

                            ' The caller receives the per-record warnings instead of the original
                            ' batch error.
                            myQueryResult = myunsuccessfullresult
                        End If


                        Return myQueryResult
                    Case Else

                        ' Operations without a dedicated 3.0 case are handled by the 2.5
                        ' implementation.
                        Return CallMessage_2_5(methodName, parameters)
                End Select

            Case Else
                ' Any version other than "2.5" or "3.0" is rejected here.
                Throw New Exception("2.0 API connection is no longer supported by Velriren,  please switch to 2.5")

        End Select

    End Function

    ''' <summary>
    ''' This overload passes Nothing for parameters, so it suits operations that read no parameters,
    ''' because the named 3.0 cases index the dictionary.
    ''' </summary>
    Private Function CallMessage(methodName As String) As IWebRequestResult
        Return CallMessage(methodName, Nothing, "")
    End Function

    ''' <summary>
    ''' SelectSingleNode("GLExport") on the document matches only a root element with that name. If
    ''' none exists, the method returns Nothing. When the node exists, every attribute read below
    ''' must be present and hold text that Convert.ToBoolean accepts, such as "True" or "false". A
    ''' missing attribute makes .Value fail.
    ''' </summary>
    Private Function ConvertGLExportXmlToDataSet(ByVal oXmlDoc As Xml.XmlDocument) As GLExportInfo
        Dim oGLExportNode As XmlNode = oXmlDoc.SelectSingleNode("GLExport")
        Dim oGLExportInfo As GLExportInfo = Nothing

        If oGLExportNode Is Nothing Then
        Else
            Dim CogsOption As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("CogsOption").Value)
            Dim SalesTaxOption As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("SalesTaxOption").Value)
            Dim SalesTaxGroupsOption As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("SalesTaxGroupsOption").Value)
            Dim InventoryPostOption As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("InventoryPostOption").Value)
            Dim ExpenseAsBill As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("ExpenseAsBillOption").Value)
            Dim ExpenseSummary As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("ExpenseSummaryOption").Value)
            Dim ExportInvoices As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("ExportInvoices").Value)
            Dim ExportExpenses As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("ExportExpenses").Value)
            Dim ExportInventory As Boolean = Convert.ToBoolean(oGLExportNode.Attributes("ExportInventory").Value)
            Dim GLBatchID As String = oGLExportNode.Attributes("GLBatchID").Value

            ' The constructor arguments are positional, so their order must match GLExportInfo's
            ' parameter order. Note that the ExpenseAsBillOption and ExpenseSummaryOption
            ' attributes feed the fifth and sixth arguments.
            oGLExportInfo = New GLExportInfo(CogsOption, SalesTaxOption, SalesTaxGroupsOption, InventoryPostOption, ExpenseAsBill,
                                                 ExpenseSummary, ExportInvoices, ExportExpenses, ExportInventory, GLBatchID)

        End If

        Return oGLExportInfo
    End Function

End Class
