' Validates purchase data rows from the PSAInventory data set before export to MYOB, recording the
' outcome on each row's IsValid and ErrorMessage instead of throwing for failed rules. Each method
' appends one code::key::message line per failed rule to a single text, and a row is valid only
' when that text is empty. Card, item, job and account existence is asked of the IRepository
' passed in, while caller flags can waive the checks that a supplier or item card already exists.
' Header, detail and vendor rows are checked independently, so the methods need no call order.
Imports System.Text
Imports VelriRen.MyobLiveIntegration.CW.Utility
Imports MYOB.AccountRight.SDK.Services.Inventory

Public Class PSAInventoryValidator

    ''' <summary>
    ''' Validates a purchase header. The supplier account must be non-empty and at most 15
    ''' characters before MYOB is queried, so a 16-character account gives ERRINVT003 with no
    ''' lookup. It is then rejected if it is already a customer or employee card, and each hit jumps
    ''' to the document checks, so at most one card error is reported. The supplier-exists check is
    ''' waived when oIsAddMYOBSupplierCards is True.
    ''' </summary>
    Public Sub TransactionValidation(ByRef oTransaction As PSAInventory.PurchaseTransactionRow, oRepository As IRepository, oIsAddMYOBSupplierCards As Boolean)
        Dim isValid As Boolean = True
        Dim errMsg = New StringBuilder()

        If oTransaction.VendorName = String.Empty Then
            errMsg.AppendLine(String.Format("ERRINVT001::{0}::Supplier Name is not entered.", oTransaction.Description))
        End If

        If (oTransaction.VendorAccountNumber = String.Empty) Then
            errMsg.AppendLine(String.Format("ERRINVT002::{0}::Company Acc No. is not entered. Enter a valid Account for this company in the Company Finance module in CW which should match the Supplier Card ID in MYOB.", oTransaction.Description))
        ElseIf (oTransaction.VendorAccountNumber.Length > 15) Then
            errMsg.AppendLine(String.Format("ERRINVT003::{0}::Company Acc No. must not contain more than 15 characters. Please fix the Account field for this company in the Company Finance module in CW so that it does not exceed 15 characters and that it matches the Supplier Card in MYOB.", oTransaction.Description))
        Else
            ' Lookup exceptions become error lines, so the header is marked invalid instead of the
            ' exception reaching the caller.
            Try

                If oRepository.ExistsCustomer(oTransaction.VendorAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRINVT004::{0}::Supplier '{1}' already exists in MYOB as Customer.", oTransaction.Description, oTransaction.VendorAccountNumber))
                    GoTo CheckDocumentNumber
                End If

                If oRepository.ExistsEmployee(oTransaction.VendorAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRINVT005::{0}::Supplier '{1}' already exists in MYOB as Employee.", oTransaction.Description, oTransaction.VendorAccountNumber))
                    GoTo CheckDocumentNumber
                End If

                If oIsAddMYOBSupplierCards = False AndAlso Not oRepository.ExistsSupplier(oTransaction.VendorAccountNumber) Then
                    errMsg.AppendLine(String.Format("ERRINVT006::{0}::Supplier '{1}' does not exist in MYOB.", oTransaction.Description, oTransaction.VendorAccountNumber))
                End If
            Catch ex As Exception
                errMsg.AppendLine(ex.Message)
            End Try
        End If
CheckDocumentNumber:
        ' Every path reaches these checks, including the jumps above; a 13-character number passes
        ' and a 14-character one gives ERRINVT008.
        If oTransaction.DocumentNumber = String.Empty Then
            errMsg.AppendLine(String.Format("ERRINVT007::{0}::Document Number is not entered.", oTransaction.Description))

        ElseIf oTransaction.DocumentNumber.Length > 13 Then
            errMsg.AppendLine(String.Format("ERRINVT008::{0}::Purchase Number '{1}' exceeds the maximum character limit of 13 for an MYOB Purchase Number.", oTransaction.Description, oTransaction.DocumentNumber))
        End If

        If oTransaction.Item("DocumentDate") Is DBNull.Value Then
            errMsg.AppendLine(String.Format("ERRINVT009::{0}::Document Date is not valid.", oTransaction.Description))
        End If

        If errMsg.ToString <> String.Empty Then isValid = False

        oTransaction.IsValid = isValid

        ' A line break is always appended, so even a valid header gets a non-empty ErrorMessage.
        oTransaction.ErrorMessage = errMsg.ToString & Environment.NewLine

    End Sub


    ''' <summary>
    ''' Validates one purchase detail line for the chosen export option. Lines with GLTypeID PT or
    ''' FT return at once as valid, and ErrorMessage is not set for them. Item purchases need an
    ''' item number and check any account numbers present. Service purchases need a description. The
    ''' text limit, cost account and date apply to every other line.
    ''' </summary>
    Public Sub TransactionDetailValidation(ByRef oTransactionDetail As PSAInventory.PurchaseDetailRow, oRepository As IRepository, oPurchaseExportOption As Enums.PurchaseExportOptions, oIsAddMYOBItemCards As Boolean)

        ' This is thrown before the Try block, so a Nothing row reaches the caller as an
        ' exception, while failures inside the checks become error text.
        If IsNothing(oTransactionDetail) Then Throw New ArgumentNullException("oTransactionDetail")

        ' hasError is the value written to IsValid, so True here means valid until error text is
        ' found.
        Dim hasError As Boolean = True
        Dim errMsg = String.Empty
        Dim errorDetail As New StringBuilder

        Try

            If oTransactionDetail.GLTypeID = "PT" Or oTransactionDetail.GLTypeID = "FT" Then
                oTransactionDetail.IsValid = hasError
                Exit Sub
            End If

            If Not String.IsNullOrEmpty(oTransactionDetail.DocumentNumber) Then
                If oTransactionDetail.DocumentNumber.Length > 13 Then
                    errorDetail.AppendLine(String.Format("ERRINVTD001::{0}::Purchase Number '{1}' exceeds the maximum character limit of 13 for an MYOB Purchase Number.", oTransactionDetail.Description, oTransactionDetail.DocumentNumber))
                End If
            End If

            ' AndAlso keeps ExistsJob from being called for an empty job number.
            If oTransactionDetail.JobNumber <> String.Empty AndAlso Not oRepository.ExistsJob(oTransactionDetail.JobNumber) Then
                errorDetail.AppendLine(String.Format("ERRINVTD002::{0}::Job Number '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.JobNumber))
            End If

            If oPurchaseExportOption = Enums.PurchaseExportOptions.ItemPurchases Then
                If oTransactionDetail.ItemNumber = String.Empty Then
                    errorDetail.AppendLine(String.Format("ERRINVTD003::{0}::Item Number is not entered.", oTransactionDetail.Description))

                Else

                    If oTransactionDetail.ItemNumber.Length > 30 Then
                        errorDetail.AppendLine(String.Format("ERRINVTD004::{0}::Item Number must not contain more than 30 characters. Please fix this in the Products module in Velriren.", oTransactionDetail.Description))
                    End If

                    ' With oIsAddMYOBItemCards True a missing item card is accepted, but the
                    ' 30-character limit above still applies.
                    If oIsAddMYOBItemCards = False AndAlso Not oRepository.ExistsItem(oTransactionDetail.ItemNumber) Then
                        errorDetail.AppendLine(String.Format("ERRINVTD004::{0}::Item Number '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.ItemNumber))
                    End If

                End If

                If oTransactionDetail.AccountNumber <> String.Empty Then
                    If Not oRepository.ExistsAccount(oTransactionDetail.AccountNumber) Then
                        ' ERRINVTD005 is used by every failed account lookup, so only the quoted
                        ' account number tells which field failed.
                        errorDetail.AppendLine(String.Format("ERRINVTD005::{0}::Acc No '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.AccountNumber))
                    End If
                End If

                If oTransactionDetail.InventoryAccountNumber <> String.Empty Then
                    If Not oRepository.ExistsAccount(oTransactionDetail.InventoryAccountNumber) Then
                        errorDetail.AppendLine(String.Format("ERRINVTD005::{0}::Acc No '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.InventoryAccountNumber))
                    End If
                End If
            ElseIf oPurchaseExportOption = Enums.PurchaseExportOptions.ServicePurchases Then
                ' The description is empty here, so the fixed key NO DESC takes its place in the
                ' message.
                If oTransactionDetail.Description = String.Empty Then
                    errorDetail.AppendLine("ERRINVTD006::NO DESC::Description is not entered.")
                End If
            End If

            ' Convert.ToString maps DBNull and Nothing to an empty string, so a missing
            ' Description or Memo counts as length 0; 256 characters in either column fail and 255
            ' pass.
            If Convert.ToString(oTransactionDetail.Item("Description")).Length > 255 Or Convert.ToString(oTransactionDetail.Item("Memo")).Length > 255 Then
                errorDetail.AppendLine(String.Format("ERRINVTD007::{0}::Description on the purchase detail exceeds 255 characters and will be rejected by MYOB. You can activate the option to truncate this in your configuration screen.", oTransactionDetail.Description))
            End If

            ' The cost account is required on every checked line, whatever the export option.
            If oTransactionDetail.CostAccountNumber = String.Empty Then
                errorDetail.AppendLine(String.Format("ERRINVTD008::{0}::Cost Acc No. is not entered. Please check your GL account mappings in VelriRen.", oTransactionDetail.Description))
            Else
                If Not oRepository.ExistsAccount(oTransactionDetail.CostAccountNumber) Then
                    errorDetail.AppendLine(String.Format("ERRINVTD005::{0}::Acc No '{1}' does not exist in MYOB.", oTransactionDetail.Description, oTransactionDetail.CostAccountNumber))
                End If
            End If
            If oTransactionDetail.Item("DocumentDate") Is DBNull.Value Then
                errorDetail.AppendLine(String.Format("ERRINVTD006::{0}::Document Date is not valid.", oTransactionDetail.Description))
            End If

        Catch ex As Exception
            errorDetail.AppendLine(ex.Message)
        End Try

        ' Error text makes the row invalid and is stored with a trailing line break; with no
        ' errors ErrorMessage becomes an empty string.
        If errorDetail.ToString() <> String.Empty Then

            errMsg = errorDetail.ToString() & Environment.NewLine
            hasError = False
        End If

        oTransactionDetail.IsValid = hasError
        oTransactionDetail.ErrorMessage = errMsg

    End Sub

    ''' <summary>
    ''' Validates a vendor row against MYOB supplier cards and keys its messages by account number.
    ''' The card ID looked up is oSupplierCardPrefix joined to the account number, so prefix S- with
    ''' account ACME01 checks S-ACME01. The lookup is skipped when oIsAddMYOBVendorCards is True.
    ''' </summary>
    Public Sub VendorValidation(ByRef oVendorRow As PSAInventory.VendorRow, oRepository As IRepository, oSupplierCardPrefix As String, oIsAddMYOBVendorCards As Boolean)

        Dim isValid As Boolean = True
        Dim errMsg = New StringBuilder()

        Try

            If oVendorRow.VendorName = String.Empty Then
                errMsg.AppendLine(String.Format("ERRINVVEN001::{0}::Supplier Name is not entered.", oVendorRow.AccountNumber))
            End If

            ' With no account number there is no card ID to build, so the jump skips the supplier
            ' lookup.
            If (oVendorRow.AccountNumber = String.Empty) Then
                errMsg.AppendLine(String.Format("ERRINVVEN002::{0}::Company Acc No. is not entered. Enter a valid Account for this company in the Company Finance module in CW which should match the Supplier Card ID in MYOB.", oVendorRow.AccountNumber))
                GoTo SetResult
            End If

            If oIsAddMYOBVendorCards = False AndAlso Not oRepository.ExistsSupplier(oSupplierCardPrefix & oVendorRow.AccountNumber) Then
                errMsg.AppendLine(String.Format("ERRINVVEN003::{0}::Supplier '{1}' does not exist in MYOB.", oVendorRow.AccountNumber, oSupplierCardPrefix & oVendorRow.AccountNumber))
            End If

        Catch ex As Exception
            errMsg.AppendLine(ex.Message)
        End Try

' Nothing more is checked after this point; it only sets the result.
SetResult:
        If errMsg.ToString <> String.Empty Then isValid = False

        oVendorRow.IsValid = isValid
        ' No line break is appended, so a valid vendor ends with an empty ErrorMessage.
        oVendorRow.ErrorMessage = errMsg.ToString()

    End Sub

End Class
