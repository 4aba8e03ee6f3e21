' Reads paid sales from a Myob company file for a window of payment dates and returns them as
' Invoice rows whose paid amount is adjusted by settled credit notes. RetrieveInvoices first
' selects sales that have at least one customer payment and whose latest payment date falls in the
' window. It then queries the settlement lines of each of those sales taken as a credit note,
' recording each settled amount as a positive entry for the sale it was applied to and a negative
' entry for the credit note. A second pass sums those entries per sale to give the adjusted total.
' The configuration given to the constructor decides whether the sale's own credits are already
' folded into the paid figure the query returns.
Option Explicit On
Option Strict On

Imports System
Imports System.Linq
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.MyobDb
Imports log4net
Imports System.Data


Public Class MyobImport
    ''' <summary>
    ''' Required by the constructor; only CreditsFromCW is read here, to choose which paid figure
    ''' the query returns.
    ''' </summary>
    Private _Configuration As Configuration = Nothing
    Public Sub New(ByVal oConfiguration As Configuration)
        MyBase.New()

        If IsNothing(oConfiguration) Then Throw New ArgumentNullException("oConfiguration")

        Me._Configuration = oConfiguration
    End Sub
    Public Function RetrieveInvoices(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, ByVal oConn As Cyvorix.Framework.MyobDb.Connection.MyobFileConnection) As Invoice
        ' A DateTime is never Nothing, so the real test is DateFrom = Nothing, which is true for
        ' DateTime.MinValue; an unset date is rejected as if it were null.
        If IsNothing(DateFrom) OrElse DateFrom = Nothing Then Throw New ArgumentNullException("DateFrom")
        If IsNothing(DateTo) OrElse DateTo = Nothing Then Throw New ArgumentNullException("DateTo")
        If IsNothing(oConn) Then Throw New ArgumentNullException("oConn")

        Dim oRetInvoice As Invoice = New Invoice
        Dim oCurrentConnectionState As Boolean = (oConn.State = ConnectionState.Open)

        Dim strSQL As String = String.Empty

        Dim invoiceID As Integer

        ' When CreditsFromCW is set, TotalPaid is the raw Sales column; otherwise the query
        ' returns TotalPaid + TotalCredits under the same alias and must group by that same
        ' expression.
        If Me._Configuration.CreditsFromCW Then
            ' The inner joins drop sales with no payment lines, and the Having clause keeps a sale
            ' only if its latest payment date lies between the two dates, written as yyyy-MM-dd
            ' text; a sale paid on the 3rd and the 20th falls outside a window that ends on the
            ' 10th.
            strSQL = String.Format(
                "Select s.SaleID, s.InvoiceNumber, s.InvoiceDate, s.TotalLines, s.TaxExclusiveFreight, s.TaxInclusiveFreight, s.TotalTax, s.TotalPaid, s.OutstandingBalance, c.Name as CustomerName, " &
                "MAX(cp.TransactionDate) as LastPaymentDate from Sales as s " &
                "Inner Join Customers as c on s.CardRecordID = c.CardRecordID " &
                "inner join CustomerPaymentLines cpl on cpl.SaleID = s.SaleID " &
                "inner join CustomerPayments cp on cp.CustomerPaymentID = cpl.CustomerPaymentID " &
                "Where s.InvoiceStatusID IN ('O','C','R','P','CP','CR') " &
                "and s.TotalPaid <> 0 and s.InvoiceDate Is Not Null and cp.TransactionDate Is Not Null " &
                "Group By s.SaleID, s.InvoiceNumber, s.InvoiceDate, s.TotalLines, s.TaxExclusiveFreight, s.TaxInclusiveFreight, s.TotalTax, s.TotalPaid, s.OutstandingBalance, c.Name " &
                "Having MAX(cp.TransactionDate) >= '{0}' and MAX(cp.TransactionDate) <= '{1}' " &
                "Order By s.InvoiceDate, s.InvoiceNumber",
                DateFrom.ToString("yyyy-MM-dd"),
                DateTo.ToString("yyyy-MM-dd")
            )
        Else
            strSQL = String.Format(
                "Select s.SaleID, s.InvoiceNumber, s.InvoiceDate, s.TotalLines, s.TaxExclusiveFreight, s.TaxInclusiveFreight, s.TotalTax, s.TotalPaid + s.TotalCredits as TotalPaid, s.OutstandingBalance, c.Name as CustomerName, " &
                "MAX(cp.TransactionDate) as LastPaymentDate from Sales as s " &
                "Inner Join Customers as c on s.CardRecordID = c.CardRecordID " &
                "inner join CustomerPaymentLines cpl on cpl.SaleID = s.SaleID " &
                "inner join CustomerPayments cp on cp.CustomerPaymentID = cpl.CustomerPaymentID " &
                "Where s.InvoiceStatusID IN ('O','C','R','P','CP','CR') " &
                "and s.TotalPaid <> 0 and s.InvoiceDate Is Not Null and cp.TransactionDate Is Not Null " &
                "Group By s.SaleID, s.InvoiceNumber, s.InvoiceDate, s.TotalLines, s.TaxExclusiveFreight, s.TaxInclusiveFreight, s.TotalTax, s.TotalPaid + s.TotalCredits, s.OutstandingBalance, c.Name " &
                "Having MAX(cp.TransactionDate) >= '{0}' and MAX(cp.TransactionDate) <= '{1}' " &
                "Order By s.InvoiceDate, s.InvoiceNumber",
                DateFrom.ToString("yyyy-MM-dd"),
                DateTo.ToString("yyyy-MM-dd")
            )
        End If

        Dim dt As DataTable = oConn.ReadDataTable(strSQL)
        ' VB array bounds are upper bounds, so this holds 2n+1 rows for n sales. Each settlement
        ' line adds two entries, and the array is grown below when more room is needed.
        Dim arrSettleCredit(dt.Rows.Count * 2, 1) As Double

        ' Count of filled entries in arrSettleCredit; the second loop reads only indexes 0 to intX
        ' - 1, so unused array rows never count.
        Dim intX As Integer = 0
        'Adjust totalPaid with credit amounts applied
        For Each oDataRow As DataRow In dt.Rows
            invoiceID = CType(oDataRow.Item("SaleID"), Integer)
            strSQL = String.Empty
            ' Looks up the current sale as a credit note. Results are ordered newest first, and
            ' every settlement line is used below with the amount settled on that line.
            strSQL = String.Format("Select sc.CreditNoteID,sc.SettledCreditID,scl.AmountSettled,scl.SaleID from SettledCredits sc Inner Join SettledCreditLines scl on scl.SettledCreditID = sc.SettledCreditID where sc.CreditNoteID = {0} order by sc.TransactionDate desc", invoiceID)
            Dim dtSettledCredit As DataTable = oConn.ReadDataTable(strSQL)

            If dtSettledCredit.Rows IsNot Nothing AndAlso dtSettledCredit.Rows.Count > 0 Then
                For Each drSettledCredit As DataRow In dtSettledCredit.Rows
                ' Each line writes two slots, intX and intX + 1, so growth is checked against intX
                ' + 1; with upper bound 4 and intX 4 the array is regrown to upper bound 10, while
                ' intX 3 still fits.
                If intX + 1 > arrSettleCredit.GetUpperBound(0) Then arrSettleCredit = GrowSettleCredit(arrSettleCredit, (intX + 1) * 2)
                ' The sale that received the credit gets the settled amount as a positive
                ' adjustment.
                arrSettleCredit(intX, 0) = CType(drSettledCredit("SaleID"), Double)
                arrSettleCredit(intX, 1) = CType(drSettledCredit("AmountSettled"), Double)
                intX += 1

                'Now setup record for credit with -1 AmountSettled and apply negative to Totalpaid so it can be summed
                arrSettleCredit(intX, 0) = CType(drSettledCredit("CreditNoteID"), Double)
                ' The paired negative entry lowers the credit note's own paid figure by what it
                ' settled: 50 settled from note 7 against sale 3 gives +50 for 3 and -50 for 7.
                arrSettleCredit(intX, 1) = CType(drSettledCredit("AmountSettled"), Double) * -1
                intX += 1
                Next
            End If
        Next

        'Adjust the total paid by adding the corresponding credit amount to the totalpaid amount
        For Each oDataRow As DataRow In dt.Rows

            Dim AmountSettled As Double = 0
            Dim TotalPaidNew As Double = 0
            Dim tempSaleID As Integer

            tempSaleID = CType(oDataRow.Item("SaleID"), Integer)
            ' Every matching entry applies, so a sale that appears in several entries gets their
            ' sum.
            For creditRecordCount As Integer = 0 To intX - 1
                ' IDs are held as Double in the array and turned back into integers to compare
                ' with this row's SaleID.
                Dim SaleID As Double = Convert.ToInt32(arrSettleCredit(creditRecordCount, 0))
                Dim Amount As Double = arrSettleCredit(creditRecordCount, 1)

                If Convert.ToInt32(SaleID) = tempSaleID Then
                    AmountSettled += Amount
                End If
            Next

            ' Entries for sales that are not in dt never match and are dropped; a sale with no
            ' entries keeps its TotalPaid because AmountSettled stays 0.
            TotalPaidNew = CType(oDataRow.Item("TotalPaid"), Double) + AmountSettled

            ' Both the unadjusted TotalPaid and the adjustment with TotalPaidNew are stored, so
            ' the adjusted figure can be traced back.
            oRetInvoice._Invoice.AddInvoiceRow(
                    CType(oDataRow.Item("SaleID"), Integer),
                    CType(oDataRow.Item("InvoiceNumber"), String),
                    CType(oDataRow.Item("InvoiceDate"), Date),
                    CType(oDataRow.Item("TotalLines"), Double),
                    CType(oDataRow.Item("TaxExclusiveFreight"), Double),
                    CType(oDataRow.Item("TaxInclusiveFreight"), Double),
                    CType(oDataRow.Item("TotalTax"), Double),
                    CType(oDataRow.Item("TotalPaid"), Double),
                    CType(oDataRow.Item("OutstandingBalance"), Double),
                    CType(oDataRow.Item("CustomerName"), String),
                    CType(oDataRow.Item("LastPaymentDate"), Date),
                    String.Empty, True, AmountSettled, TotalPaidNew)
        Next

        ' An empty result set yields an Invoice with no rows rather than Nothing.
        Return oRetInvoice
    End Function

    ''' <summary>
    ''' Returns a copy with upper bound newUpper that keeps the existing pairs at the same indexes;
    ''' newUpper must be at least the current upper bound, or the copy runs past the new array.
    ''' </summary>
    Private Shared Function GrowSettleCredit(ByVal arr(,) As Double, ByVal newUpper As Integer) As Double(,)
        Dim arrNew(newUpper, 1) As Double
        For i As Integer = 0 To arr.GetUpperBound(0)
            arrNew(i, 0) = arr(i, 0)
            arrNew(i, 1) = arr(i, 1)
        Next
        Return arrNew
    End Function

    ''' <summary>
    ''' Carries one invoice row together with the outcome of exporting it, so failures can be
    ''' counted and reported per item.
    ''' </summary>
    Public Class InvoiceExportItem

        Public Property InvoiceRow As Invoice.InvoiceRow
        Public Property FailedExport As Boolean
        Public Property ErrorMessage As String
        Public Property ExportException As Exception
        Public Property ExportTransactionType As ExportTransactionTypeEnum

    End Class

    ''' <summary>
    ''' What an exported item sends back to the PSA; the payments window counts the failed InvoicePayment items.
    ''' </summary>
    Public Enum ExportTransactionTypeEnum
        InvoicePayment
    End Enum


End Class
