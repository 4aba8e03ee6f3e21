Partial Public Class WebRequestEngine

    ' The calls program 1 makes: each takes the token and the settings it was given and goes on
    ' as the call without them.

    ''' <summary>Signs in to the PSA with these settings and returns the client token it hands out.</summary>
    Public Function GetClientToken(ByVal oWebRequestSettings As WebRequestSettings) As ClientToken
        _WebRequestSettings = oWebRequestSettings
        GetClientToken()
        Return _ClientToken
    End Function

    Public Function TestConnection(ByVal oThruDate As Date, ByVal oOwnerLevel As String, ByVal oClientToken As ClientToken, ByVal oWebRequestSettings As WebRequestSettings) As IWebRequestResult
        UseToken(oClientToken, oWebRequestSettings)
        Return TestConnection(oThruDate, oOwnerLevel)
    End Function

    ''' <summary>Program 1 hands the GL entry ids as one list; they are posted as one document.</summary>
    Public Function UpdateBatch(ByVal oGLInterfaceID As String, ByVal oGLBatchID As String, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean, ByVal oExportInventory As Boolean,
                                ByVal GLEntryRecIDList As List(Of String), ByVal oClientToken As ClientToken, ByVal oWebRequestSettings As WebRequestSettings) As IWebRequestResult
        UseToken(oClientToken, oWebRequestSettings)
        Return UpdateBatch(oGLInterfaceID, oGLBatchID, oExportInvoices, oExportExpenses, oExportInventory,
                           New Dictionary(Of String, List(Of String)) From {{oGLBatchID, GLEntryRecIDList}})
    End Function

    Public Function UpdateInvoicePaidAmount(ByVal InvoiceNumber As String, ByVal PaidAmount As Decimal, DatePaid As Date, ByVal oClientToken As ClientToken, ByVal oWebRequestSettings As WebRequestSettings) As IWebRequestResult
        UseToken(oClientToken, oWebRequestSettings)
        Return UpdateInvoicePaidAmount(InvoiceNumber, PaidAmount, DatePaid)
    End Function

    Private Sub UseToken(ByVal oClientToken As ClientToken, ByVal oWebRequestSettings As WebRequestSettings)
        _ClientToken = oClientToken
        _WebRequestSettings = oWebRequestSettings
    End Sub

End Class
