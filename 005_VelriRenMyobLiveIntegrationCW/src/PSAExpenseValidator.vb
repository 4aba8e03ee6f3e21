' Checks rows of the expense dataset before export: transaction headers, their detail lines and
' vendors. Each method appends one line per failed rule, formatted as code::key::message, to a
' StringBuilder. It mixes required-field checks with existence lookups through the IRepository,
' then writes IsValid and ErrorMessage back onto the row instead of throwing. The three methods
' share no state and can run in any order, and only the detail method rejects a Nothing row with
' an exception. Repository failures are caught and recorded during header checks, while those in
' the detail and vendor lookups propagate.
Imports System.Text

Public Class PSAExpenseValidator
    ''' <summary>
    ''' Card lookups run only for a non-empty vendor number of at most 15 characters. A customer
    ''' match takes precedence over an employee match, and either one stops the supplier check. The
    ''' supplier check is skipped entirely when supplier cards may be added.
    ''' </summary>
    Public Sub TransactionValidation(ByRef oTransaction As PSAExpense.ExpenseTransactionRow, oRepository As IRepository, oIsAddMYOBSupplierCards As Boolean)
        Dim oIsValid = True
        Dim oErrorMessageBuilder As New StringBuilder
        ' VB's = treats Nothing as equal to String.Empty, so a Nothing field also fails here.
        If (oTransaction.VendorNumber = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPT001::{0}::VendorNumber is not entered.", oTransaction.DocumentNumber))
        End If
        If (oTransaction.VendorTruncatedNumber = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPT002::{0}::Vendor Acc No. is not entered. Enter a valid Vendor Nbr for this employee in the Members module in CW which should match the Supplier Card ID in MYOB.", oTransaction.DocumentNumber))
        ElseIf oTransaction.VendorTruncatedNumber.Length > 15 Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPT003::{0}::Vendor Acc No. must not contain more than 15 characters. Please fix the Vendor Nbr field for this employee in the Members module in CW so that it does not exceed 15 characters and that it matches the Supplier Card in MYOB.", oTransaction.DocumentNumber))
        Else
            ' A lookup exception becomes an error line, so the row is marked invalid instead of
            ' the whole run failing.
            Try
                If (oRepository.ExistsCustomer(oTransaction.VendorTruncatedNumber) = True) Then
                    oErrorMessageBuilder.AppendLine(String.Format("ERREXPT004::{0}::Member '{0}' already exists in MYOB as Customer.", oTransaction.VendorTruncatedNumber))
                ElseIf (oRepository.ExistsEmployee(oTransaction.VendorTruncatedNumber) = True) Then
                    oErrorMessageBuilder.AppendLine(String.Format("ERREXPT005::{0}::Member '{0}' already exists in MYOB as Employee.", oTransaction.VendorTruncatedNumber))
                ElseIf (oIsAddMYOBSupplierCards = False AndAlso oRepository.ExistsSupplier(oTransaction.VendorTruncatedNumber) = False) Then
                    oErrorMessageBuilder.AppendLine(String.Format("ERREXPT006::{0}::Member '{0}' does not exist in MYOB as a Supplier.", oTransaction.VendorTruncatedNumber))
                End If
            Catch ex As Exception
                oErrorMessageBuilder.AppendLine(ex.Message)
            End Try
        End If

        If (oTransaction.DocumentNumber = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPT007::{0}::Document Number is not entered.", oTransaction.DocumentNumber))
        End If

        ' Read through the column indexer so a DBNull date can be tested without reading a typed
        ' value.
        If (oTransaction("DocumentDate") Is DBNull.Value) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPT007::{0}::Document Date is not valid.", oTransaction.DocumentNumber))
        End If

        ' Any appended line marks the row invalid, and an empty builder means every check passed.
        If oErrorMessageBuilder.ToString() <> String.Empty Then
            oIsValid = False
        End If

        oTransaction.IsValid = oIsValid
        ' A newline is always appended, so even a valid header gets a non-empty message, unlike
        ' the detail and vendor rows.
        oTransaction.ErrorMessage = oErrorMessageBuilder.ToString() & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Unlike the other two methods, a Nothing row throws before any check runs. The job lookup
    ''' happens only when a job number is given, and the account lookup only when the account number
    ''' is filled in.
    ''' </summary>
    Public Sub TransactionDetailValidation(ByRef oTransactionDetail As PSAExpense.ExpenseDetailRow, oRepository As IRepository)
        'If error, append error code message together
        'If valid, return empty string
        If (IsNothing(oTransactionDetail)) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If

        Dim oIsValid = True
        Dim oRawReports As String = String.Empty
        Dim oErrorMessageBuilder As New StringBuilder
        If (oTransactionDetail.JobNumber <> String.Empty AndAlso Not oRepository.ExistsJob(oTransactionDetail.JobNumber)) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPTD001::{0}::Job Number '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.JobNumber))
        End If

        If (oTransactionDetail.AccountNumber = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPTD002::{0}::GL Acc No. is not entered. Please check your GL account mappings in VelriRen.", oTransactionDetail.Description))
        ElseIf (oTransactionDetail.AccountNumber <> String.Empty) AndAlso Not oRepository.ExistsAccount(oTransactionDetail.AccountNumber) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPTD003::{0}::Acc No '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.AccountNumber))
        End If

        If (oTransactionDetail.Memo = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPTD004::{0}::Memo is not entered.", oTransactionDetail.Description))
        End If

        If (oTransactionDetail("DocumentDate") Is DBNull.Value) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPTD005::{0}::Document Date is not valid.", oTransactionDetail.Description))
        End If

        If oErrorMessageBuilder.ToString() <> String.Empty Then

            oRawReports = oErrorMessageBuilder.ToString()
            oIsValid = False

        End If

        oTransactionDetail.IsValid = oIsValid
        ' Left empty for a valid row, so a valid detail row carries an empty message.
        oTransactionDetail.ErrorMessage = oRawReports

    End Sub

    ''' <summary>
    ''' The supplier is looked up under the prefix joined to the vendor number, so prefix V and
    ''' number 123 check V123. This lookup happens only when new vendor cards may not be added.
    ''' </summary>
    Public Sub VendorValidation(ByRef oVendorRow As PSAExpense.VendorRow, oRepository As IRepository, oSupplierCardPrefix As String, oIsAddMYOBVendorCards As Boolean)
        Dim oIsValid As Boolean = True
        Dim oErrorMessageBuilder As New StringBuilder

        If (oVendorRow.VendorName = String.Empty) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPVEN001::{0}::Member Name is not entered.", oVendorRow.VendorNumber))
        End If

        If (oVendorRow.VendorNumber = String.Empty) Then
            ' The message key is fixed text, since there is no vendor number to show.
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPVEN002::{0}::Vendor Acc No. is not entered. Enter a valid Vendor Nbr for this employee in the Members module in CW which should match the Supplier Card ID in MYOB.", "No Vender #"))
        ElseIf (oIsAddMYOBVendorCards = False AndAlso oRepository.ExistsSupplier(oSupplierCardPrefix & oVendorRow.VendorNumber) = False) Then
            oErrorMessageBuilder.AppendLine(String.Format("ERREXPVEN003::{0}::Member '{1}' does not exist in MYOB as a Supplier.", oVendorRow.VendorName, oSupplierCardPrefix & oVendorRow.VendorNumber))
        End If

        If oErrorMessageBuilder.ToString() <> String.Empty Then
            oIsValid = False
        End If
        oVendorRow.IsValid = oIsValid
        oVendorRow.ErrorMessage = oErrorMessageBuilder.ToString()
    End Sub

End Class
