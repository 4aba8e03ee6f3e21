' Nested data classes that model JSON records for companies, their custom fields, lookup
' references and unposted invoices, with no behaviour beyond auto-implemented properties. Most
' scalar values, including dates, amounts, counts and flags, are typed String, so any parsing or
' validation is left to whoever reads them. Most lookup fields use small subclasses of
' _basereference that add nothing of their own. Only _country adds a member, its identifier. The
' one list shown is a company's customFields, whose entries are typed by _customfields.
Partial Public Class WebRequestEngine


    ''' <summary>
    ''' A company record. Related entities are held as nested reference objects rather than bare
    ''' ids, and dateAcquired, annualRevenue, numberOfEmployees and the flag fields stay as text, so
    ''' a change to numeric or date types affects every consumer.
    ''' </summary>
    Class _company

        Property id As String
        Property identifier As String
        Property name As String
        Property status As _companystatus
        Property addressLine1 As String
        Property addressLine2 As String
        Property city As String
        Property state As String
        Property zip As String
        Property country As _country
        Property phoneNumber As String
        Property MobileNumber As String
        Property faxNumber As String
        Property website As String
        ''' <summary>
        ''' The territory and market properties are typed by location and description classes, so
        ''' the property names do not match the type names.
        ''' </summary>
        Property territory As _systemlocation
        Property market As _marketdescription
        Property accountNumber As String
        Property defaultContact As _contactref
        Property dateAcquired As String
        Property sicCode As _siccode
        Property parentCompany As _companyreference
        Property annualRevenue As String
        Property numberOfEmployees As String
        Property yearEstablished As String
        Property ownershipType As _ownershiptype
        Property timeZoneSetup As _timezone
        Property leadSource As String
        Property leadFlag As String
        Property unsubscribeFlag As String
        Property calendar As _calendar
        Property userDefinedField1 As String
        Property userDefinedField2 As String
        Property userDefinedField3 As String
        Property userDefinedField4 As String
        Property userDefinedField5 As String
        Property userDefinedField6 As String
        Property userDefinedField7 As String
        Property userDefinedField8 As String
        Property userDefinedField9 As String
        Property userDefinedField10 As String
        Property vendorIdentifier As String
        Property taxIdentifier As String
        Property taxCode As _taxcode
        Property billingTerms As _billingterm
        Property invoiceTemplate As _invoicetemplate
        Property pricingSchedule As _pricingschedule
        Property companyEntityType As _entitytype
        Property billToCompany As _companyreference
        Property billingSite As _site
        Property billingContact As _contactref
        ''' <summary>
        ''' invoiceDeliveryMethod is typed _billingdetail, not a delivery-specific class.
        ''' </summary>
        Property invoiceDeliveryMethod As _billingdetail
        Property invoiceToEmailAddress As String
        Property invoiceCCEmailAddress As String
        Property deletedFlag As String
        Property dateDeleted As String
        Property deletedBy As String
        Property mobileGuid As String
        Property facebookUrl As String
        Property twitterUrl As String
        Property linkedInUrl As String
        Property currency As _currency
        Property territoryManager As _memberref
        Property types As List(Of _companytype)
        Property site As _site
        Property integratorTags As String
        ''' <summary>
        ''' This property has the same name as its type.
        ''' </summary>
        Property _info As _info
        Property customFields As List(Of _customfields)

    End Class

    ''' <summary>
    ''' One custom field entry. Both value and numberOfDecimals are strings, so reading value as a
    ''' number or date is up to code that checks type and entryMethod.
    ''' </summary>
    Class _customfields

        Property id As String
        Property caption As String
        Property type As String
        Property entryMethod As String
        Property numberOfDecimals As String
        Property value As String

    End Class

    ''' <summary>
    ''' These subclasses add no members and behave exactly like _basereference. The separate types
    ''' only give each company property a type that names its role.
    ''' </summary>
    Class _companystatus
        Inherits _basereference
    End Class
    ''' <summary>
    ''' The only reference subclass here that adds a member, identifier, on top of the base members.
    ''' </summary>
    Class _country
        Inherits _basereference
        Property identifier As String
    End Class
    Class _systemlocation
        Inherits _basereference
    End Class
    Class _marketdescription
        Inherits _basereference
    End Class
    Class _siccode
        Inherits _basereference
    End Class
    Class _ownershiptype
        Inherits _basereference
    End Class
    Class _timezone
        Inherits _basereference
    End Class
    Class _calendar
        Inherits _basereference
    End Class
    Class _invoicetemplate
        Inherits _basereference
    End Class
    Class _pricingschedule
        Inherits _basereference
    End Class
    Class _entitytype
        Inherits _basereference
    End Class
    Class _billingdetail
        Inherits _basereference
    End Class
    Class _billingstatus
        Inherits _basereference
    End Class

    ''' <summary>
    ''' An invoice record. Every amount, date, day count and flag is held as String, so totals must
    ''' be parsed before doing any arithmetic.
    ''' </summary>
    Class _unpostedinvoice
        Property id As String
        Property billingLogId As String
        Property locationId As String
        Property departmentId As String
        Property company As _companyreference
        Property accountNumber As String
        ''' <summary>
        ''' The bill-to and ship-to fields use _basereference directly, while company uses
        ''' _companyreference, unlike _company's billToCompany.
        ''' </summary>
        Property billToCompany As _basereference
        Property billToSite As _basereference
        Property shipToCompany As _basereference
        Property shipToSite As _basereference
        Property invoiceNumber As String
        Property invoiceDate As String
        Property invoiceType As String
        Property description As String
        Property billingTerms As _billingterm
        Property dueDays As String
        Property dueDate As String
        Property currency As _currency
        Property subTotal As String
        Property total As String
        Property invoiceTaxableFlag As String
        Property taxCode As _taxcode
        Property avalaraTaxFlag As String
        Property itemTaxableFlag As String
        Property salesTaxAmount As String
        ''' <summary>
        ''' Tax is split into levels (state, county, city, country, composite, level six), each with
        ''' a flag, an xref and an amount. Adding a level means adding all three properties.
        ''' </summary>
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
        Property createdBy As String
        Property dateClosed As String
        ''' <summary>
        ''' info is a plain String here, while _company exposes a structured _info object.
        ''' </summary>
        Property info As String
    End Class

End Class
