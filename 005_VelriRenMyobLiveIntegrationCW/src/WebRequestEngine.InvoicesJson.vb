' Fetches invoice and company records from the REST service in fixed-size batches, and turns an
' invoice JSON array into a flat XML table. BuildInvoices and BuildCompanies each join a slice of
' keys into a conditions query string and pass it to CallMessage_REST. Each then deserializes the
' result's JsonDoc and appends it to one accumulated list. ConvertJSONtoXML_invoices works on its
' own on a JSON string, writing one row per invoice under PsaData/table, with some columns always
' left blank. Errors in the two batch builders surface as new exceptions whose message is prefixed
' with the method name.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Newtonsoft.Json

Imports log4net
Partial Public Class WebRequestEngine

    ''' <summary>
    ''' Builds a PsaData document holding one table named UnpostedInvoices; an empty array "[]"
    ''' still yields the document and table, with no row elements. The ByRef argument is only read,
    ''' never assigned.
    ''' </summary>
    Public Function ConvertJSONtoXML_invoices(ByRef jsoninvoicedoc As String) As String
        Try


            ' Each array element becomes one CWJSON_INVOICE and later one row, in the same order.
            Dim JSONinvoicesObj As List(Of CWJSON_INVOICE) = JsonConvert.DeserializeObject(Of List(Of CWJSON_INVOICE))(jsoninvoicedoc)

            Dim stringBuilder As StringBuilder = New StringBuilder()

            ' The XmlWriter writes into the StringWriter, which fills stringBuilder; because the
            ' target is a string writer, the XML declaration names UTF-16 encoding.
            Using sw As New StringWriter(stringBuilder)
                ' Declared As Object, so every call in the With block is late bound and resolved
                ' at run time.
                Using jsonwriter As Object = Xml.XmlWriter.Create(sw)
                    With jsonwriter
                        .WriteStartDocument()
                        .WriteStartElement("PsaData")
                        .WriteStartElement("table")
                        .WriteAttributeString("name", "UnpostedInvoices")

                        For Each dataentity In JSONinvoicesObj
                            .WriteStartElement("row")
                            ' The element names here are the column names in the output, so
                            ' renaming one changes every row of the produced XML.
                            .WriteStartElement("Invoice_Number") : .WriteString(dataentity.invoiceNumber) : .WriteEndElement()
                            .WriteStartElement("Date_Invoice") : .WriteString(dataentity.invoiceDate) : .WriteEndElement()
                            .WriteStartElement("RecID") : .WriteString(dataentity.billingLogId) : .WriteEndElement()

                            .WriteStartElement("GL_Entry_RecID") : .WriteString(dataentity.id) : .WriteEndElement()
                            .WriteStartElement("GL_Description") : .WriteString(dataentity.description) : .WriteEndElement()

                            .WriteStartElement("GL_Amount") : .WriteString(dataentity.total) : .WriteEndElement()
                            ' These columns and the Has* flags below are always written as empty
                            ' elements, so every row keeps the same set of children.
                            .WriteStartElement("Owner_Level_RecID") : .WriteString("") : .WriteEndElement()
                            .WriteStartElement("Owner_Level_Name") : .WriteString("") : .WriteEndElement()
                            .WriteStartElement("GL_Account") : .WriteString("") : .WriteEndElement()
                            ' currency and company are nested objects, read here for isoCode,
                            ' symbol and name.
                            .WriteStartElement("IsoCurrencyCode") : .WriteString(dataentity.currency.isoCode) : .WriteEndElement()

                            .WriteStartElement("CurrencySymbol") : .WriteString(dataentity.currency.symbol) : .WriteEndElement()


                            .WriteStartElement("Company_Name") : .WriteString(dataentity.company.name) : .WriteEndElement()
                            .WriteStartElement("Department") : .WriteString(dataentity.departmentId) : .WriteEndElement()
                            .WriteStartElement("InvoiceType") : .WriteString(dataentity.invoiceType) : .WriteEndElement()
                            .WriteStartElement("CreatedBy") : .WriteString(dataentity.createdBy) : .WriteEndElement()

                            .WriteStartElement("HasTime") : .WriteString("") : .WriteEndElement()
                            .WriteStartElement("HasExpenses") : .WriteString("") : .WriteEndElement()
                            .WriteStartElement("HasProducts") : .WriteString("") : .WriteEndElement()

                            .WriteEndElement()
                        Next

                        ' The first end closes table and the second closes PsaData; this order
                        ' must mirror the starts above.
                        .WriteEndElement()
                        .WriteEndElement() ' end PsaData element 
                        .WriteEndDocument()

                        ' Flush and Close run before stringBuilder is read, so all buffered output
                        ' is in the returned string.
                        .Flush()
                        .Close()


                    End With
                End Using
            End Using

            Return stringBuilder.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up invoices by invoice number, twenty per REST call, and merges the results into one
    ''' list. For example, 45 numbers give calls of 20, 20 and 5, while exactly 40 give two calls
    ''' and no tail call. An empty invarray makes no call and returns Nothing.
    ''' </summary>
    Public Function BuildInvoices(ByVal parameters As IDictionary, ByVal invarray As List(Of String)) As List(Of _invoice)

        Dim jsondoc As String
        Dim o As Object = 0

        Dim invlist As New List(Of String)
        Dim JSONinvoicesObj As List(Of _invoice) = Nothing

        Try

            For i As Integer = 0 To invarray.Count - 1 Step 1
                Dim invnumber As String = invarray(i).ToString()

                invlist.Add(invnumber)

                ' o counts the numbers added since the last call and is reset to 0 after each
                ' batch.
                o = o + 1
                ' grouping batch calls in 20s, to ensure we populate then always return a jsondoc correctly
                If o = 20 Then


                    Dim invitems As String = (String.Join(",", invlist.ToArray()))
                    Dim result As New WebRequestResultBase
                    If invitems = "" Then
                        jsondoc = "conditions=id+in+(0)&"
                    Else
                        ' Numbers are joined with commas and no quotes, so 101 and 102 give
                        ' conditions=invoiceNumber+in+(101,102)&.
                        jsondoc = "conditions=invoiceNumber+in+(" & invitems & ")&"
                    End If

                    result = CallMessage_REST("finance/invoices", "GET", parameters, "", jsondoc)


                    ' The first batch's deserialized list becomes the accumulator, and later
                    ' batches are appended to it.
                    If JSONinvoicesObj Is Nothing Then
                        JSONinvoicesObj = JsonConvert.DeserializeObject(Of List(Of _invoice))(result.JsonDoc)
                    Else
                        JSONinvoicesObj.AddRange(JsonConvert.DeserializeObject(Of List(Of _invoice))(result.JsonDoc))
                    End If

                    o = 0
                    ' clear it as don't need it anymore
                    invlist.Clear()

                End If

            Next
            ' not triggered a conditional on the 20s ? then process the rest of the items in the collection then..
            If invlist.Count > 0 Then

                ' Sends the fewer than twenty numbers left after the loop, using the same query
                ' and merge as a full batch.
                Dim invitems As String = (String.Join(",", invlist.ToArray()))
                Dim result As New WebRequestResultBase
                ' The join is empty only when the leftover batch is a single empty entry; the
                ' query then uses id in (0).
                If invitems = "" Then
                    jsondoc = "conditions=id+in+(0)&"
                Else
                    jsondoc = "conditions=invoiceNumber+in+(" & invitems & ")&"
                End If

                result = CallMessage_REST("finance/invoices", "GET", parameters, "", jsondoc)

                If JSONinvoicesObj Is Nothing Then
                    JSONinvoicesObj = JsonConvert.DeserializeObject(Of List(Of _invoice))(result.JsonDoc)
                Else
                    JSONinvoicesObj.AddRange(JsonConvert.DeserializeObject(Of List(Of _invoice))(result.JsonDoc))
                End If

                o = 0
                ' clear it as don't need it anymore
                invlist.Clear()

            End If

            Return JSONinvoicesObj
        Catch ex As Exception
            ' Only the message is carried over, prefixed with the method name.
            Throw New Exception("BuildInvoices-" & ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Looks up companies by id, thirty per call, passing no parameters dictionary to the REST
    ''' call. The loop runs i = 0, 30, 60 and so on while i &lt;= count, so 70 ids are taken as
    ''' ranges (0,30), (30,30) and (60,10).
    ''' </summary>
    Public Function BuildCompanies(ByVal parameters As IDictionary, ByVal arraycompanies As List(Of String)) As List(Of _company)

        Dim ccount As Object = arraycompanies.Count
        Dim stringjoin As String
        Dim i As Object = 0
        Dim jsondoc As String



        Dim JSONObjCombo As List(Of _company) = Nothing
        Dim companiesResult As New WebRequestResultBase


        Try
            For i = 0 To ccount Step 30
                stringjoin = ""
                ' On the final slice both branches take count - i items. When the count is a
                ' multiple of 30, including 0, the last pass takes zero items and uses the id in
                ' (0) query, so 60 ids lead to a third call at i = 60.
                If i + 30 > ccount Then
                    If ccount <= 30 Then
                        stringjoin = (String.Join(",", arraycompanies.GetRange(i, ccount - i).ToArray))
                    Else
                        stringjoin = String.Join(",", arraycompanies.GetRange(i, Math.Abs(i - ccount)).ToArray())
                    End If
                Else
                    stringjoin = String.Join(",", arraycompanies.GetRange(i, 30).ToArray)
                End If

                If stringjoin = "" Then
                    jsondoc = "conditions=id+in+(0)&"

                Else
                    jsondoc = "conditions=id+in+(" & stringjoin & ")&"
                End If

                companiesResult = CallMessage_REST("company/companies", "GET", Nothing, "", jsondoc)
                Dim JSONObj As List(Of _company) = Nothing

                JSONObj = JsonConvert.DeserializeObject(Of List(Of _company))(companiesResult.JsonDoc)
                ' If a non-empty id list returns no companies, the batch is fetched again with no
                ' conditions, and that unfiltered result is appended instead.
                If stringjoin <> "" And JSONObj.Count() = 0 Then
                    LoggerWriteXMLData.Debug("ConvertJSONtoXML_Batches: Company call failed to return conditional data,  catch all created")

                    companiesResult = CallMessage_REST("company/companies", "GET", Nothing, "", "&")
                    JSONObj = Nothing
                    JSONObj = JsonConvert.DeserializeObject(Of List(Of _company))(companiesResult.JsonDoc)
                End If


                ' As in BuildInvoices, the first list becomes the accumulator for later batches.
                If JSONObjCombo Is Nothing Then
                    JSONObjCombo = JSONObj
                Else
                    JSONObjCombo.AddRange(JSONObj)
                End If

            Next

            Return JSONObjCombo
        Catch ex As Net.WebException
            Throw New Exception("BuildCompanies:" & ex.Message)

        Catch ex As Exception
            Throw New Exception("BuildCompanies:" & ex.Message)

        End Try


    End Function

End Class
