' Declares data classes nested in WebRequestEngine for invoice, payment, invoice-reference and
' member records, plus empty subclasses of _basereference used to type reference fields. The
' classes contain only auto-properties and no logic, so they carry values without validating or
' computing anything. Most scalar fields are typed String, including totals, flags and dates, so
' callers must parse them before doing arithmetic or comparisons. Nested properties link to other
' WebRequestEngine types such as _companyreference, _site, _billingterm and _info. With
' Newtonsoft.Json's default settings, public properties match JSON keys by name regardless of
' case.
Imports log4net
Imports Newtonsoft.Json

Partial Public Class WebRequestEngine

#Region "Classes"

    ''' <summary>
    ''' Monetary fields such as serviceTotal, subtotal, salesTax, total, payments, credits and
    ''' balance are stored as text. Nothing here checks how they relate; for example, this class
    ''' does not require total to equal subtotal plus salesTax. A caller that needs to add them must
    ''' parse each string first, and must handle null or empty values.
    ''' </summary>
    Public Class _invoice
        Public Property id As String
        Public Property invoiceNumber As String
        Public Property type As String
        ''' <summary>
        ''' status, company, billingSite and the other object-typed properties are nested objects.
        ''' Any of them stays Nothing when the source does not supply it, so callers should check
        ''' for Nothing before reading their members.
        ''' </summary>
        Public Property status As WebRequestEngine._billingstatus
        Public Property company As WebRequestEngine._companyreference
        Public Property billToCompany As WebRequestEngine._companyreference
        Public Property shipToCompany As WebRequestEngine._companyreference
        Public Property accountNumber As String
        Public Property applyToType As String
        Public Property applyToId As String
        Public Property attention As String
        Public Property billingSite As WebRequestEngine._site
        Public Property billingSiteAddressLine1 As String
        Public Property billingSiteAddressLine2 As String
        Public Property billingSiteCity As String
        Public Property billingSiteState As String
        Public Property billingSiteZip As String
        Public Property billingSiteCountry As String
        Public Property shippingSite As WebRequestEngine._site
        Public Property shippingSiteAddressLine1 As String
        Public Property shippingSiteAddressLine2 As String
        Public Property shippingSiteCity As String
        Public Property shippingSiteState As String
        Public Property shippingSiteZip As String
        Public Property shippingSiteCountry As String
        Public Property billingTerms As WebRequestEngine._billingterm
        Public Property reference As String
        Public Property customerPO As String
        Public Property templateSetupId As String
        Public Property emailTemplateId As String
        Public Property addToBatchEmailList As String
        ''' <summary>
        ''' adate holds a date as plain text. No format is enforced here, so sorting or comparing
        ''' dates needs explicit parsing.
        ''' </summary>
        Public Property adate As String
        Public Property restrictDownpaymentFlag As String
        Public Property locationId As String
        Public Property departmentId As String
        Public Property territoryId As String
        Public Property topComment As String
        Public Property bottomComment As String
        Public Property taxableFlag As String
        Public Property taxCode As WebRequestEngine._taxcode
        Public Property internalNotes As String
        Public Property downpaymentPreviouslyTaxedFlag As String
        Public Property serviceTotal As String
        Public Property currency As WebRequestEngine._currency
        Public Property expenseTotal As String
        Public Property productTotal As String
        Public Property previousProgressApplied As String
        Public Property serviceAdjustmentAmount As String
        Public Property agreementAmount As String
        Public Property downpaymentApplied As String
        Public Property subtotal As String
        Public Property total As String
        Public Property remainingDownpayment As String
        Public Property salesTax As String
        Public Property adjustmentReason As String
        Public Property payments As String
        Public Property credits As String
        Public Property balance As String
        Public Property specialInvoiceFlag As String
        ''' <summary>
        ''' _info is a nested object of its own type and is separate from the invoice's business
        ''' fields.
        ''' </summary>
        Public Property _info As WebRequestEngine._info
    End Class

    ''' <summary>
    ''' Both invoice and credit use the same _invoiceref shape, so one payment record can point to
    ''' either kind of target. Nothing here requires exactly one of them to be set.
    ''' </summary>
    Public Class _payment
        Public Property id As String
        Public Property type As String
        Public Property invoice As WebRequestEngine._invoiceref
        Public Property credit As WebRequestEngine._invoiceref
        Public Property amount As String
        Public Property paymentDate As String
        Public Property appliedBy As String
        Public Property _info As WebRequestEngine._info
    End Class

    ''' <summary>
    ''' This class is a compact pointer to an invoice or credit. It carries only identifying fields
    ''' and the billing and apply-to types, not amounts.
    ''' </summary>
    Public Class _invoiceref
        Public Property id As String
        Public Property identifier As String
        Public Property billingType As String
        Public Property applyToType As String
        Public Property _info As WebRequestEngine._info
    End Class

    ''' <summary>
    ''' This class and each class below it through _reportcard add no members. Their instances
    ''' therefore have exactly the fields of _basereference, and the separate types only record
    ''' which kind of reference a property holds.
    ''' </summary>
    Public Class _membertype
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _document
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _securityrole
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _structure
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _systemdepartment
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _workrole
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _worktype
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _board
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _projectboard
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _servicelocation
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _warehouse
        Inherits WebRequestEngine._basereference
    End Class

    Public Class _reportcard
        Inherits WebRequestEngine._basereference
    End Class

    Partial Public Class _member
        ''' <summary>
        ''' _member is declared Partial, so its members can be spread across several declarations.
        ''' The properties here make up one part of the class.
        ''' </summary>
        Public Property id As String
        Public Property identifier As String
        Public Property password As String
        Public Property firstName As String
        Public Property middleInitial As String
        Public Property lastName As String
        Public Property title As String
        ''' <summary>
        ''' reportCard, type and photo are typed with the empty _basereference subclasses declared
        ''' above.
        ''' </summary>
        Public Property reportCard As WebRequestEngine._reportcard
        Public Property licenseClass As String
        Public Property disableOnlineFlag As String
        Public Property enableMobileFlag As String
        Public Property type As WebRequestEngine._membertype
        Public Property employeeIdentifer As String
        Public Property vendorNumber As String
        Public Property notes As String
        Public Property timeZone As WebRequestEngine._timezone
        Public Property country As WebRequestEngine._country
        Public Property enableMobileGpsFlag As String
        ''' <summary>
        ''' inactiveDate and inactiveFlag are independent strings. This class does not keep them
        ''' consistent with each other.
        ''' </summary>
        Public Property inactiveDate As String
        Public Property inactiveFlag As String
        Public Property lastLogin As String
        Public Property photo As WebRequestEngine._document
        Public Property partnerPortalFlag As String
        Public Property clientId As String
    End Class

#End Region

End Class
