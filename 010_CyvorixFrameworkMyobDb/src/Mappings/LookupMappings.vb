' Holds fixed lookup metadata for importing accounting tables: which table/field pairs to skip,
' which pairs are foreign keys, which lookup table each foreign key points to, and which fields
' each lookup table supplies. Each collection sits in a shared field, is built from literals on
' first access by its property or function, and is kept until ClearLookupCache empties and drops
' it, after which the next access rebuilds it. Table/field pairs are TableFieldNameDuple objects,
' so every membership test and dictionary lookup depends on that type's Equals and GetHashCode.
' The maps chain together: every table name GetLookupDatatableName can return is a key of the
' CreateLookupFields map, which lists that table's fields. IsEmptyField separately decides whether
' a single value counts as blank.
Imports Cyvorix.Framework.MyobDb.Import
Namespace Mappings
''' <summary>
''' All members are Shared, so every caller in the process shares one set of caches and one
''' ClearLookupCache resets them for everyone.
''' </summary>
Public Class LookupMappings

    ''' <summary>
    ''' Array of pairs read by IsExcludedField and FieldExclusionsCount; it is Nothing until first
    ''' access and again after ClearLookupCache.
    ''' </summary>
    Private Shared _FieldExclusionsList As IList
    ''' <summary>
    ''' Array of pairs read by IsForeignKeyField, with the same build-on-first-access and reset
    ''' lifecycle as the exclusion list.
    ''' </summary>
    Private Shared _IsForeignKeyFieldList As IList
    ''' <summary>
    ''' Hashtable from lookup table name (String) to an array of field names; CreateLookupFields
    ''' hands out this very instance, so callers share it.
    ''' </summary>
    Private Shared _LookupFields As IDictionary
    ''' <summary>
    ''' Hashtable from TableFieldNameDuple to lookup table name, read only through
    ''' GetLookupDatatableName.
    ''' </summary>
    Private Shared _LookupDatatableNames As IDictionary

    ' =============================================================================================================================
    ' Lookup Mappings
    ' =============================================================================================================================

    Shared Sub ClearLookupCache()
        ' Clear runs before the reference is dropped, and because CreateLookupFields returns this
        ' same Hashtable, any caller still holding it sees it emptied instead of keeping a usable
        ' copy.
        If Not IsNothing(_LookupFields) Then _LookupFields.Clear()
        _LookupFields = Nothing
        If Not IsNothing(_LookupDatatableNames) Then _LookupDatatableNames.Clear()
        _LookupDatatableNames = Nothing

        ' For arrays, IList.Clear sets each element to Nothing rather than shrinking; the field is
        ' then reset so the property builds a fresh array on its next access.
        If Not IsNothing(_IsForeignKeyFieldList) Then _IsForeignKeyFieldList.Clear()
        _IsForeignKeyFieldList = Nothing

        If Not IsNothing(_FieldExclusionsList) Then _FieldExclusionsList.Clear()
        _FieldExclusionsList = Nothing

        ' Required to release the memory allocated to the objects that we've cleared
        System.GC.Collect()
    End Sub

    ' Returns true if null or ''
    Shared Function IsEmptyField(ByVal fieldValue As Object) As Boolean

        ' This test has to come first because the later lines call GetType and Equals on the
        ' value, which would fail on Nothing; DBNull.Value is the null that database rows carry.
        If fieldValue Is Nothing OrElse fieldValue Is DBNull.Value Then Return True

        ' Special case Date objects and treat dates before 1900-01-01 as null
        If fieldValue.GetType Is GetType(DateTime) OrElse fieldValue.GetType Is GetType(Date) Then
            ' The implicit conversion from Object compiles only with Option Strict off; the type
            ' test above guarantees it succeeds.
            Dim dateValue As Date = fieldValue

            ' The cutoff is strict: 31 Dec 1899 or a default Date returns True, while 1 Jan 1900
            ' falls through, matches none of the zero tests below, and ends as False.
            If dateValue < #01/01/1900# Then
                Return True
            End If
        End If

        ' Equals on a boxed value compares type as well as value, so only Integer 0, String.Empty,
        ' Double 0.0, Single 0.0 and Long 0 match; a Decimal or Short zero, or a string holding a
        ' space, does not. Anything reaching End Function without a Return gets the Boolean
        ' default, so 5 or "abc" yields False.
        If fieldValue.Equals(0) OrElse fieldValue.Equals(0) OrElse fieldValue.Equals(String.Empty) OrElse _
            fieldValue.Equals(0.0#) OrElse fieldValue.Equals(0.0!) OrElse fieldValue.Equals(0&) Then

            Return True
        End If

    End Function

    ''' <summary>
    ''' Reading this builds the exclusion array if needed and returns its length.
    ''' </summary>
    Shared ReadOnly Property FieldExclusionsCount() As Integer
        Get
            Return FieldExclusionsList.Count
        End Get
    End Property

    ''' <summary>
    ''' Private, so callers reach it only through IsExcludedField and FieldExclusionsCount. It is
    ''' typed IList but backed by a fixed-size array, so IList.Add or Remove throw
    ''' NotSupportedException; entries change only by editing the initializer below.
    ''' </summary>
    Private Shared ReadOnly Property FieldExclusionsList() As IList
        Get
            ' Built once and reused; only ClearLookupCache sets the field back to Nothing and
            ' triggers a rebuild.
            If _FieldExclusionsList Is Nothing Then

                ' A pair is recognised only when the caller's pair compares equal to one of these,
                ' so table and field names must be spelled exactly as callers spell them.
                _FieldExclusionsList = New TableFieldNameDuple() {
                    New TableFieldNameDuple("Customers", "CustomerID"),
                    New TableFieldNameDuple("Customers", "CurrencyID"),
                    New TableFieldNameDuple("Customers", "Notes"),
                    New TableFieldNameDuple("Customers", "CurrentBalance"),
                    New TableFieldNameDuple("Customers", "TotalDeposits"),
                    New TableFieldNameDuple("Customers", "CustomerSince"),
                    New TableFieldNameDuple("Customers", "LastSaleDate"),
                    New TableFieldNameDuple("Customers", "LastPaymentDate"),
                    New TableFieldNameDuple("Customers", "TotalReceivableDays"),
                    New TableFieldNameDuple("Customers", "TotalPaidInvoices"),
                    New TableFieldNameDuple("Customers", "HighestInvoiceAmount"),
                    New TableFieldNameDuple("Customers", "HighestReceivableAmount"),
                    New TableFieldNameDuple("Customers", "PaymentCardNumber"),
                    New TableFieldNameDuple("Customers", "PaymentNameOnCard"),
                    New TableFieldNameDuple("Customers", "PriceLevelID"),
                    New TableFieldNameDuple("Customers", "PaymentExpirationDate"),
                    New TableFieldNameDuple("Customers", "PaymentBankBranch"),
                    New TableFieldNameDuple("Customers", "PaymentBSB"),
                    New TableFieldNameDuple("Customers", "PaymentBankAccountNumber"),
                    New TableFieldNameDuple("Customers", "PaymentBankAccountName"),
                    New TableFieldNameDuple("Customers", "HourlyBillingRate"),
                    New TableFieldNameDuple("Customers", "TermsID"),
                    New TableFieldNameDuple("Customers", "ChangeControl"),
                    New TableFieldNameDuple("Customers", "PaymentDeliveryID"),
                    New TableFieldNameDuple("Suppliers", "SupplierID"),
                    New TableFieldNameDuple("Suppliers", "CurrencyID"),
                    New TableFieldNameDuple("Suppliers", "TermsID"),
                    New TableFieldNameDuple("Suppliers", "Notes"),
                    New TableFieldNameDuple("Suppliers", "CurrentBalance"),
                    New TableFieldNameDuple("Suppliers", "TotalDeposits"),
                    New TableFieldNameDuple("Suppliers", "SupplierSince"),
                    New TableFieldNameDuple("Suppliers", "LastPuchaseDate"),
                    New TableFieldNameDuple("Suppliers", "LastPaymentDate"),
                    New TableFieldNameDuple("Suppliers", "TotalPayableDays"),
                    New TableFieldNameDuple("Suppliers", "TotalPaidPurchases"),
                    New TableFieldNameDuple("Suppliers", "BSBCode"),
                    New TableFieldNameDuple("Suppliers", "PaymentCardNumber"),
                    New TableFieldNameDuple("Suppliers", "PaymentNameOnCard"),
                    New TableFieldNameDuple("Suppliers", "PaymentExpirationDate"),
                    New TableFieldNameDuple("Suppliers", "PaymentBSB"),
                    New TableFieldNameDuple("Suppliers", "PaymentBankAccountNumber"),
                    New TableFieldNameDuple("Suppliers", "PaymentBankAccountName"),
                    New TableFieldNameDuple("Suppliers", "BankAccountNumber"),
                    New TableFieldNameDuple("Suppliers", "BankAccountName"),
                    New TableFieldNameDuple("Suppliers", "HighestPurchaseAmount"),
                    New TableFieldNameDuple("Suppliers", "HighestPayableAmount"),
                    New TableFieldNameDuple("Suppliers", "EstimatedCostPerHour"),
                    New TableFieldNameDuple("Suppliers", "HourlyBillingRate"),
                    New TableFieldNameDuple("Suppliers", "IsPaidElectronically"),
                    New TableFieldNameDuple("Suppliers", "CreditLimit"),
                    New TableFieldNameDuple("Suppliers", "VolumeDiscount"),
                    New TableFieldNameDuple("Suppliers", "BankParticulars"),
                    New TableFieldNameDuple("Suppliers", "BankCode"),
                    New TableFieldNameDuple("Suppliers", "BankAccountName"),
                    New TableFieldNameDuple("Suppliers", "ChangeControl"),
                    New TableFieldNameDuple("Suppliers", "PaymentDeliveryID"),
                    New TableFieldNameDuple("Employees", "EmployeeID"),
                    New TableFieldNameDuple("Employees", "CurrencyID"),
                    New TableFieldNameDuple("Employees", "Gender"),
                    New TableFieldNameDuple("Employees", "StartDate"),
                    New TableFieldNameDuple("Employees", "TerminationDate"),
                    New TableFieldNameDuple("Employees", "SuperannuationMembershipNumber"),
                    New TableFieldNameDuple("Employees", "SuperannuationFundID"),
                    New TableFieldNameDuple("Employees", "TaxScaleID"),
                    New TableFieldNameDuple("Employees", "WithholdingVariationRate"),
                    New TableFieldNameDuple("Employees", "PayBasisID"),
                    New TableFieldNameDuple("Employees", "BasePay"),
                    New TableFieldNameDuple("Employees", "StatementText"),
                    New TableFieldNameDuple("Employees", "HourlyBillingRate"),
                    New TableFieldNameDuple("Employees", "EstimatedCostPerHour"),
                    New TableFieldNameDuple("Employees", "BasePay"),
                    New TableFieldNameDuple("Employees", "PayFrequencyID"),
                    New TableFieldNameDuple("Employees", "TaxFileNumber"),
                    New TableFieldNameDuple("Employees", "DateOfBirth"),
                    New TableFieldNameDuple("Employees", "TotalRebates"),
                    New TableFieldNameDuple("Employees", "UseTimesheets"),
                    New TableFieldNameDuple("Employees", "ExtraTax"),
                    New TableFieldNameDuple("Employees", "HoursInPayPeriod"),
                    New TableFieldNameDuple("Employees", "DefaultWagesID"),
                    New TableFieldNameDuple("Employees", "CoseCentreID"),
                    New TableFieldNameDuple("Employees", "RecurringPayID"),
                    New TableFieldNameDuple("Employees", "PaymentTypeID"),
                    New TableFieldNameDuple("Employees", "IsPaidElectronically"),
                    New TableFieldNameDuple("Employees", "BankParticulars"),
                    New TableFieldNameDuple("Employees", "BankCode"),
                    New TableFieldNameDuple("Employees", "BankReference"),
                    New TableFieldNameDuple("Employees", "EmploymentClassificationID"),
                    New TableFieldNameDuple("Employees", "ChangeControl"),
                    New TableFieldNameDuple("Employees", "PaymentDeliveryID"),
                    New TableFieldNameDuple("Accounts", "AccountID"),
                    New TableFieldNameDuple("Accounts", "AccountTypeID"),
                    New TableFieldNameDuple("Accounts", "AccountClassificationID"),
                    New TableFieldNameDuple("Accounts", "SubAccountClassificationID"),
                    New TableFieldNameDuple("Accounts", "CurrencyID"),
                    New TableFieldNameDuple("Accounts", "CurrencyExchangeAccountID"),
                    New TableFieldNameDuple("Accounts", "LastReconciledDate"),
                    New TableFieldNameDuple("Accounts", "StatementBalance"),
                    New TableFieldNameDuple("Accounts", "IsCreditBalance"),
                    New TableFieldNameDuple("Accounts", "IsReconciled"),
                    New TableFieldNameDuple("Accounts", "OpeningAccountBalance"),
                    New TableFieldNameDuple("Accounts", "CurrentAccountBalance"),
                    New TableFieldNameDuple("Accounts", "PreLastYearActivity"),
                    New TableFieldNameDuple("Accounts", "LastYearOpeningBalance"),
                    New TableFieldNameDuple("Accounts", "ThisYearOpeningBalance"),
                    New TableFieldNameDuple("Accounts", "PostThisYearActivity"),
                    New TableFieldNameDuple("Accounts", "StatementParticulars"),
                    New TableFieldNameDuple("Accounts", "StatementCode"),
                    New TableFieldNameDuple("Accounts", "StatementReference"),
                    New TableFieldNameDuple("Accounts", "AccountLevel"),
                    New TableFieldNameDuple("Accounts", "ParentAccountID"),
                    New TableFieldNameDuple("Accounts", "CashFlowClassificationID"),
                    New TableFieldNameDuple("Jobs", "JobID"),
                    New TableFieldNameDuple("Jobs", "JobLevel")
                }

            End If

            Return _FieldExclusionsList

        End Get

    End Property

    Shared Function IsExcludedField(ByVal tableAndField As TableFieldNameDuple) As Boolean
        ' Array Contains is a linear scan that calls Equals on each element, so matching a freshly
        ' built pair works only if TableFieldNameDuple compares by value; a Nothing argument
        ' returns False.
        If FieldExclusionsList.Contains(tableAndField) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Independent of the exclusion list; a pair such as Customers/CurrencyID appears in both, and
    ''' this class does not reconcile the two.
    ''' </summary>
    Private Shared ReadOnly Property IsForeignKeyFieldList() As IList
        Get
            If _IsForeignKeyFieldList Is Nothing Then

                ' Keep these pairs in step with GetLookupDatatableNameDictionary, because
                ' GetLookupDatatableName throws for any pair that map lacks.
                _IsForeignKeyFieldList = New TableFieldNameDuple() {
                    New TableFieldNameDuple("Customers", "CardRecordID"),
                    New TableFieldNameDuple("Customers", "CurrencyID"),
                    New TableFieldNameDuple("Customers", "CustomList1ID"),
                    New TableFieldNameDuple("Customers", "CustomList2ID"),
                    New TableFieldNameDuple("Customers", "CustomList3ID"),
                    New TableFieldNameDuple("Customers", "TermsID"),
                    New TableFieldNameDuple("Customers", "TaxCodeID"),
                    New TableFieldNameDuple("Customers", "FreightTaxCodeID"),
                    New TableFieldNameDuple("Customers", "PriceLevelID"),
                    New TableFieldNameDuple("Customers", "SalesPersonID"),
                    New TableFieldNameDuple("Customers", "SaleCommentID"),
                    New TableFieldNameDuple("Customers", "InvoiceDeliveryID"),
                    New TableFieldNameDuple("Customers", "IncomeAccountID"),
                    New TableFieldNameDuple("Customers", "ShippingMethodID"),
                    New TableFieldNameDuple("Jobs", "ParentJobID"),
                    New TableFieldNameDuple("Jobs", "CustomerID"),
                    New TableFieldNameDuple("Accounts", "CurrencyID"),
                    New TableFieldNameDuple("Accounts", "CurrencyExchangeID"),
                    New TableFieldNameDuple("Accounts", "AccountClassificationID"),
                    New TableFieldNameDuple("Accounts", "AccountTypeID"),
                    New TableFieldNameDuple("Accounts", "TaxCodeID"),
                    New TableFieldNameDuple("Employees", "CardRecordID"),
                    New TableFieldNameDuple("Employees", "CurrencyID"),
                    New TableFieldNameDuple("Employees", "CustomList1ID"),
                    New TableFieldNameDuple("Employees", "CustomList2ID"),
                    New TableFieldNameDuple("Employees", "CustomList3ID"),
                    New TableFieldNameDuple("Employees", "EmploymentBasisID"),
                    New TableFieldNameDuple("Employees", "TaxScaleID"),
                    New TableFieldNameDuple("Employees", "WageExpenseAccountID"),
                    New TableFieldNameDuple("Employees", "PayBasisID"),
                    New TableFieldNameDuple("Employees", "PayFrequencyID"),
                    New TableFieldNameDuple("Employees", "Bank1ValueTypeID"),
                    New TableFieldNameDuple("Employees", "Bank2ValueTypeID"),
                    New TableFieldNameDuple("Employees", "Bank3ValueTypeID"),
                    New TableFieldNameDuple("Employees", "SuperannuationFundID"),
                    New TableFieldNameDuple("Employees", "EmploymentCategoryID"),
                    New TableFieldNameDuple("Employees", "EmploymentStatusID"),
                    New TableFieldNameDuple("Employees", "TerminationMethodID"),
                    New TableFieldNameDuple("Suppliers", "CardRecordID"),
                    New TableFieldNameDuple("Suppliers", "CurrencyID"),
                    New TableFieldNameDuple("Suppliers", "CustomList1ID"),
                    New TableFieldNameDuple("Suppliers", "CustomList2ID"),
                    New TableFieldNameDuple("Suppliers", "CustomList3ID"),
                    New TableFieldNameDuple("Suppliers", "TermsID"),
                    New TableFieldNameDuple("Suppliers", "TaxCodeID"),
                    New TableFieldNameDuple("Suppliers", "PurchaseLayoutID"),
                    New TableFieldNameDuple("Suppliers", "PurchaseCommentID"),
                    New TableFieldNameDuple("Suppliers", "InvoiceDeliveryID"),
                    New TableFieldNameDuple("Suppliers", "ExpenseAccountID"),
                    New TableFieldNameDuple("Suppliers", "ShippingMethodID")
                    }

            End If

            Return _IsForeignKeyFieldList

        End Get
    End Property

    Shared Function IsForeignKeyField(ByVal tableAndField As TableFieldNameDuple) As Boolean
        ' Same matching rule as IsExcludedField; a pair not listed, such as Jobs/JobID, gives
        ' False.
        If IsForeignKeyFieldList.Contains(tableAndField) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Despite the name, this returns the cached map after the first call and builds it only when
    ''' the field is Nothing. The Hashtable itself is returned, so a caller that changes it changes
    ''' what every later caller sees until ClearLookupCache.
    ''' </summary>
    Shared Function CreateLookupFields() As IDictionary

        If _LookupFields Is Nothing Then

            ' Derived from LookupFields table. Note that only the first field is displayed.

            Dim map As New Hashtable

            ' Hashtable's default comparer makes these keys case-sensitive, so "accounts" is not
            ' found. Add throws ArgumentException on a duplicate key, and since the field is
            ' assigned only after every Add, a failed build leaves the cache Nothing and is
            ' retried on the next call.
            map.Add("Accounts", New String() {"AccountName", "AccountNumber"})
            map.Add("AccountClassification", New String() {"AccountClassificationID", "Description"})
            map.Add("AccountType", New String() {"AccountTypeID", "Description"})
            ' Address, EmploymentStatus, EmploymentCategory and TerminationMethod are keys here
            ' that GetLookupDatatableName never returns, so they are reached only by indexing this
            ' map by name.
            map.Add("Address", New String() {"Location", "StreetLine1", "StreetLine2", "StreetLine3", "StreetLine4", "City", "State", "Postcode", "Country", _
                                                "Phone1", "Phone2", "Phone3", "Fax", "Email", "Salutation", "ContactName", "WWW"})
            map.Add("Cards", New String() {"CardIdentification"})
            map.Add("Comments", New String() {"Comment"})
            map.Add("Currency", New String() {"CurrencyCode", "CurrencyName"})
            map.Add("CustomLists", New String() {"CustomListText", "CustomListName", "CustomListNumber"})
            map.Add("EmploymentBasis", New String() {"EmploymentBasisID"})
            map.Add("EmploymentStatus", New String() {"EmploymentStatusID"})
            map.Add("EmploymentCategory", New String() {"EmploymentCategoryID"})
            map.Add("TerminationMethod", New String() {"TerminationMethodID"})
            map.Add("Frequencies", New String() {"FrequencyID"})
            map.Add("InvoiceDelivery", New String() {"InvoiceDeliveryID", "Description"})
            map.Add("InvoiceType", New String() {"InvoiceTypeID"})
            map.Add("Jobs", New String() {"JobName", "JobNumber"})
            map.Add("PriceLevels", New String() {"PriceLevelID", "Description"}) ' Note: PriceLevelID is a number, yet displayed first.
            map.Add("SuperannuationFunds", New String() {"SuperannuationFundName", "EmployerMembershipNumber", "IsPaid", "SuperannuationFundToPay", "SuperannuationFundNumber"}) ' Note the last 2 entries are the "Fund Number" tab.
            map.Add("ShippingMethods", New String() {"ShippingMethod"})
            map.Add("TaxScales", New String() {"TaxScaleID"})                       ' Running the Import wizard in MYOB displays all the Id's in a table like:
            map.Add("Terms", New String() {"TermsOfPaymentID", "LatePaymentChargePercent", "EarlyPaymentDiscountPercent", "DiscountDays", "BalanceDueDays"}) ' TermsID   LatePaymentChargePercent	EarlyPaymentDiscountPercent	    DiscountDays	BalanceDueDays
            map.Add("TaxCodes", New String() {"TaxCode", "TaxCodeDescription"})
            map.Add("ValueTypes", New String() {"ValueTypeID"})

            ' Assigned only once the map is complete, so no caller is handed a half-filled table.
            _LookupFields = map

        End If

        ' Returns the shared instance, not a copy.
        Return _LookupFields

    End Function

    ''' <summary>
    ''' Example: ("Customers", "SalesPersonID") returns "Cards", and CreateLookupFields()("Cards")
    ''' then gives {"CardIdentification"}. The stored value is an Object, converted to String on
    ''' return.
    ''' </summary>
    Shared Function GetLookupDatatableName(ByVal tableAndField As TableFieldNameDuple) As String
        Dim map As IDictionary = GetLookupDatatableNameDictionary()

        ' Contains is checked first because the Hashtable indexer returns Nothing for a missing
        ' key; this way an unknown pair raises an ArgumentException naming both table and field.
        If Not map.Contains(tableAndField) Then Throw New ArgumentException("Cannot find lookup table for table '" & tableAndField.TableName & "' and field '" & tableAndField.FieldName & "'.")

        Return map.Item(tableAndField)
    End Function

    ''' <summary>
    ''' Private; GetLookupDatatableName is the only way in, and it only reads the map.
    ''' </summary>
    Private Shared Function GetLookupDatatableNameDictionary() As IDictionary

        ' Same lazy build as the other caches; ClearLookupCache resets it to Nothing so it is
        ' rebuilt on next use.
        If _LookupDatatableNames Is Nothing Then

            ' Derived from LookupTables Excel table.

            Dim map As New Hashtable

            ' Keys are new TableFieldNameDuple instances, so a caller's own instance finds them
            ' only if that type overrides Equals and GetHashCode by value; under that equality a
            ' repeated pair makes Add throw and leaves the cache unbuilt.
            map.Add(New TableFieldNameDuple("Customers", "CardRecordID"), "Cards")
            map.Add(New TableFieldNameDuple("Customers", "CurrencyID"), "Currency")
            map.Add(New TableFieldNameDuple("Customers", "CustomList1ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Customers", "CustomList2ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Customers", "CustomList3ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Customers", "TermsID"), "Terms")
            map.Add(New TableFieldNameDuple("Customers", "TaxCodeID"), "TaxCodes")
            map.Add(New TableFieldNameDuple("Customers", "FreightTaxCodeID"), "TaxCodes")
            map.Add(New TableFieldNameDuple("Customers", "PriceLevelID"), "PriceLevels")
            map.Add(New TableFieldNameDuple("Customers", "SalesPersonID"), "Cards")
            map.Add(New TableFieldNameDuple("Customers", "SaleCommentID"), "Comments")
            map.Add(New TableFieldNameDuple("Customers", "InvoiceDeliveryID"), "InvoiceDelivery")
            map.Add(New TableFieldNameDuple("Customers", "IncomeAccountID"), "Accounts")
            map.Add(New TableFieldNameDuple("Customers", "ShippingMethodID"), "ShippingMethods")

            ' Values need not be unique: Cards is the target for CardRecordID, SalesPersonID and
            ' CustomerID, and all three CustomList fields point to CustomLists.
            map.Add(New TableFieldNameDuple("Jobs", "ParentJobID"), "Jobs")
            map.Add(New TableFieldNameDuple("Jobs", "CustomerID"), "Cards")

            map.Add(New TableFieldNameDuple("Accounts", "CurrencyID"), "Currency")
            map.Add(New TableFieldNameDuple("Accounts", "CurrencyExchangeID"), "Accounts")
            map.Add(New TableFieldNameDuple("Accounts", "AccountClassificationID"), "AccountClassification")
            map.Add(New TableFieldNameDuple("Accounts", "AccountTypeID"), "AccountType")
            map.Add(New TableFieldNameDuple("Accounts", "TaxCodeID"), "TaxCodes")

            map.Add(New TableFieldNameDuple("Employees", "CardRecordID"), "Cards")
            map.Add(New TableFieldNameDuple("Employees", "CurrencyID"), "Currency")
            map.Add(New TableFieldNameDuple("Employees", "CustomList1ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Employees", "CustomList2ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Employees", "CustomList3ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Employees", "EmploymentBasisID"), "EmploymentBasis")
            map.Add(New TableFieldNameDuple("Employees", "TaxScaleID"), "TaxScales")
            map.Add(New TableFieldNameDuple("Employees", "WageExpenseAccountID"), "Accounts")
            map.Add(New TableFieldNameDuple("Employees", "PayBasisID"), "TaxScales")
            map.Add(New TableFieldNameDuple("Employees", "PayFrequencyID"), "Frequencies")
            map.Add(New TableFieldNameDuple("Employees", "Bank1ValueTypeID"), "ValueTypes")
            map.Add(New TableFieldNameDuple("Employees", "Bank2ValueTypeID"), "ValueTypes")
            map.Add(New TableFieldNameDuple("Employees", "Bank3ValueTypeID"), "ValueTypes")
            map.Add(New TableFieldNameDuple("Employees", "SuperannuationFundID"), "SuperannuationFunds")
            map.Add(New TableFieldNameDuple("Employees", "EmploymentCategoryID"), "SuperannuationFunds")
            map.Add(New TableFieldNameDuple("Employees", "EmploymentStatusID"), "SuperannuationFunds")
            map.Add(New TableFieldNameDuple("Employees", "TerminationationMethodID"), "SuperannuationFunds")

            map.Add(New TableFieldNameDuple("Suppliers", "CardRecordID"), "Cards")
            map.Add(New TableFieldNameDuple("Suppliers", "CurrencyID"), "Currency")
            map.Add(New TableFieldNameDuple("Suppliers", "CustomList1ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Suppliers", "CustomList2ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Suppliers", "CustomList3ID"), "CustomLists")
            map.Add(New TableFieldNameDuple("Suppliers", "TermsID"), "Terms")
            map.Add(New TableFieldNameDuple("Suppliers", "TaxCodeID"), "TaxCodes")
            ' The target table name is not derived from the field name, as here with
            ' PurchaseLayoutID going to InvoiceType, so every foreign key needs an explicit entry.
            map.Add(New TableFieldNameDuple("Suppliers", "PurchaseLayoutID"), "InvoiceType")
            map.Add(New TableFieldNameDuple("Suppliers", "PurchaseCommentID"), "Comments")
            map.Add(New TableFieldNameDuple("Suppliers", "InvoiceDeliveryID"), "InvoiceDelivery")
            map.Add(New TableFieldNameDuple("Suppliers", "ExpenseAccountID"), "Accounts")
            map.Add(New TableFieldNameDuple("Suppliers", "ShippingMethodID"), "ShippingMethods")

            ' Assigned only after every Add has succeeded, matching the pattern in
            ' CreateLookupFields.
            _LookupDatatableNames = map

        End If

        ' The shared Hashtable is returned directly; GetLookupDatatableName reads it without
        ' changing it.
        Return _LookupDatatableNames

    End Function

End Class
End Namespace
