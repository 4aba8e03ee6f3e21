' Validates sales invoice data rows from the PSAInvoice data set before export to MYOB, using the
' same pattern as the purchase checks but with customer cards in place of supplier cards. Each
' method appends failed rules as code::key::message lines and writes the result to the row's
' IsValid and ErrorMessage; a row is valid only when no line was added. Card, item, job and
' account existence is asked of the IRepository passed in, and caller flags can waive the customer
' or item existence checks. Detail-line messages end with ~~, while header and customer messages
' do not.
Imports System.Text
Imports VelriRen.MyobLiveIntegration.CW.Utility

Public Class PSAInvoiceValidator

    ''' <summary>
    ''' Validates an invoice header. The flags already on the row, IsPaymentTermNotFound and
    ''' hasDuplicateCustomer, are reported as they stand and not recomputed. The customer account
    ''' must be non-empty and at most 15 characters before MYOB is queried. It is then rejected if
    ''' it is already a supplier or employee card, and each hit jumps to the document checks. The
    ''' customer-exists check is waived when oIsAddMYOBCustomerCards is True.
    ''' </summary>
    Public Sub TransactionValidation(ByRef oTransaction As PSAInvoice.TransactionRow, oRepository As IRepository, oIsAddMYOBCustomerCards As Boolean)
        Dim isValid As Boolean = True
        Dim errMsg = New StringBuilder()

        If oTransaction.CompanyName = String.Empty Then
            errMsg.AppendLine(String.Format("ERRT001::{0}::Company Name is not entered.", oTransaction.Description))
        End If

        If (oTransaction.IsPaymentTermNotFound = True) Then
            errMsg.AppendLine(String.Format("ERRT002::{0}::No Payment Term found'" & oTransaction.BillingTerms & "' not found on Payment Term Mapping List.", oTransaction.Description))
        End If

        If (oTransaction.hasDuplicateCustomer = True) Then
            errMsg.AppendLine(String.Format("ERRT003::{0}::Multiple companies found for this invoice. Please rename either the company name or its account number.", oTransaction.Description))
        End If

        If (oTransaction.CompanyAccountNumber = String.Empty) Then
            errMsg.AppendLine(String.Format("ERRT004::{0}::Company Acc No. is not entered. Enter a valid Account for this company in the Company Finance module in CW which should match the Customer Card ID in MYOB.", oTransaction.Description))
        ElseIf (oTransaction.CompanyAccountNumber.Length > 15) Then
            errMsg.AppendLine(String.Format("ERRT005::{0}::Company Acc No. must not contain more than 15 characters. Please fix the Account field for this company in the Company Finance module in CW so that it does not exceed 15 characters and that it matches the Customer Card in MYOB.", oTransaction.Description))

        Else
            ' Repository exceptions become error lines, so a failed lookup marks the header
            ' invalid instead of propagating.
            Try

                If oRepository.ExistsSupplier(oTransaction.CompanyAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRT006::{0}::Customer '{1}' already exists in MYOB as Supplier.", oTransaction.Description, oTransaction.CompanyAccountNumber))
                    GoTo CheckDocumentNumber
                End If

                If oRepository.ExistsEmployee(oTransaction.CompanyAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRT007::{0}::Customer '{1}' already exists in MYOB as Employee.", oTransaction.Description, oTransaction.CompanyAccountNumber))
                    GoTo CheckDocumentNumber
                End If

                If oIsAddMYOBCustomerCards = False AndAlso Not oRepository.ExistsCustomer(oTransaction.CompanyAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRT008::{0}::Customer '{1}' does not exist in MYOB.", oTransaction.Description, oTransaction.CompanyAccountNumber))
                End If
            Catch ex As Exception
                errMsg.AppendLine(ex.Message)
            End Try
        End If

CheckDocumentNumber:
        ' Every path reaches these checks, including the jumps above; a 14-character invoice
        ' number yields ERRTD010, while 13 characters pass.
        If oTransaction.DocumentNumber = String.Empty Then
            errMsg.AppendLine(String.Format("ERRTD009::{0}::Document Number is not entered.", oTransaction.Description))

        ElseIf oTransaction.DocumentNumber.Length > 13 Then
            errMsg.AppendLine(String.Format("ERRTD010::{0}::Invoice Number '{1}' exceeds the maximum character limit of 13 for an MYOB Invoice Number.", oTransaction.Description, oTransaction.DocumentNumber))
        End If

        If oTransaction.Item("DocumentDate") Is DBNull.Value Then
            errMsg.AppendLine(String.Format("ERRTD011::{0}::Invoice Date is not valid.", oTransaction.Description))
        End If

        If errMsg.ToString <> String.Empty Then isValid = False

        oTransaction.IsValid = isValid

        ' The trailing line break leaves even a valid header with a non-empty ErrorMessage.
        oTransaction.ErrorMessage = errMsg.ToString & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Validates one invoice detail line. There is no Try block here, unlike the purchase version,
    ''' so an exception from any repository lookup propagates to the caller and the row's result
    ''' fields are not set. ST and SD lines are accepted without checks. The income account, the
    ''' 255-character text limit and the date apply to every other line, whatever the export option.
    ''' </summary>
    Public Sub TransactionDetailValidation(ByRef oTransactionDetail As PSAInvoice.TransactionDetailRow, oRepository As IRepository, oInvoiceExportOption As Enums.InvoiceExportOptions, oIsAddMYOBItemCards As Boolean, IsUseLocation As Boolean, oMyobDetailLocations As List(Of String))

        If IsNothing(oTransactionDetail) Then Throw New ArgumentNullException("oTransactionDetail")

        Dim hasError As Boolean = True
        Dim errMsg = String.Empty
        Dim errorDetail As New StringBuilder

        ' ST and SD lines both return early as valid, and ErrorMessage is not assigned for them.
        If oTransactionDetail.GLTypeID = "ST" Then
            oTransactionDetail.IsValid = hasError
            Exit Sub
        End If

        If oTransactionDetail.GLTypeID = "SD" Then
            oTransactionDetail.IsValid = hasError
            Exit Sub
        End If

        If Not String.IsNullOrEmpty(oTransactionDetail.DocumentNumber) Then
            If oTransactionDetail.DocumentNumber.Length > 13 Then
                errorDetail.AppendLine(String.Format("ERRTD001::{0}::Invoice Number '{1}' exceeds the maximum character limit of 13 for an MYOB Invoice Number.~~", oTransactionDetail.Description, oTransactionDetail.DocumentNumber))
            End If
        End If

        If oTransactionDetail.JobNumber <> String.Empty AndAlso Not oRepository.ExistsJob(oTransactionDetail.JobNumber) Then
            errorDetail.AppendLine(String.Format("ERRTD002::{0}::Job Number '{1}' does not exist in MYOB.~~", oTransactionDetail.Description, oTransactionDetail.JobNumber))
        End If

        If oTransactionDetail.ItemNumber <> String.Empty Then
            ' The 30-character limit applies to any option except ServiceSales, so a 31-character
            ' item number fails under ItemSales but passes under ServiceSales.
            If oTransactionDetail.ItemNumber.Length > 30 And Not oInvoiceExportOption = Enums.InvoiceExportOptions.ServiceSales Then
                errorDetail.AppendLine(String.Format("ERRTD004::{0}::Item Number must not contain more than 30 characters. Please fix this in the Products module in Velriren.~~", oTransactionDetail.Description))
            End If
        End If

        If oInvoiceExportOption = Enums.InvoiceExportOptions.ItemSales Then

            If oTransactionDetail.ItemNumber = String.Empty Then
                errorDetail.AppendLine(String.Format("ERRTD003::{0}::Item Number is not entered.~~", oTransactionDetail.Description))

            Else
                ' With oIsAddMYOBItemCards True a missing item card is accepted, but an empty item
                ' number is still an error under ItemSales.
                If oIsAddMYOBItemCards = False AndAlso Not oRepository.ExistsItem(oTransactionDetail.ItemNumber) Then
                    errorDetail.AppendLine(String.Format("ERR005::{0}::Item Number '{1}' does not exist in MYOB.~~", oTransactionDetail.Description, oTransactionDetail.ItemNumber))
                End If
            End If

            ' Cost and inventory accounts are optional here; they are looked up only when present
            ' and only for ItemSales.
            If oTransactionDetail.CostAccountNumber <> String.Empty Then
                If Not oRepository.ExistsAccount(oTransactionDetail.CostAccountNumber) Then
                    errorDetail.AppendLine(String.Format("ERRTD006::{0}::Acc No '{1}' does not exist in MYOB.~~", oTransactionDetail.Description, oTransactionDetail.CostAccountNumber))
                End If
            End If

            If oTransactionDetail.InventoryAccountNumber <> String.Empty Then
                If Not oRepository.ExistsAccount(oTransactionDetail.InventoryAccountNumber) Then
                    errorDetail.AppendLine(String.Format("ERRTD006::{0}::Acc No '{1}' does not exist in MYOB.~~", oTransactionDetail.Description, oTransactionDetail.InventoryAccountNumber))
                End If
            End If

        ElseIf oInvoiceExportOption = Enums.InvoiceExportOptions.ServiceSales Then

            If oTransactionDetail.Description = String.Empty Then
                errorDetail.AppendLine(String.Format("ERRTD011::{0}::Description is not entered.~~", oTransactionDetail.Description))
            End If
        End If

        ' Convert.ToString maps DBNull and Nothing to an empty string, so a missing Description or
        ' Memo passes, while more than 255 characters in either column fails.
        If Convert.ToString(oTransactionDetail.Item("Description")).Length > 255 Or Convert.ToString(oTransactionDetail.Item("Memo")).Length > 255 Then
            errorDetail.AppendLine(String.Format("ERRTD008::{0}::Description on the invoice detail exceeds 255 characters and will be rejected by MYOB. You can activate the option to truncate this in your configuration screen.~~", oTransactionDetail.Description))
        End If

        ' The account required on every invoice line is AccountNumber, reported as the income
        ' account, and ERRTD006 is shared by every failed account lookup.
        If oTransactionDetail.AccountNumber = String.Empty Then
            errorDetail.AppendLine(String.Format("ERRTD009::{0}::Income Acc No. is not entered. Please check your GL account mappings in VelriRen.~~", oTransactionDetail.Description))
        Else
            If Not oRepository.ExistsAccount(oTransactionDetail.AccountNumber) Then
                errorDetail.AppendLine(String.Format("ERRTD006::{0}::Acc No '{1}' does not exist in MYOB.~~", oTransactionDetail.Description, oTransactionDetail.AccountNumber))
            End If
        End If

        If oTransactionDetail.Item("DocumentDate") Is DBNull.Value Then
            errorDetail.AppendLine(String.Format("ERRTD010::{0}::Invoice Date is not valid.~~", oTransactionDetail.Description))
        End If

        ' hasError is what IsValid receives, so it turns False when any error text exists. That
        ' text is stored with a trailing line break, and a clean line gets an empty ErrorMessage.
        If errorDetail.ToString() <> String.Empty Then

            errMsg = errorDetail.ToString() & Environment.NewLine
            hasError = False
        End If

        oTransactionDetail.IsValid = hasError
        oTransactionDetail.ErrorMessage = errMsg
    End Sub

    ''' <summary>
    ''' Validates a customer row against MYOB cards and keys its messages by account number. The
    ''' supplier, employee and missing-customer failures all use ERRCUST003, with the account number
    ''' in both the key and the message. A supplier or employee hit jumps to Exit_, so at most one
    ''' of these three lines is added.
    ''' </summary>
    Public Sub CustomerValidation(ByRef oCustomerRow As PSAInvoice.CustomerRow, oRepository As IRepository, oIsAddMYOBCustomerCards As Boolean)

        Dim isValid As Boolean = True
        Dim errMsg = New StringBuilder()

        If oCustomerRow.CompanyName = String.Empty Then
            errMsg.AppendLine(String.Format("ERRCUST001::{0}::Company Name is not entered.", oCustomerRow.AccountNumber))
        End If

        ' With no account number there is nothing to key the message by, so a fixed key is written
        ' and no lookups run.
        If (oCustomerRow.AccountNumber = String.Empty) Then
            errMsg.AppendLine("ERRCUST002::No Company Acc No::Company Acc No. is not entered. Enter a valid Account for this company in the Company Finance module in CW which should match the Customer Card ID in MYOB.")
        Else
            ' A lookup exception is appended as an error line, which leaves the row invalid
            ' instead of propagating.
            Try

                If oRepository.ExistsSupplier(oCustomerRow.AccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRCUST003::{0}::Customer '{0}' already exist in MYOB as Supplier.", oCustomerRow.AccountNumber))
                    GoTo Exit_
                End If

                If oRepository.ExistsEmployee(oCustomerRow.AccountNumber) Then

                    errMsg.AppendLine(String.Format("ERRCUST003::{0}::Customer '{0}' already exist in MYOB as Employee.", oCustomerRow.AccountNumber))
                    GoTo Exit_
                End If


                If oIsAddMYOBCustomerCards = False AndAlso Not oRepository.ExistsCustomer(oCustomerRow.AccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRCUST003::{0}::Customer '{0}' does not exist in MYOB.", oCustomerRow.AccountNumber))
                End If
            Catch ex As Exception
                errMsg.AppendLine(ex.Message)
            End Try
        End If

Exit_:
        If errMsg.ToString <> String.Empty Then isValid = False

        oCustomerRow.IsValid = isValid
        ' No trailing line break is added, so a valid customer ends with an empty ErrorMessage.
        oCustomerRow.ErrorMessage = errMsg.ToString()

    End Sub

End Class
