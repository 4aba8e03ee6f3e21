' Declares the data shapes for purchase lines, purchase tax lines, inventory adjustments and
' inventory transfers as classes nested in WebRequestEngine, so callers reach each one as
' WebRequestEngine._name. Every value is held either as a String or as another nested
' WebRequestEngine type. No member parses, validates or converts anything, so quantities, prices,
' totals and tax rates reach callers exactly as they were set. Several classes repeat the same
' line fields (item, quantity, total, the xref strings, taxCode). _adjustmentTransactions keeps
' its lines in a list of _adjustmentdetail, and _InventoryTransfers nests one
' _glexportinventorytransferoffset in its offset property. Newtonsoft.Json is imported here, and
' with its default settings a property's name is its JSON key, so renaming a property changes the
' field it maps to.
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2.Setup
Imports MYOB.AccountRight.SDK.Services
Imports Newtonsoft.Json
Imports VelriRen.MyobLiveIntegration.CW.CWHelper
Imports MYOB.AccountRight.SDK.Validation
Imports VelriRen.MyobLiveIntegration.CW.CWGlobals
Imports VelriRen.MyobLiveIntegration.SharedModule
Imports MYOB.AccountRight.SDK.Extensions
Partial Public Class WebRequestEngine
    Partial Public Class _purchasedetail

        ''' <summary>
        ''' Each property of this class reads and writes a field of the same name with a leading
        ''' underscore. There are no checks, so a setter stores Nothing or any text unchanged and
        ''' the getter returns exactly that.
        ''' </summary>
        Public Property taxable As String
            Get
                Return _taxable
            End Get
            Set(value As String)
                _taxable = value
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

        Public Property unitOfMeasure As WebRequestEngine._unitofmeasure
            Get
                Return _unitOfMeasure
            End Get
            Set(value As WebRequestEngine._unitofmeasure)
                _unitOfMeasure = value
            End Set
        End Property

        ''' <summary>
        ''' quantity, total, itemPrice and itemCost are plain text, and nothing here ties them
        ''' together. A line with quantity "2" and itemPrice "10.50" may carry any total, so a
        ''' caller who wants 21.00 must parse and multiply the values itself.
        ''' </summary>
        Public Property quantity As String
            Get
                Return _quantity
            End Get
            Set(value As String)
                _quantity = value
            End Set
        End Property

        Public Property total As String
            Get
                Return _total
            End Get
            Set(value As String)
                _total = value
            End Set
        End Property

        ''' <summary>
        ''' Me. makes _currency a member access on this instance. The bare name _currency also names
        ''' the nested type WebRequestEngine._currency, which is this property's type.
        ''' </summary>
        Public Property currency As WebRequestEngine._currency
            Get
                Return Me._currency
            End Get
            Set(value As WebRequestEngine._currency)
                Me._currency = value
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

        Public Property dropShippedFlag As String
            Get
                Return _dropShippedFlag
            End Get
            Set(value As String)
                _dropShippedFlag = value
            End Set
        End Property

        Public Property lineNumber As String
            Get
                Return _lineNumber
            End Get
            Set(value As String)
                _lineNumber = value
            End Set
        End Property

        Public Property warehouseBin As WebRequestEngine._warehousebin
            Get
                Return _warehouseBin
            End Get
            Set(value As WebRequestEngine._warehousebin)
                _warehouseBin = value
            End Set
        End Property

        Public Property warehouseSite As WebRequestEngine._site
            Get
                Return _warehouseSite
            End Get
            Set(value As WebRequestEngine._site)
                _warehouseSite = value
            End Set
        End Property

        Public Property subCategory As WebRequestEngine._product
            Get
                Return _subCategory
            End Get
            Set(value As WebRequestEngine._product)
                _subCategory = value
            End Set
        End Property

        Public Property shipmentMethod As WebRequestEngine._shipmentmethod
            Get
                Return _shipmentMethod
            End Get
            Set(value As WebRequestEngine._shipmentmethod)
                _shipmentMethod = value
            End Set
        End Property

        ''' <summary>
        ''' The xref strings (itemTypeXref through locationXref, and taxCodeXref and taxAgencyXref
        ''' below) are stored as opaque text. This class does no lookup or matching on them.
        ''' </summary>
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
        ''' taxCode holds a nested object, while taxCodeXref and taxRate hold text. The same tax can
        ''' therefore arrive in both forms, and these setters do not keep the two in step.
        ''' </summary>
        Public Property taxCode As WebRequestEngine._taxcode
            Get
                Return _taxCode
            End Get
            Set(value As WebRequestEngine._taxcode)
                _taxCode = value
            End Set
        End Property

        ''' <summary>
        ''' purchaseHeaderTaxGroup carries a header-level value on each line, so every line of one
        ''' purchase may repeat the same text.
        ''' </summary>
        Public Property purchaseHeaderTaxGroup As String
            Get
                Return _purchaseHeaderTaxGroup
            End Get
            Set(value As String)
                _purchaseHeaderTaxGroup = value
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

        Public Property taxRate As String
            Get
                Return _taxRate
            End Get
            Set(value As String)
                _taxRate = value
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
    End Class

    ''' <summary>
    ''' Combines document-level fields (id, documentDate, vendorNumber, the account numbers) with
    ''' the line fields of _purchasedetail in one flat record, so one instance describes one line
    ''' together with its document. Unlike _purchasedetail, it names the taxable value taxableFlag
    ''' and adds taxRatePercent and taxNote. Code that copies between the two classes has to map
    ''' those members by hand. Every auto-implemented property starts as Nothing until it is set.
    ''' </summary>
    Public Class _purchasedetailtax
        Public Property id As String
        Public Property documentDate As String
        Public Property accountNumber As String
        Public Property glClass As String
        Public Property cost As String
        Public Property salesCode As String
        Public Property glTypeId As String
        Public Property glItemId As String
        Public Property memo As String
        Public Property vendorNumber As String
        Public Property vendorAccountNumber As String
        Public Property costAccountNumber As String
        Public Property inventoryAccountNumber As String
        Public Property itemTypeXref As String
        Public Property inventoryXref As String
        Public Property cogsXref As String
        Public Property uomScheduleXref As String
        Public Property priceLevelXref As String
        Public Property locationXref As String
        Public Property item As WebRequestEngine._item
        Public Property taxableFlag As String
        Public Property salesDescription As String
        Public Property itemDescription As String
        Public Property itemPrice As String
        Public Property itemCost As String
        Public Property unitOfMeasure As WebRequestEngine._unitofmeasure
        Public Property quantity As String
        Public Property total As String
        Public Property currency As WebRequestEngine._currency
        Public Property serializedFlag As String
        Public Property serialNumbers As String
        Public Property dropShippedFlag As String
        Public Property lineNumber As String
        Public Property warehouseSite As WebRequestEngine._site
        Public Property warehouseBin As WebRequestEngine._warehousebin
        Public Property shipmentMethod As WebRequestEngine._shipmentmethod
        Public Property subCategory As WebRequestEngine._product
        Public Property taxCode As WebRequestEngine._taxcode
        ''' <summary>
        ''' taxRate and taxRatePercent are independent strings. Nothing here converts one to the
        ''' other or checks that they agree.
        ''' </summary>
        Public Property taxRate As String
        Public Property taxRatePercent As String
        Public Property taxAgencyXref As String
        Public Property taxNote As String
        Public Property purchaseHeaderTaxGroup As String
    End Class

    ''' <summary>
    ''' One adjustment document, with its header fields here and its lines in adjustmentDetail. The
    ''' list is Nothing until it is assigned, so code that adds lines or loops over them must create
    ''' it or check it first.
    ''' </summary>
    Public Class _adjustmentTransactions
        Public Property id As String
        Public Property documentType As String
        Public Property documentDate As String
        Public Property glTypeID As String
        Public Property accountNumber As String
        Public Property memo As String
        Public Property glClass As String
        Public Property adjustmentDescription As String
        Public Property adjustmentDetail As List(Of WebRequestEngine._adjustmentdetail)
    End Class
    ''' <summary>
    ''' Each detail line carries its own glClass, memo and account numbers, so a line's values may
    ''' differ from the header's. quantity, total and cost are text and are not checked against each
    ''' other.
    ''' </summary>
    Public Class _adjustmentdetail
        Public Property glClass As String
        Public Property description As String
        Public Property memo As String
        Public Property item As WebRequestEngine._item
        Public Property quantity As String
        Public Property total As String
        Public Property cost As String
        Public Property costAccountNumber As String
        Public Property inventoryAccountNumber As String
        Public Property accountNumber As String
        Public Property productAccountNumber As String
    End Class

    ''' <summary>
    ''' A flat record for one inventory transfer line together with its document fields. The source
    ''' is given by transferFromBin with transferFromLocationXref, and the destination by
    ''' transferToBin with transferToLocationXref. bin, warehouse and locationXref are further,
    ''' separate values of the same kinds.
    ''' </summary>
    Public Class _InventoryTransfers
        Public Property id As String
        Public Property documentType As String
        Public Property documentDate As String
        Public Property accountNumber As String
        Public Property glClass As String
        Public Property glTypeId As String
        Public Property description As String
        Public Property salesCode As String
        Public Property memo As String
        ''' <summary>
        ''' The name costAcccountNumber, with three c's, differs from costAccountNumber in
        ''' _adjustmentdetail and _purchasedetailtax. JSON written with one class's key therefore
        ''' does not fill this property.
        ''' </summary>
        Public Property costAcccountNumber As String
        Public Property inventoryAccountNumber As String
        Public Property transferId As String
        Public Property item As WebRequestEngine._item
        Public Property glItemId As String
        Public Property salesDescription As String
        Public Property itemDescription As String
        Public Property currency As WebRequestEngine._currency
        Public Property itemPrice As String
        Public Property taxable As String
        Public Property unitOfMeasure As WebRequestEngine._unitofmeasure
        Public Property quantity As String
        Public Property cost As String
        Public Property total As String
        Public Property subCategory As WebRequestEngine._product
        Public Property serializedFlag As String
        Public Property serialNumbers As String
        Public Property shipmentMethod As WebRequestEngine._shipmentmethod
        Public Property bin As WebRequestEngine._warehousebin
        ''' <summary>
        ''' warehouse is typed as _warehousebin, the same type as bin, so both carry the same shape
        ''' of data.
        ''' </summary>
        Public Property warehouse As WebRequestEngine._warehousebin
        Public Property transferFromBin As WebRequestEngine._warehousebin
        Public Property transferFromLocationXref As String
        Public Property transferToBin As WebRequestEngine._warehousebin
        Public Property transferToLocationXref As String
        Public Property locationXref As String
        Public Property priceLevelXref As String
        Public Property uomScheduleXref As String
        Public Property itemTypeXref As String
        Public Property inventoryXref As String
        Public Property cogsXref As String
        Public Property taxNote As String
        Public Property taxCode As WebRequestEngine._taxcode
        ''' <summary>
        ''' offset nests a whole _glexportinventorytransferoffset record with its own account
        ''' number, total and memo. It stays Nothing unless it is set, so readers must check it
        ''' before use.
        ''' </summary>
        Public Property offset As WebRequestEngine._glexportinventorytransferoffset
    End Class

    ''' <summary>
    ''' Has its own id, documentType and documentDate, so an offset can be handled as a record apart
    ''' from the transfer that holds it. Its total is text, like the other amounts in this file, and
    ''' nothing compares it with the transfer's total.
    ''' </summary>
    Public Class _glexportinventorytransferoffset
        Public Property id As String
        Public Property documentType As String
        Public Property documentDate As String
        Public Property accountNumber As String
        Public Property glClass As String
        Public Property total As String
        Public Property memo As String
        Public Property description As String
        Public Property glTypeId As String
    End Class

End Class
