' Declares nested data classes that carry transaction lines, product references, expenses, expense
' bills and purchases as plain objects, with no logic beyond storing and returning values. Header
' classes hold their lines in lists. _ExpenseBills keeps _expensebilldetail entries in detail, and
' _purchasetransaction keeps _purchasedetail and _purchasedetailtax entries beside its _taxlevels.
' Nearly every scalar, including amounts, rates, dates and flags, is a String, so parsing,
' rounding and validation fall to whoever fills or reads these objects. Nested references such as
' _site, _currency or _taxcode are held as objects beside parallel Xref strings, and nothing here
' keeps the two in agreement.
Partial Public Class WebRequestEngine

    Partial Public Class _transactiondetail
        ' Lines of an Item Type Transaction
        Private _inventoryAccountNumber As String
        Private _productAccountNumber As String
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so this field and its type _taxcode share one
        ''' name. The same holds for _item, _product, _unitOfMeasure and _shipmentMethod below, so
        ''' renaming either side should be checked against the other.
        ''' </summary>
        Private _taxCode As _taxcode
        ''' <summary>
        ''' Xref strings sit beside the object references, as taxCodeXref does beside taxCode.
        ''' Setting one never updates the other, so code that reads only one of them must be given
        ''' that one.
        ''' </summary>
        Private _taxCodeXref As String
        Private _taxAgencyXref As String
        Private _taxNote As String
        ''' <summary>
        ''' Rate and percent are two separate strings with no conversion between them. Storing
        ''' "0.07" in taxRate derives nothing into taxRatePercent, which stays Nothing until it is
        ''' set itself.
        ''' </summary>
        Private _taxRate As String
        Private _taxRatePercent As String
        ''' <summary>
        ''' The five taxable flags are independent strings, and the type accepts any text, so "Y",
        ''' "true" or "" are all stored as given. An unset flag reads back as Nothing rather than an
        ''' empty string.
        ''' </summary>
        Private _taxableFlag As String
        Private _taxable2Flag As String
        Private _taxable3Flag As String
        Private _taxable4Flag As String
        Private _taxable5Flag As String
        Private _item As _item
        Private _product As _product
        Private _itemTaxableFlag As String
        ''' <summary>
        ''' Price and cost are text, so a value such as "12.50" is kept exactly as written. Any
        ''' arithmetic needs a parse first, and that parse fails on Nothing or an empty string.
        ''' </summary>
        Private _itemPrice As String
        Private _itemCost As String
        Private _itemDescription As String
        Private _salesDescription As String
        Private _unitOfMeasure As _unitofmeasure
        Private _subCategory As _productsubcategory
        Private _serializedFlag As String
        ''' <summary>
        ''' serialNumbers is one string, not a list, so how several numbers are separated is a
        ''' convention shared by producer and consumer, not a rule of this type.
        ''' </summary>
        Private _serialNumbers As String
        ''' <summary>
        ''' Site and bin are separate references, typed _site and _warehouse here, while
        ''' _purchasedetail types its bin as _warehousebin. Moving values between the two classes
        ''' needs those types handled separately.
        ''' </summary>
        Private _warehouseSite As _site
        Private _warehouseBin As _warehouse
        Private _shipmentMethod As _shipmentmethod
        Private _dropShippedFlag As String
        Private _itemTypeXref As String
        Private _inventoryXref As String
        Private _cogsXref As String
        Private _uomScheduleXref As String
        Private _priceLevelXref As String
        Private _locationXref As String
        ''' <summary>
        ''' Reference-type fields start as Nothing, so this list is absent until a caller assigns
        ''' one. Adding to taxLevels on a fresh instance throws NullReferenceException.
        ''' </summary>
        Private _taxLevels As List(Of _taxlevels)

        ''' <summary>
        ''' Each property below is a plain pass-through to its private field, with no validation,
        ''' trimming or change notification. Reading a property back returns exactly the value or
        ''' reference last assigned.
        ''' </summary>
        Public Property inventoryAccountNumber As String
            Get
                Return _inventoryAccountNumber
            End Get
            Set(value As String)
                _inventoryAccountNumber = value
            End Set
        End Property
        Public Property productAccountNumber As String
            Get
                Return _productAccountNumber
            End Get
            Set(value As String)
                _productAccountNumber = value
            End Set
        End Property
        Public Property taxCode As _taxcode
            Get
                Return _taxCode
            End Get
            Set(value As _taxcode)
                _taxCode = value
            End Set
        End Property
        Public Property taxCodeXref As String
            Get
                Return _taxCodeXref
            End Get
            Set(value As String)
                _taxCodeXref = value
            End Set
        End Property
        Public Property taxAgencyXref As String
            Get
                Return _taxAgencyXref
            End Get
            Set(value As String)
                _taxAgencyXref = value
            End Set
        End Property
        Public Property taxNote As String
            Get
                Return _taxNote
            End Get
            Set(value As String)
                _taxNote = value
            End Set
        End Property
        Public Property taxRate As String
            Get
                Return _taxRate
            End Get
            Set(value As String)
                _taxRate = value
            End Set
        End Property
        Public Property taxRatePercent As String
            Get
                Return _taxRatePercent
            End Get
            Set(value As String)
                _taxRatePercent = value
            End Set
        End Property
        Public Property taxableFlag As String
            Get
                Return _taxableFlag
            End Get
            Set(value As String)
                _taxableFlag = value
            End Set
        End Property
        Public Property taxable2Flag As String
            Get
                Return _taxable2Flag
            End Get
            Set(value As String)
                _taxable2Flag = value
            End Set
        End Property
        Public Property taxable3Flag As String
            Get
                Return _taxable3Flag
            End Get
            Set(value As String)
                _taxable3Flag = value
            End Set
        End Property
        Public Property taxable4Flag As String
            Get
                Return _taxable4Flag
            End Get
            Set(value As String)
                _taxable4Flag = value
            End Set
        End Property
        Public Property taxable5Flag As String
            Get
                Return _taxable5Flag
            End Get
            Set(value As String)
                _taxable5Flag = value
            End Set
        End Property
        Public Property item As _item
            Get
                ' Me. makes it explicit that the field is returned, not the type _item of the same
                ' case-insensitive name. The getter returns the stored instance itself.
                Return Me._item
            End Get
            Set(value As _item)
                Me._item = value
            End Set
        End Property
        Public Property product As _product
            Get
                Return Me._product
            End Get
            Set(value As _product)
                Me._product = value
            End Set
        End Property
        Public Property itemTaxableFlag As String
            Get
                Return _itemTaxableFlag
            End Get
            Set(value As String)
                _itemTaxableFlag = value
            End Set
        End Property
        Public Property itemPrice As String
            Get
                Return _itemPrice
            End Get
            Set(value As String)
                _itemPrice = value
            End Set
        End Property
        Public Property itemCost As String
            Get
                Return _itemCost
            End Get
            Set(value As String)
                _itemCost = value
            End Set
        End Property
        Public Property itemDescription As String
            Get
                Return _itemDescription
            End Get
            Set(value As String)
                _itemDescription = value
            End Set
        End Property
        Public Property salesDescription As String
            Get
                Return _salesDescription
            End Get
            Set(value As String)
                _salesDescription = value
            End Set
        End Property
        Public Property unitOfMeasure As _unitofmeasure
            Get
                Return _unitOfMeasure
            End Get
            Set(value As _unitofmeasure)
                _unitOfMeasure = value
            End Set
        End Property
        Public Property subCategory As _productsubcategory
            Get
                Return _subCategory
            End Get
            Set(value As _productsubcategory)
                _subCategory = value
            End Set
        End Property
        Public Property serializedFlag As String
            Get
                Return _serializedFlag
            End Get
            Set(value As String)
                _serializedFlag = value
            End Set
        End Property
        Public Property serialNumbers As String
            Get
                Return _serialNumbers
            End Get
            Set(value As String)
                _serialNumbers = value
            End Set
        End Property
        Public Property warehouseSite As _site
            Get
                Return _warehouseSite
            End Get
            Set(value As _site)
                _warehouseSite = value
            End Set
        End Property
        Public Property warehouseBin As _warehouse
            Get
                Return _warehouseBin
            End Get
            Set(value As _warehouse)
                _warehouseBin = value
            End Set
        End Property
        Public Property shipmentMethod As _shipmentmethod
            Get
                Return _shipmentMethod
            End Get
            Set(value As _shipmentmethod)
                _shipmentMethod = value
            End Set
        End Property
        Public Property dropShippedFlag As String
            Get
                Return _dropShippedFlag
            End Get
            Set(value As String)
                _dropShippedFlag = value
            End Set
        End Property
        Public Property itemTypeXref As String
            Get
                Return _itemTypeXref
            End Get
            Set(value As String)
                _itemTypeXref = value
            End Set
        End Property
        Public Property inventoryXref As String
            Get
                Return _inventoryXref
            End Get
            Set(value As String)
                _inventoryXref = value
            End Set
        End Property
        Public Property cogsXref As String
            Get
                Return _cogsXref
            End Get
            Set(value As String)
                _cogsXref = value
            End Set
        End Property
        Public Property uomScheduleXref As String
            Get
                Return _uomScheduleXref
            End Get
            Set(value As String)
                _uomScheduleXref = value
            End Set
        End Property
        Public Property priceLevelXref As String
            Get
                Return _priceLevelXref
            End Get
            Set(value As String)
                _priceLevelXref = value
            End Set
        End Property
        Public Property locationXref As String
            Get
                Return _locationXref
            End Get
            Set(value As String)
                _locationXref = value
            End Set
        End Property
        ''' <summary>
        ''' The getter hands out the stored list itself, so a caller adding to the returned list
        ''' changes this object's contents. The setter replaces the list reference wholesale.
        ''' </summary>
        Public Property taxLevels As List(Of _taxlevels)
            Get
                Return _taxLevels
            End Get
            Set(value As List(Of _taxlevels))
                _taxLevels = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' It adds no members, so it exposes exactly what _basereference declares. The separate type
    ''' lets subCategory be typed apart from other references.
    ''' </summary>
    Public Class _productsubcategory
        Inherits _basereference 'Category

    End Class


    ''' <summary>
    ''' An empty subclass of _basereference, distinct from its siblings only by type.
    ''' </summary>
    Public Class _ivitem
        Inherits _basereference

    End Class

    ''' <summary>
    ''' An empty subclass of _basereference, used for expenseClass on _expensebilldetail. It gives
    ''' that slot its own type while sharing the base shape.
    ''' </summary>
    Public Class _classificationreference
        Inherits _basereference


    End Class


    Partial Public Class _expensebilldetail
        ''' <summary>
        ''' A detail line takes a list of ids, unlike the single-string id on the header classes. It
        ''' is Nothing until assigned, so check it before iterating.
        ''' </summary>
        Public Property id As List(Of String)
        Public Property documentDate As String
        Public Property glTypeId As String
        Public Property memo As String
        Public Property company As _companyreference
        Public Property accountNumber As String
        Public Property expenseClass As _classificationreference
        Public Property currency As _currency
        ''' <summary>
        ''' total and the three flags after it are strings with no format check. billable,
        ''' reimbursable and companyAdvance hold whatever text the source supplies.
        ''' </summary>
        Public Property total As String
        Public Property billable As String
        Public Property reimbursable As String
        Public Property companyAdvance As String
    End Class


    Partial Public Class _expense
        Public Property id As String
        Public Property documentDate As String
        Public Property documentType As String
        Public Property apAccountNumber As String
        Public Property apClass As String
        Public Property accountNumber As String
        Public Property glClass As String
        Public Property glTypeId As String
        Public Property memo As String
        Public Property description As String
        ''' <summary>
        ''' The period bounds are independent strings. Nothing here checks that either one parses as
        ''' a date or that the start comes before the end.
        ''' </summary>
        Public Property periodStartDate As String
        Public Property periodEndDate As String
        ''' <summary>
        ''' Both a member reference and a vendorNumber are carried. Neither is required, and either
        ''' may be Nothing.
        ''' </summary>
        Public Property member As _memberref
        Public Property vendorNumber As String
        Public Property company As _companyreference
        Public Property companyAccountNumber As String
        Public Property project As _project
        Public Property currency As _currency
        Public Property total As String
        Public Property offset As _glexportexpenseoffset '{"offsetId":4735,"offsetNum":"20002"}
    End Class

    Partial Public Class _ExpenseBills
        Public Property id As String
        Public Property documentDate As String
        Public Property documentType As String
        Public Property documentNumber As String
        Public Property memo As String
        Public Property glClass As String
        Public Property apAccountNumber As String
        Public Property member As _memberref
        Public Property vendorNumber As String ' "14",
        Public Property currency As _currency ' {"currencyId":1,"isoCode":"KGS"},
        Public Property total As String ' "63.33",
        ''' <summary>
        ''' Lines live in detail, which is Nothing until assigned. Nothing in this class sums their
        ''' totals or compares them with total, so a header of "50.00" over lines of "20.00" and
        ''' "25.00" is stored without complaint.
        ''' </summary>
        Public Property detail As List(Of _expensebilldetail)
    End Class

    Partial Public Class _purchasetransaction
        Public Property id As String
        Public Property documentDate As String
        Public Property documentNumber As String
        Public Property description As String
        Public Property memo As String
        Public Property apAccountNumber As String
        Public Property purchaseDate As String
        Public Property company As _companyreference
        Public Property companyType As _companytype
        Public Property contact As _contactref
        Public Property site As _site
        Public Property purchaseClass As String
        Public Property freightAmount As String
        Public Property freightPackingSlip As String
        Public Property packingSlip As String
        Public Property dropshipFlag As String
        Public Property currency As _currency
        Public Property total As String
        ''' <summary>
        ''' billingTerms and billingTermsXref are filled independently, so one may be set while the
        ''' other stays Nothing.
        ''' </summary>
        Public Property billingTerms As _billingterm
        Public Property billingTermsXref As String ' for import
        ''' <summary>
        ''' dueDays is text, so a value like "30" must be parsed before any date arithmetic with
        ''' purchaseDate or documentDate.
        ''' </summary>
        Public Property dueDays As String


        ''' <summary>
        ''' Vendor identity is spread over several strings beside company and contact. None of them
        ''' is derived from the others here.
        ''' </summary>
        Public Property vendorNumber As String
        Public Property vendorAccountNumber As String
        Public Property vendorInvoiceDate As String
        Public Property vendorInvoiceNumber As String
        Public Property taxAgencyXref As String
        ''' <summary>
        ''' State, county and city xrefs are three separate slots. A level that does not apply
        ''' simply stays Nothing.
        ''' </summary>
        Public Property stateTaxXref As String
        Public Property countyTaxXref As String
        Public Property cityTaxXref As String

        ''' <summary>
        ''' The shipTo group mirrors the company, company type, contact and site fields above for a
        ''' second party. This class never copies one group into the other.
        ''' </summary>
        Public Property shipToCompany As _companyreference
        Public Property shipToCompanyAccountNumber As String
        Public Property shipToCompanyType As _companytype
        Public Property shipToContact As _contactref
        Public Property shipToSite As _site
        Public Property shipToTaxGroup As String
        Public Property taxCode As _taxcode
        Public Property taxGroupRate As String
        ''' <summary>
        ''' These flags are text. Comparing them with = in Visual Basic follows the Option Compare
        ''' setting, so reader and producer must agree on exact spelling and, under binary
        ''' comparison, on case.
        ''' </summary>
        Public Property useAvalaraTaxFlag As String
        Public Property purchaseHeaderTaxGroup As String
        Public Property purchaseHeaderTaxableFlag As String
        Public Property purchaseHeaderFreightTaxableFlag As String

        ''' <summary>
        ''' All three lists start as Nothing. A caller building a purchase must create each one
        ''' before adding rows, and a reader must allow for any of them being absent.
        ''' </summary>
        Public Property taxLevels As List(Of _taxlevels)
        Public Property purchaseDetail As List(Of _purchasedetail)
        Public Property purchaseDetailTax As List(Of _purchasedetailtax)
    End Class

    Partial Public Class _purchasedetail
        ''' <summary>
        ''' The backing fields are declared explicitly. A Visual Basic auto-property named id would
        ''' generate its own hidden field _id, so turning these properties into auto-properties
        ''' while keeping the fields would clash at compile time.
        ''' </summary>
        Private _id As String
        Private _documentDate As String
        Private _glClass As String
        Private _glTypeId As String
        Private _glItemId As String
        Private _salesCode As String
        Private _description As String
        Private _cost As String
        Private _memo As String
        Private _taxNote As String
        Private _vendorNumber As String
        Private _accountNumber As String
        Private _costAccountNumber As String
        Private _inventoryAccountNumber As String
        Private _vendorAccountNumber As String

        Private _item As _item
        Private _itemDescription As String
        Private _salesDescription As String
        ''' <summary>
        ''' This line has a single taxable string, unlike the five taxable flags on
        ''' _transactiondetail.
        ''' </summary>
        Private _taxable As String
        Private _itemPrice As String
        Private _itemCost As String
        Private _unitOfMeasure As _unitofmeasure
        Private _quantity As String
        Private _total As String
        Private _currency As _currency
        Private _serializedFlag As String
        Private _serialNumbers As String
        Private _dropShippedFlag As String

        Private _lineNumber As String
        Private _warehouseBin As _warehousebin
        Private _warehouseSite As _site
        Private _subCategory As _product
        Private _shipmentMethod As _shipmentmethod
        Private _itemTypeXref As String
        Private _inventoryXref As String
        Private _cogsXref As String
        Private _uomScheduleXref As String
        Private _priceLevelXref As String
        Private _locationXref As String
        Private _taxCode As _taxcode
        Private _purchaseHeaderTaxGroup As String
        Private _taxCodeXref As String
        Private _taxRate As String
        Private _taxAgencyXref As String

        ''' <summary>
        ''' Each property reads and writes one backing field with no side effects. A property that
        ''' was never set returns Nothing.
        ''' </summary>
        Public Property id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property
        Public Property documentDate As String
            Get
                Return _documentDate
            End Get
            Set(value As String)
                _documentDate = value
            End Set
        End Property
        Public Property glClass As String
            Get
                Return _glClass
            End Get
            Set(value As String)
                _glClass = value
            End Set
        End Property
        Public Property glTypeId As String
            Get
                Return _glTypeId
            End Get
            Set(value As String)
                _glTypeId = value
            End Set
        End Property
        Public Property glItemId As String
            Get
                Return _glItemId
            End Get
            Set(value As String)
                _glItemId = value
            End Set
        End Property
        Public Property salesCode As String
            Get
                Return _salesCode
            End Get
            Set(value As String)
                _salesCode = value
            End Set
        End Property
        Public Property description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value
            End Set
        End Property
        ''' <summary>
        ''' cost holds text exactly as assigned. No numeric conversion happens on set or get, so
        ''' "10" and "10.00" stay distinct values.
        ''' </summary>
        Public Property cost As String
            Get
                Return _cost
            End Get
            Set(value As String)
                _cost = value
            End Set
        End Property
        Public Property memo As String
            Get
                Return _memo
            End Get
            Set(value As String)
                _memo = value
            End Set
        End Property
        Public Property taxNote As String
            Get
                Return _taxNote
            End Get
            Set(value As String)
                _taxNote = value
            End Set
        End Property
        Public Property vendorNumber As String
            Get
                Return _vendorNumber
            End Get
            Set(value As String)
                _vendorNumber = value
            End Set
        End Property
        ''' <summary>
        ''' accountNumber, costAccountNumber, inventoryAccountNumber and vendorAccountNumber are
        ''' four independent slots. Setting one does not fill in or default the others.
        ''' </summary>
        Public Property accountNumber As String
            Get
                Return _accountNumber
            End Get
            Set(value As String)
                _accountNumber = value
            End Set
        End Property
        Public Property costAccountNumber As String
            Get
                Return _costAccountNumber
            End Get
            Set(value As String)
                _costAccountNumber = value
            End Set
        End Property
        Public Property inventoryAccountNumber As String
            Get
                Return _inventoryAccountNumber
            End Get
            Set(value As String)
                _inventoryAccountNumber = value
            End Set
        End Property
        Public Property vendorAccountNumber As String
            Get
                Return _vendorAccountNumber
            End Get
            Set(value As String)
                _vendorAccountNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Me. marks the field explicitly, since the type _item carries the same case-insensitive
        ''' name. The setter stores the reference, so later changes made through that object show
        ''' through this line's item.
        ''' </summary>
        Public Property item As _item
            Get
                Return Me._item
            End Get
            Set(value As _item)
                Me._item = value
            End Set
        End Property
        Public Property itemDescription As String
            Get
                Return _itemDescription
            End Get
            Set(value As String)
                _itemDescription = value
            End Set
        End Property
        Public Property salesDescription As String
            Get
                Return _salesDescription
            End Get
            Set(value As String)
                _salesDescription = value
            End Set
        End Property

    End Class

End Class
