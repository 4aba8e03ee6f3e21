Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale

''' <summary>
''' Reads the customer payments made in AccountRight between two dates and returns the invoices
''' they paid as Invoice rows, for the paid amounts to be sent back to the PSA. Credit settlements
''' applied to an invoice in the same period are added to what it has paid.
''' </summary>
Public Class MyobImport
    Private _Configuration As Configuration = Nothing

    Public Sub New(ByVal oConfiguration As Configuration)
        If IsNothing(oConfiguration) Then Throw New ArgumentNullException("oConfiguration")
        Me._Configuration = oConfiguration
    End Sub

    ''' <summary>
    ''' One line per paid invoice that could not be read from MYOB; empty when all were found.
    ''' </summary>
    Public Property RunLog As String = String.Empty

    Public Function RetrieveInvoices(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, oCompanyFile As Entities.MyobCompanyFile,
                                     oLibraryFile As MYOB.AccountRight.SDK.Contracts.CompanyFile) As Invoice
        If IsNothing(oCompanyFile) Then Throw New ArgumentNullException("oCompanyFile")

        Dim oProperties As Entities.MyobNetConnectionProperties = MyobExport.GetConnectionProperties(oCompanyFile, oLibraryFile)
        Dim oRepository As New MyobNetRepository(oProperties)
        Dim oLog As New System.Text.StringBuilder
        Dim oRetInvoice As New Invoice

        ' Payments dated in the period, read a thousand at a time, as the repository reads them.
        Dim oPayments As New List(Of CustomerPayment)
        Dim oService As New MYOB.AccountRight.SDK.Services.Sale.CustomerPaymentService(oProperties.Configuration, Nothing, oProperties.OAuthKeyService)
        Dim iChunk As Integer = 1000
        Do While iChunk = 1000
            Dim sQuery As String = String.Format("$filter=Date ge DateTime'{0}' and Date le DateTime'{1}'&$top=1000&$skip={2}", DateFrom.ToString("yyyy-MM-dd"), DateTo.ToString("yyyy-MM-dd"), oPayments.Count)
            Dim oPage = oService.GetRange(oProperties.CompanyFile, sQuery, oProperties.CompanyFileCredentials).Items
            oPayments.AddRange(oPage)
            iChunk = oPage.Length
        Loop

        ' Amount paid and latest payment date per invoice, in the order the payments came.
        Dim oPaid = (From p In oPayments Where p.Invoices IsNot Nothing From l In p.Invoices Select Payment = p, Line = l) _
            .GroupBy(Function(x) x.Line.UID) _
            .Select(Function(g) New With {.UID = g.Key, .Number = g.First().Line.Number, .Paid = g.Sum(Function(x) x.Line.AmountApplied),
                                          .LastDate = g.Max(Function(x) x.Payment.Date)}).ToList()
        If oPaid.Count = 0 Then Return oRetInvoice

        Dim oCredits As New Dictionary(Of Guid, Decimal)
        For Each oSettlement As CreditSettlement In oRepository.LoadMYOBCreditSettlement(DateFrom, DateTo).Distinct()
            For Each oLine In oSettlement.Lines.Where(Function(l) l.Type = CreditSettlementLineType.Invoice)
                oCredits(oLine.UID) = If(oCredits.ContainsKey(oLine.UID), oCredits(oLine.UID), 0D) + oLine.AmountApplied
            Next
        Next

        Dim oInvoices As List(Of MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice) = oRepository.LoadMYOBSalesInvoice(oPaid.Select(Function(p) p.UID).ToList())
        Dim iID As Integer = 0
        For Each oPayment In oPaid
            Dim oMyobInvoice = oInvoices.FirstOrDefault(Function(i) i.UID = oPayment.UID)
            If oMyobInvoice Is Nothing Then
                oLog.AppendLine(String.Format("Invoice '{0}' paid in MYOB could not be read from MYOB and is left out.", oPayment.Number))
                Continue For
            End If
            Dim dCredit As Decimal = If(oCredits.ContainsKey(oPayment.UID), oCredits(oPayment.UID), 0D)
            iID += 1
            oRetInvoice._Invoice.AddInvoiceRow(iID, oMyobInvoice.Number, oMyobInvoice.Date,
                                               CDbl(oMyobInvoice.TotalAmount - oMyobInvoice.TotalTax), 0, 0, CDbl(oMyobInvoice.TotalTax),
                                               CDbl(oPayment.Paid), CDbl(oMyobInvoice.TotalAmount - oPayment.Paid - dCredit),
                                               If(oMyobInvoice.Customer Is Nothing, String.Empty, oMyobInvoice.Customer.Name),
                                               oPayment.LastDate, String.Empty, True, CDbl(dCredit), CDbl(oPayment.Paid + dCredit))
        Next
        RunLog = oLog.ToString
        Return oRetInvoice
    End Function

    ''' <summary>
    ''' An invoice row and the outcome of sending its payment to the PSA.
    ''' </summary>
    Public Class InvoiceExportItem
        Public Property InvoiceRow As Invoice.InvoiceRow
        Public Property FailedExport As Boolean
        Public Property ErrorMessage As String
        Public Property ExportException As Exception
        Public Property State As ImportState
        Public Property TransactionError As Exception
    End Class

    Public Enum ImportState
        Pending
        Ignored
    End Enum

End Class
