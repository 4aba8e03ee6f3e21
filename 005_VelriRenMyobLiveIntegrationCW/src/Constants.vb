''' <summary>
''' Groups string constants into nested classes, one per setting, so callers refer to them by name.
''' They cover service paths, GL type codes, item ID modes, category and location options, purchase
''' date and supplier invoice number sources, and document type labels. All are compile-time
''' constants, so changing a value changes every place that compares against it.
''' </summary>
Public Class Constants
    Public Class ServerConnection
        ''' <summary>
        ''' Holds the same path as ServerUrl_2_0.
        ''' </summary>
        Public Const ServerUrl As String = "/v4_6_release/services/system_io/GLEntry/v2_0/GeneralLedger.aspx"
        Public Const ServerUrl_2_0 As String = "/v4_6_release/services/system_io/GLEntry/v2_0/GeneralLedger.aspx"
        Public Const ServerUrl_2_5 As String = "/v4_6_release/services/system_io/GLEntry/v2_5/GeneralLedger.aspx"
        ''' <summary>
        ''' Ends with a slash, so a resource path can be appended to it directly.
        ''' </summary>
        Public Const ServerUrl_3_0 As String = "/v4_6_release/apis/3.0/"
    End Class

    Public Class GLType
        Public Const Product As String = "RP"
        Public Const AgreementProduct As String = "AP"
        Public Const Revenue As String = "RA"
        Public Const Expense As String = "RE"         'Labor Expense
        Public Const Service As String = "R"
        Public Const SaleTax As String = "ST"          'Tax
        Public Const PurchaseTax As String = "PT"
        Public Const FreightTax As String = "FT"
        Public Const Discount As String = "SD"
    End Class

    Public Class ItemID
        Public Const ProductIDOnly As String = "ProductIDOnly"
        Public Const NonProductID As String = "NonProductID"
    End Class

    Public Class UseCategory
        Public Const DoNotUse As String = "DoNotUse"            'Default - do not use category at all
        Public Const UseWithText As String = "UseWithText"      'Use category categoryCode as a Personal info for pass to GL
        ''' <summary>
        ''' Its value, MapAccountNumber, differs from its name, so stored settings must match the
        ''' value, not the name.
        ''' </summary>
        Public Const MapToAccount As String = "MapAccountNumber"
    End Class

    Public Class PurchaseOrderDateOption
        Public Const PODate As String = "podate"
        Public Const SupInvDate As String = "supinvdate"
        Public Const ReceiveDate As String = "receivedate"
    End Class

    Public Class PurchaseSupplierInvoiceNumberOption
        Public Const VendorInvoiceNumber As String = "Vendor"
        Public Const PackingSlipNumber As String = "PackSlip"
        ''' <summary>
        ''' This is the literal text Nothing, not VB's Nothing reference.
        ''' </summary>
        Public Const NoValue As String = "Nothing"
    End Class

    Public Class UseLocation
        ''' <summary>
        ''' Shares both of its values with UseCategory, so the string alone does not show which
        ''' option it came from.
        ''' </summary>
        Public Const DoNotUse As String = "DoNotUse"
        Public Const UseWithText As String = "UseWithText"
    End Class

    Public Class DocumentType
        Public Const Invoice As String = "INVOICE"
        Public Const CreditMemo As String = "CREDIT MEMO"
    End Class
End Class
