' Plain data classes, nested in WebRequestEngine, that mirror the JSON shapes of unposted
' procurements and expenses, vendors, contacts, communication items, GL export settings and time
' entries. None of them has methods or logic: they only hold values, and many nested references
' reuse _basereference through inheritance. No properties carry serializer attributes, so with
' Json.NET's default binding each JSON key must match a property name exactly as it is spelled
' here, apart from letter case. Money amounts, dates and most flags are typed as String, so any
' parsing or arithmetic has to happen in the code that reads these objects.
Imports System.Data.SqlClient
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Company
Imports MYOB.AccountRight.SDK.Communication
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Public Class WebRequestEngine

    ' new unposted procurements classes, step 1
    Partial Public Class _unpostedprocurement
        ''' <summary>
        ''' Tax and freight amounts are strings rather than numbers, so a caller must convert them
        ''' before adding them up; taxFreightFlag is the only Boolean in this class.
        ''' </summary>
        Property levelSixTaxXref As String
        Property levelSixTaxAmount As String
        Property taxTotal As String
        Property customer As _customer
        Property vendor As _vendor
        Property vendorAccountNumber As String
        Property vendorInvoiceNumber As String
        Property vendorInvoiceDate As String
        Property taxFreightFlag As Boolean
        Property freightTaxTotal As String
        Property freightCost As String
        Property dateClosed As String
        Property _info As _info


    End Class

    ' creating new unposted expenses classes, step 1
    Public Class UnpostedExpenses
        ''' <summary>
        ''' Holds the deserialized array; under Json.NET defaults it stays Nothing when the key is
        ''' missing, so callers should check it before looping.
        ''' </summary>
        Public Property unpostedexpense As List(Of _unpostedexpense)
    End Class

    ' new unposted expenses classes, step 2
    Public Class _unpostedexpense
        ''' <summary>
        ''' Only id, locationId and departmentId are plain scalars at the top; company, member and
        ''' the other references are nested objects whose own fields come from their classes.
        ''' </summary>
        Property id As String
        Property locationId As String
        Property departmentId As String
        Property company As _companyreference
        Property accountNumber As String
        Property creditAccount As String
        Property expenseDetailId As String
        Property expenseType As _expenseType
        Property classification As String
        Property glType As String
        Property member As _memberref
        Property dateExpense As String
        Property chargeCode As _chargeCode
        Property chargeDescription As String
        Property inPolicy As String
        Property paymentMethod As _paymentMethod
        Property currency As _currency
        Property total As String
        Property billableAmount As String
        Property nonBillableAmount As String
        Property agreement As _agreement
        Property agreementAmountCovered As String
        Property ticket As _ticket
        Property project As _project
        Property projectPhase As _projectPhase
        Property taxCode As _taxcode
        ''' <summary>
        ''' Tax is split into state, county, city, country, composite and level-six parts, each a
        ''' Flag, Xref and Amount triple, all strings; even the flags are strings here, unlike the
        ''' Boolean flags in _contact.
        ''' </summary>
        Property avalaraTaxFlag As String
        Property itemTaxableFlag As String
        Property salesTaxAmount As String
        Property stateTaxFlag As String
        Property stateTaxXref As String
        Property stateTaxAmount As String
        Property countyTaxFlag As String
        Property countyTaxXref As String
        Property countyTaxAmount As String
        Property cityTaxFlag As String
        Property cityTaxXref As String
        Property cityTaxAmount As String
        Property countryTaxFlag As String
        Property countryTaxXref As String
        Property countryTaxAmount As String
        Property compositeTaxFlag As String
        Property compositeTaxXref As String
        Property compositeTaxAmount As String
        Property levelSixTaxFlag As String
        Property levelSixTaxXref As String
        Property levelSixTaxAmount As String
        Property dateClosed As String
        Property _info As _info


    End Class

    ' unposted expense types, section 1
    Public Class _expenseType : Inherits _basereference
    End Class

    ' unposted expenses, project phase, section 1
    Public Class _projectPhase : Inherits _basereference
    End Class

    ' unposted expenses, ticket, section 1
    Public Class _ticket
        ''' <summary>
        ''' Unlike the other expense references, _ticket does not inherit _basereference and
        ''' declares its own fields; id is an Integer, so a missing id reads as 0.
        ''' </summary>
        Property id As Integer
        Property summary As String
        Property _info As _info

    End Class

    ' unposted expenses, agreement, section 1
    Public Class _agreement : Inherits _basereference
    End Class

    ' unposted expenses, charge code, section 1
    Public Class _chargeCode : Inherits _basereference
    End Class

    ' unposted expenses, payment method, section 1
    Public Class _paymentMethod : Inherits _basereference
    End Class

    ' gl export settings, step 1
    Public Class _GlExportSettings

        ''' <summary>
        ''' Every setting, including the yes/no flags and the lastPaymentSync timestamp, is kept as
        ''' String, so readers must compare text rather than test Booleans or dates.
        ''' </summary>
        Public Property glBatchID As String
        Public Property cogsFlag As String
        Public Property salesTaxFlag As String
        Public Property salesTaxGroupsFlag As String
        Public Property inventoryPostFlag As String
        Public Property expenseAsBillFlag As String
        Public Property expenseSummaryFlag As String
        Public Property exportInvoices As String
        Public Property exportExpenses As String
        Public Property exportInventory As String
        Public Property syncPayments As String
        Public Property lastPaymentSync As String
        Public Property dropShipCogsFlag As String
        Public Property UomProductFlag As String

    End Class

    ' creating new Vendors class, step 1
    Public Class _vendor
        ''' <summary>
        ''' The vendor's identity sits in the nested vendor property, also a _companyreference like
        ''' company, so the two are easy to mix up.
        ''' </summary>
        Property member As _memberref
        Property vendor As _companyreference
        Property vendorNumber As String
        Property company As _companyreference
        Property contact As _contactref
        Property accountNumber As String
        Property billingTerms As _billingterm
        Property dueDays As String
        Property site As _site
        Property taxCode As _taxcode

    End Class

    ' creating new vendor members, step 1 
    Public Class _memberref : Inherits _basereference
        ''' <summary>
        ''' Adds identifier to whatever _basereference already carries, so a member can be matched
        ''' by identifier as well as by the base fields.
        ''' </summary>
        Public Property identifier As String
    End Class


    ' new vendor contacts, section 1  
    Public Class _contactref : Inherits _basereference
    End Class

    ' communication items, step 1
    Public Class _communicationItems
        ''' <summary>
        ''' type uses _basereference directly instead of a dedicated subclass; id is an Integer, so
        ''' an absent id becomes 0.
        ''' </summary>
        Public Property communicationType As String
        Public Property defaultFlag As Boolean
        Public Property extension As String
        Public Property id As Integer
        Public Property type As _basereference
        Public Property value As String


    End Class

    ' creating new Contacts class, step 1
    Public Class _contact
        ''' <summary>
        ''' The Integer ids (assistantContactId, managerContactId, defaultMergeContactId) read as 0
        ''' when the JSON omits them, so 0 cannot be told apart from "not set"; Booleans likewise
        ''' default to False.
        ''' </summary>
        Public Property addressLine1 As String
        Public Property addressLine2 As String
        Public Property anniversary As String
        Public Property assistantContactId As Integer
        Public Property birthDay As String
        Public Property childrenFlag As Boolean
        Public Property city As String
        ''' <summary>
        ''' Stays Nothing when the JSON has no communicationItems key, rather than becoming an empty
        ''' list.
        ''' </summary>
        Public Property communicationItems As List(Of _communicationItems)
        Public Property company As _companyreference
        Public Property country As String
        Public Property defaultBillingFlag As Boolean
        Public Property defaultFlag As Boolean
        Public Property defaultMergeContactId As Integer
        Public Property department As _contactref
        Public Property disablePortalLoginFlag As Boolean
        Public Property facebookUrl As String
        Public Property firstName As String
        Public Property gender As String
        Public Property id As Integer
        Public Property inactiveFlag As Boolean
        ''' <summary>
        ''' info here is a String, while the other classes in this file carry a _info object named
        ''' _info.
        ''' </summary>
        Public Property info As String
        Public Property lastName As String
        Public Property linkedInUrl As String
        Public Property managerContactId As Integer
        Public Property marriedFlag As Boolean
        Public Property mobileGuid As String
        Public Property nickName As String
        Public Property portalPassword As String
        Public Property portalSecurityLevel As Integer
        Public Property presence As String
        Public Property relationship As _basereference
        Public Property school As String
        Public Property securityIdentifier As String
        Public Property significantOther As String
        Public Property site As _basereference
        Public Property state As String
        Public Property title As String
        Public Property twitterUrl As String
        Public Property type As _basereference
        Public Property unsubscribeFlag As Boolean
        Public Property zip As String

    End Class

    ' vendor billing terms, section 1  
    Public Class _billingterm : Inherits _basereference
    End Class

    ' vendor purchase orders, section 1  
    Public Class _purchaseorder : Inherits _basereference
    End Class

    ' inventory project
    Public Class _project : Inherits _basereference
    End Class

    ' inventory Unit of Measure 
    Public Class _unitofmeasure : Inherits _basereference
    End Class

    ' inventory warehouse bin 
    Public Class _warehousebin : Inherits _basereference
    End Class

    ' inventory shipment method  
    Public Class _shipmentmethod : Inherits _basereference
    End Class

    'Creating Times' class, step 1
    Public Class _time
        ''' <summary>
        ''' Holds only an id and the _info block; no other time-entry fields are mapped, so any
        ''' others in the JSON are ignored on deserialization.
        ''' </summary>
        Public Property id As Integer
        Public Property _info As _info

    End Class

    ' -------------------------------------------------------------------------------------------------------
End Class
