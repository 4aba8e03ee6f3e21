' Provides small helpers for null-tolerant string conversion, capitalising a name and writing an
' object's properties as XML attributes, alongside plain data classes that Newtonsoft.Json fills
' from JSON records for invoices, accounting batches and unposted procurements. WritePropertyInfo
' depends on UppercaseFirstLetter to build each attribute name. The data classes hold no logic.
' Small reference classes such as _basereference, _companyreference, _currency and _info are
' reused as property types across the larger records. Because this is a partial class, these
' members sit beside the rest of WebRequestEngine.
Imports System.Net.Mail
Imports System.Xml
Imports Newtonsoft.Json
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Extensions
Imports MYOB.AccountRight.SDK.Services

Partial Public Class WebRequestEngine

    ''' <summary>
    ''' Gets its result through VB's implicit Object-to-String conversion, so an Integer 5 comes
    ''' back as "5" and Nothing comes back as "". ByRef is never written to, so the caller's
    ''' variable is left unchanged.
    ''' </summary>
    Function ReturnNullString(ByRef value As Object) As String
        Try
            If value Is Nothing Then Return ""

            ' This assignment is where a late-bound conversion happens, and it can throw for a
            ' value that has no string form.
            Dim ReturnString As String = value

            Return ReturnString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Changes only the first character and leaves the rest as it is, so "billingLogId" becomes
    ''' "BillingLogId".
    ''' </summary>
    Function UppercaseFirstLetter(val As String) As String
        ' ' Test for empty string.
        If String.IsNullOrEmpty(val) Then
            ' Nothing or "" is returned unchanged, which means Nothing stays Nothing here and is
            ' not turned into "". It also keeps array(0) below from failing on an empty array.
            Return val
        End If
        ' ' Convert to character array.
        Dim array() As Char = val.ToCharArray
        ' ' Uppercase first character.
        array(0) = Char.ToUpper(array(0))
        ' ' Return new string.
        Return New String(array)
    End Function

    ''' <summary>
    ''' Writes one attribute per property onto the element the writer currently has open, so the
    ''' caller must call WriteStartElement first and close the element afterwards.
    ''' </summary>
    Public Sub WritePropertyInfo(myPropertyInfo() As System.Reflection.PropertyInfo, ByRef writer As XmlWriter, obj As Object)
        '' Get the Type and PropertyInfo.
        Dim i As Integer
        For i = 0 To myPropertyInfo.Length - 1
            '' Get the property name and assign its value to the appropriate XML element.
            Dim propInfo As System.Reflection.PropertyInfo = myPropertyInfo(i)
            ' A property named invoiceNumber holding "INV1" becomes InvoiceNumber="INV1". GetValue
            ' returns Object, which is passed as the attribute string through implicit conversion.
            ' Two properties whose names differ only in the case of the first letter would produce
            ' the same attribute name.
            writer.WriteAttributeString(UppercaseFirstLetter(propInfo.Name.ToString), propInfo.GetValue(obj))
        Next i
    End Sub

    'Core CW JSON objects
    Public Class _basereference
        ''' <summary>
        ''' _basereference has the shared id/name/_info shape that _site, _terms, _taxcode and
        ''' _companytype inherit without adding members.
        ''' </summary>
        Property id As String
        Property name As String
        Property _info As _info
    End Class

    ''' <summary>
    ''' Each of _basereference, _companyreference, _currency and CWJSON_INVOICE carries one of
    ''' these.
    ''' </summary>
    Public Class _info
        Property additionalProp1 As String
        Property additionalProp2 As String
        Property additionalProp3 As String
    End Class

    ''' <summary>
    ''' _companyreference repeats the _basereference fields and adds identifier rather than
    ''' inheriting, so it cannot be used where a _basereference is expected.
    ''' </summary>
    Public Class _companyreference
        Property id As String
        Property identifier As String
        Property name As String
        Property _info As _info
    End Class

    ''' <summary>
    ''' _site and the other empty subclasses differ only by type, so a property typed _site will not
    ''' take a _terms or _taxcode object.
    ''' </summary>
    Public Class _site
        Inherits _basereference
    End Class

    Public Class _terms
        Inherits _basereference
    End Class

    ''' <summary>
    ''' _currency stands alone with symbol and isoCode and does not inherit from _basereference.
    ''' </summary>
    Public Class _currency
        Property id As String
        Property symbol As String
        Property isoCode As String
        Property name As String
        Property _info As _info
    End Class

    Public Class _taxcode
        Inherits _basereference
    End Class

    Public Class _companytype
        Inherits _basereference
    End Class

    ''' <summary>
    ''' Each JsonProperty attribute fixes the JSON key, so renaming a VB property does not change
    ''' the key it maps to. Money, dates and dueDays are kept as strings, leaving any parsing to
    ''' callers. If a key is missing, the Integer fields stay 0, the Boolean flags stay False and
    ''' the strings and objects stay Nothing.
    ''' </summary>
    Public Class CWJSON_INVOICE
        <JsonProperty("id")>
        Public Property id As Integer
        <JsonProperty("billingLogId")>
        Public Property billingLogId As Integer
        <JsonProperty("locationId")>
        Public Property locationId As Integer
        <JsonProperty("departmentId")>
        Public Property departmentId As Integer
        <JsonProperty("company")>
        Public Property company As _companyreference
        <JsonProperty("accountNumber")>
        Public Property accountNumber As String
        <JsonProperty("billToCompany")>
        Public Property billToCompany As _companyreference
        <JsonProperty("billToSite")>
        Public Property billToSite As _site
        <JsonProperty("shipToCompany")>
        Public Property shipToCompany As _companyreference
        <JsonProperty("shipToSite")>
        Public Property shipToSite As _site
        <JsonProperty("invoiceNumber")>
        Public Property invoiceNumber As String
        <JsonProperty("invoiceDate")>
        Public Property invoiceDate As String
        <JsonProperty("invoiceType")>
        Public Property invoiceType As String
        <JsonProperty("description")>
        Public Property description As String
        <JsonProperty("billingTerms")>
        Public Property billingTerms As _terms
        <JsonProperty("dueDays")>
        Public Property dueDays As String
        <JsonProperty("dueDate")>
        Public Property dueDate As String
        <JsonProperty("currency")>
        Public Property currency As _currency
        <JsonProperty("subTotal")>
        Public Property subTotal As String
        <JsonProperty("total")>
        Public Property total As String
        <JsonProperty("invoiceTaxableFlag")>
        Public Property invoiceTaxableFlag As Boolean
        <JsonProperty("taxCode")>
        Public Property taxCode As _taxcode
        <JsonProperty("avalaraTaxFlag")>
        Public Property avalaraTaxFlag As Boolean
        <JsonProperty("itemTaxableFlag")>
        Public Property itemTaxableFlag As Boolean
        <JsonProperty("salesTaxAmount")>
        Public Property salesTaxAmount As String
        <JsonProperty("stateTaxFlag")>
        Public Property stateTaxFlag As Boolean
        <JsonProperty("stateTaxXref")>
        Public Property stateTaxXref As String
        <JsonProperty("stateTaxAmount")>
        Public Property stateTaxAmount As String
        <JsonProperty("countyTaxFlag")>
        Public Property countyTaxFlag As Boolean
        <JsonProperty("countyTaxXref")>
        Public Property countyTaxXref As String
        <JsonProperty("countyTaxAmount")>
        Public Property countyTaxAmount As String
        <JsonProperty("cityTaxFlag")>
        Public Property cityTaxFlag As Boolean
        <JsonProperty("cityTaxXref")>
        Public Property cityTaxXref As String
        <JsonProperty("cityTaxAmount")>
        Public Property cityTaxAmount As String
        <JsonProperty("countryTaxFlag")>
        Public Property countryTaxFlag As Boolean
        <JsonProperty("countryTaxXref")>
        Public Property countryTaxXref As String
        <JsonProperty("countryTaxAmount")>
        Public Property countryTaxAmount As String
        <JsonProperty("compositeTaxFlag")>
        Public Property compositeTaxFlag As Boolean
        <JsonProperty("compositeTaxXref")>
        Public Property compositeTaxXref As String
        <JsonProperty("compositeTaxAmount")>
        Public Property compositeTaxAmount As String
        <JsonProperty("levelSixTaxFlag")>
        Public Property levelSixTaxFlag As Boolean
        <JsonProperty("levelSixTaxXref")>
        Public Property levelSixTaxXref As String
        <JsonProperty("levelSixTaxAmount")>
        Public Property levelSixTaxAmount As String
        <JsonProperty("createdBy")>
        Public Property createdBy As String
        <JsonProperty("dateClosed")>
        Public Property dateClosed As String
        <JsonProperty("_info")>
        Public Property _info As _info

    End Class

    ''' <summary>
    ''' This class has no JsonProperty attributes, so Newtonsoft matches JSON keys to these property
    ''' names. A section missing from the JSON leaves its list as Nothing, not as an empty list, so
    ''' check for Nothing before looping.
    ''' </summary>
    Public Class CWJSON_ACCOUNTINGBATCH
        Public Property exportSettings As _GlExportSettings
        Public Property vendors As List(Of _vendor)
        Public Property customers As List(Of _customer)
        Public Property transactions As List(Of _transaction)
        Public Property expenses As List(Of _expense)
        Public Property expenseBills As List(Of _ExpenseBills)
        Public Property purchaseTransactions As List(Of _purchasetransaction)
        Public Property adjustmentTransactions As List(Of _adjustmentTransactions)
        Public Property inventoryTransfers As List(Of _InventoryTransfers)

    End Class

    ''' <summary>
    ''' Wraps a single list that is read from the key unpostedprocurement.
    ''' </summary>
    Public Class Unpostedprocurements
        Public Property unpostedprocurement As List(Of _unpostedprocurement)
    End Class

    Partial Public Class _unpostedprocurement
        ''' <summary>
        ''' Because this class is declared Partial, its members can be split across more than one
        ''' declaration. Its ids are strings, unlike the Integer ids in CWJSON_INVOICE.
        ''' </summary>
        Public Property id As String
        Public Property description As String
        Public Property unpostedProductId As String
        Public Property locationId As String
        Public Property departmentId As String
        Public Property procurementType As String
        Public Property purchaseOrder As _purchaseorder
        Public Property purchaseDate As String
        Public Property trackingNumber As String
        ''' <summary>
        ''' Billing terms here use _billingterm, whereas CWJSON_INVOICE uses _terms for the same
        ''' purpose.
        ''' </summary>
        Public Property billingTerms As _billingterm
        Public Property currency As _currency
        Public Property total As String
        Public Property taxCode As _taxcode
        Public Property avalaraTaxFlag As Boolean
        Public Property itemTaxableFlag As Boolean
        Public Property purchaseOrderTaxableFlag As Boolean
        Public Property stateTaxFlag As Boolean
        Public Property stateTaxXref As String
        Public Property stateTaxAmount As String
        Public Property countyTaxFlag As Boolean
        Public Property countyTaxXref As String
        Public Property countyTaxAmount As String
        Public Property cityTaxFlag As Boolean
        Public Property cityTaxXref As String
        Public Property cityTaxAmount As String
        Public Property countryTaxFlag As Boolean
        Public Property countryTaxXref As String
        Public Property countryTaxAmount As String
        Public Property compositeTaxFlag As Boolean
        Public Property compositeTaxXref As String
        Public Property compositeTaxAmount As String
        Public Property levelSixTaxFlag As Boolean
    End Class

End Class
