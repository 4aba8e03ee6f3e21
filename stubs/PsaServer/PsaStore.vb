' Stand-in for the VelriRen PSA's records: the sample data files under data/ and the posting state kept while the server runs.
Imports System.IO
Imports Newtonsoft.Json.Linq

Public Class PsaStore

    Private ReadOnly _Data As New Dictionary(Of String, JArray)
    Private ReadOnly _Posted As New HashSet(Of String)
    Private ReadOnly _Batches As New JArray
    Private _NextId As Integer = 90000

    Public ReadOnly Settings As JObject
    Public ReadOnly ExportSettings As JObject

    Public Sub New(dataFolder As String)
        For Each file In Directory.GetFiles(dataFolder, "*.json")
            Dim name = Path.GetFileNameWithoutExtension(file)
            Dim token = Parse(System.IO.File.ReadAllText(file))
            If TypeOf token Is JArray Then _Data(name) = CType(token, JArray)
        Next
        Settings = CType(Parse(System.IO.File.ReadAllText(Path.Combine(dataFolder, "settings.json"))), JObject)
        ExportSettings = CType(Parse(System.IO.File.ReadAllText(Path.Combine(dataFolder, "exportSettings.json"))), JObject)
    End Sub

    ''' <summary>Reads JSON keeping dates as the text they are, as the PSA sends them.</summary>
    Public Shared Function Parse(text As String) As JToken
        Using reader As New Newtonsoft.Json.JsonTextReader(New StringReader(text)) With {.DateParseHandling = Newtonsoft.Json.DateParseHandling.None}
            Return JToken.ReadFrom(reader)
        End Using
    End Function

    Public Function List(name As String) As JArray
        If Not _Data.ContainsKey(name) Then _Data(name) = New JArray
        Return _Data(name)
    End Function

    Public Function NewId() As Integer
        _NextId += 1
        Return _NextId
    End Function

#Region " Posting state "

    ''' <summary>The GL entry ids a document carries; it is posted once any of them is.</summary>
    Public Shared Function RecordIds(kind As String, record As JObject) As List(Of String)
        Dim ids As New List(Of String)
        Select Case kind
            Case "transactions"
                ids.AddRange(Split(CStr(record("glEntryIds"))))
                For Each d In record("detail") : ids.Add(CStr(d("id"))) : Next
            Case "expenses"
                ids.Add(CStr(record("id"))) : ids.Add(CStr(record("offset")("id")))
            Case "expenseBills"
                For Each d In record("detail")
                    For Each i In d("id") : ids.Add(CStr(i)) : Next
                Next
            Case "purchaseTransactions"
                For Each d In record("purchaseDetail") : ids.Add(CStr(d("id"))) : Next
                For Each d In If(record("purchaseDetailTax"), New JArray) : ids.Add(CStr(d("id"))) : Next
            Case Else
                ids.Add(CStr(record("id")))
        End Select
        Return ids
    End Function

    Private Shared Function Split(text As String) As IEnumerable(Of String)
        Return If(text, "").Split({","c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim())
    End Function

    Public Function IsPosted(kind As String, record As JObject) As Boolean
        Return RecordIds(kind, record).Any(Function(i) _Posted.Contains(i))
    End Function

    Public Function Unposted(kind As String) As IEnumerable(Of JObject)
        Return List(kind).Cast(Of JObject)().Where(Function(r) Not IsPosted(kind, r))
    End Function

    ''' <summary>An unposted invoice goes once its GL transaction (same document number) is posted.</summary>
    Public Function UnpostedInvoices() As IEnumerable(Of JObject)
        Return List("unpostedInvoices").Cast(Of JObject)().Where(
            Function(u) Not _Posted.Contains(CStr(u("id"))) AndAlso
                        Not List("transactions").Cast(Of JObject)().Any(Function(t) CStr(t("documentNumber")) = CStr(u("invoiceNumber")) AndAlso IsPosted("transactions", t)))
    End Function

    Private Function AllIds() As HashSet(Of String)
        Dim ids As New HashSet(Of String)
        For Each kind In {"transactions", "expenses", "expenseBills", "purchaseTransactions", "unpostedExpenses", "unpostedProcurement"}
            For Each r As JObject In List(kind) : ids.UnionWith(RecordIds(kind, r)) : Next
        Next
        Return ids
    End Function

    ''' <summary>Marks the ids posted and keeps the batch; an unknown or already posted id refuses the whole batch.</summary>
    Public Function PostBatch(identifier As String, ids As IEnumerable(Of String)) As JObject
        Dim known = AllIds()
        For Each i In ids
            If Not known.Contains(i) Then Throw New PsaException(400, "InvalidObject", $"Record {i} is not an unposted GL entry.")
            If _Posted.Contains(i) Then Throw New PsaException(400, "InvalidObject", $"Record {i} is already posted.")
        Next
        _Posted.UnionWith(ids)
        Dim batch As New JObject From {{"id", NewId()}, {"batchIdentifier", identifier}, {"closedFlag", True}, {"processedRecordIds", New JArray(ids.ToArray())}}
        _Batches.Add(batch)
        Return batch
    End Function

    ''' <summary>Keeps an export batch holding the documents it handed out.</summary>
    Public Sub KeepExportBatch(identifier As String, batch As JObject)
        _Batches.Add(New JObject From {{"id", NewId()}, {"batchIdentifier", identifier}, {"closedFlag", False}, {"export", batch}})
    End Sub

#End Region

#Region " Payments "

    Public Function Invoice(id As String) As JObject
        Dim found = List("invoices").Cast(Of JObject)().FirstOrDefault(Function(i) CStr(i("id")) = id)
        If found Is Nothing Then Throw New PsaException(404, "NotFound", $"Invoice {id} was not found.")
        Return found
    End Function

    ''' <summary>Adds (payment Nothing) or replaces a payment and brings the invoice's paid amount and balance up to date.</summary>
    Public Function SavePayment(invoiceId As String, paymentId As String, body As JObject) As JObject
        Dim inv = Invoice(invoiceId)
        Dim payments = List("payments")
        Dim payment As JObject
        If paymentId Is Nothing Then
            payment = New JObject From {{"id", NewId().ToString()}}
            payments.Add(payment)
        Else
            payment = payments.Cast(Of JObject)().FirstOrDefault(Function(p) CStr(p("id")) = paymentId AndAlso CStr(p("invoice")("id")) = invoiceId)
            If payment Is Nothing Then Throw New PsaException(404, "NotFound", $"Payment {paymentId} was not found.")
        End If
        Dim amount As Decimal
        If Not Decimal.TryParse(CStr(body("amount")), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, amount) Then
            Throw New PsaException(400, "InvalidObject", "amount is not a number.")
        End If
        payment("type") = If(CStr(body("type")), "P")
        payment("invoice") = New JObject From {{"id", invoiceId}, {"identifier", inv("invoiceNumber")}}
        payment("amount") = amount.ToString(Globalization.CultureInfo.InvariantCulture)
        payment("paymentDate") = body("paymentDate")
        Dim paid = payments.Cast(Of JObject)().Where(Function(p) CStr(p("invoice")("id")) = invoiceId).Sum(Function(p) CDec(p("amount").ToString()))
        inv("payments") = paid.ToString(Globalization.CultureInfo.InvariantCulture)
        inv("balance") = (CDec(CStr(inv("total"))) - paid).ToString(Globalization.CultureInfo.InvariantCulture)
        Return payment
    End Function

#End Region

End Class

''' <summary>An error the PSA answers with its status code.</summary>
Public Class PsaException
    Inherits Exception
    Public ReadOnly Status As Integer
    Public ReadOnly Code As String
    Public Sub New(status As Integer, code As String, message As String)
        MyBase.New(message)
        Me.Status = status
        Me.Code = code
    End Sub
End Class
