' Holds a flat set of export, tax, card, location, connection, cloud-token, timer and email
' settings as mutable fields behind public properties, and supplies the license value through the
' ILicenseConfiguration interface it implements. Nearly every property stores and returns its
' backing field with no validation, so whatever a caller assigns is exactly what later readers
' get. Three setters do more: GSTTaxRate turns an empty or missing rate into "0", PaymentTermLists
' replaces Nothing with a new empty list, and IsLoggingEnabled reloads the log4net configuration
' from a file on every assignment. No property reads another's field, so properties can be
' assigned in any order; only the logging reload has an effect beyond storing a value, and it
' happens at the moment of assignment.
Imports Cyvorix.Framework.LicenseValidator

Public Class Configuration
    Implements Cyvorix.Framework.LicenseValidator.ILicenseConfiguration

    ''' <summary>
    ''' The constructor does nothing, so a new instance's state comes only from the field
    ''' initializers. String fields without an initializer return Nothing until set, while those
    ''' initialized with String.Empty return "".
    ''' </summary>
    Public Sub New()
    End Sub

#Region " CW_Myob Fields "
    ''' <summary>
    ''' Backing field for LicenseValue, the one member here with an Implements clause; its name
    ''' differs from the property, so search for both when tracing the license value.
    ''' </summary>
    Private _MyobLicenseValue As String
    Private _RemoveTrailingZeroes As Boolean
    ''' <summary>
    ''' Booleans without an initializer already start False in VB, so the explicit = False on this
    ''' and similar fields changes nothing; only the three include flags further down start True.
    ''' </summary>
    Private _CombineInvoices As Boolean = False
    Private _InvoiceLookup As Boolean
    Private _PurchaseOrderLookup As Boolean
    Private _BillIsReportable As Boolean
    ''' <summary>
    ''' Stored as a Double with no range check; zero, negative and fractional values are all kept as
    ''' given.
    ''' </summary>
    Private _LookupPeriod As Double
    Private _MYOBTaxExemptCode As String
    ''' <summary>
    ''' Held as text, not a number; the GSTTaxRate setter replaces empty input with "0", but any
    ''' other text, numeric or not, is stored unchanged.
    ''' </summary>
    Private _GSTTaxRate As String
    Private _IsTaxIncluded As Boolean = False
    Private _IsTaxIncludedPurchase As Boolean = False
    Private _IsTaxIncludedExpense As Boolean = False
    Private _TaxPurchaseOption As String
    Private _TaxExpenseOption As String
    ''' <summary>
    ''' Declared Public, so other code can write this field directly and bypass the MYOBGSTTaxCode
    ''' property; both routes reach the same storage.
    ''' </summary>
    Public _MYOBGSTTaxCode As String
    ''' <summary>
    ''' Dim at class level declares a Private field, so these two fields behave exactly like the
    ''' Private ones around them.
    ''' </summary>
    Dim _MYOBTaxCodeWhenBought As String
    Dim _MYOBTaxCodeWhenSold As String
    Private _ExportSalesAS As String
    Private _InvoiceDeliveryStatus As String
    Private _ExportServicePurchaseExpensesAs As String
    Private _ExpenseServicePurchaseDeliveryStatus As String
    Private _IsUpdatedMYOBCustomerCards As Boolean = False
    Private _IsUpdateMYOBSupplierCards As Boolean = False
    Private _IsUpdateMYOBEmployeeAsSupplierCards As Boolean = False
    Private _TruncateInvoiceNumber As Boolean
    Private _TruncatePurchaseNumber As Boolean
    Private _TruncateItemDescription As Boolean
    Private _InvoiceSummaryOnly As String
    Private _IsUpdateMYOBItems As Boolean = False
    Private _IsAddMYOBCustomerCards As Boolean = False
    Private _IsAddMYOBSupplierCards As Boolean = False
    Private _IsAddMYOBEmployeeAsSupplierCards As Boolean = False
    Private _IsAddMYOBItemCard As Boolean = False
    Private _IsUseLocation As Boolean = False
    ''' <summary>
    ''' From here on several strings start as String.Empty rather than Nothing; comparisons written
    ''' with = String.Empty treat both the same in VB, but member calls such as .Length or .Trim
    ''' throw on the Nothing ones.
    ''' </summary>
    Private _SaleLocationID As String = String.Empty
    Private _ProjectNameDelimiter As String = String.Empty
    Private _JobNumberFormat As String = String.Empty
    Private _ItemID As String = String.Empty
    Private _IsTruncateCardId As Boolean = False
    Private _PurchaseOrderDateOption As String
    Private _PurchaseSupplierInvoiceNumberOption As String
    Private _ExportPurchasesAS As String = String.Empty
    Private _PurchaseDeliveryStatus As String = String.Empty
    Private _SupplierCardPrefix As String = String.Empty
    Private _PurchaseLocationID As String = String.Empty
    Private _IsUsePaymentTerm As Boolean = False
    Private _IsTaxableProcurementFreight As Boolean = False
    ''"Category and Location in Purchase Order Line Items"
    Private _UseCategory As String
    ''' <summary>
    ''' UseCategory and UseLocation are strings, unlike the Boolean IsUseLocation above, and nothing
    ''' in this class ties the location flag to these two fields.
    ''' </summary>
    Private _CategoryText As String
    Private _UseLocation As String
    Private _LocationText As String
    ''First Time Load Data
    Private _ConfigName As String
    ''' <summary>
    ''' ConfigName and LastLoadedConfigName are independent fields; nothing here copies one into the
    ''' other, so keeping them in step falls to the caller.
    ''' </summary>
    Private _LastLoadedConfigName As String
    ''' <summary>
    ''' Starts as an empty ArrayList and the PaymentTermLists setter never stores Nothing, so
    ''' readers can enumerate it without a null check; ArrayList is untyped, so its elements come
    ''' back as Object and need casting.
    ''' </summary>
    Private _PaymentTermMappingLists As New ArrayList

    Private _ExportInvoiceAs As String = String.Empty
    Private _ExportExpenseAs As String = String.Empty
    Private _ExportInventoryAS As String = String.Empty
    ''' <summary>
    ''' These three are the only Booleans in the class that start True, so a fresh configuration
    ''' includes invoices, expenses and inventory until a caller turns them off.
    ''' </summary>
    Private _IsIncludeInvoice As Boolean = True
    Private _IsIncludeExpense As Boolean = True
    Private _IsIncludeInventory As Boolean = True
    ''' <summary>
    ''' No initializer, so a fresh instance holds Date's default value, Date.MinValue, until
    ''' InvoiceUpdateDateTo is assigned.
    ''' </summary>
    Private _InvoiceUpdateDateTo As Date

#End Region

#Region " CW_Myob Properties "
    ''' <summary>
    ''' Satisfies the interface member; reads and writes go straight to _MyobLicenseValue with no
    ''' checks, so an empty or Nothing license is stored as given.
    ''' </summary>
    Public Property LicenseValue() As String Implements ILicenseConfiguration.LicenseValue
        Get
            Return _MyobLicenseValue
        End Get
        Set(ByVal Value As String)
            _MyobLicenseValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain flag; this class never applies it to any number, it only stores the choice for whoever
    ''' formats values.
    ''' </summary>
    Public Property RemoveTrailingZeroes() As Boolean
        Get
            Return _RemoveTrailingZeroes
        End Get
        Set(ByVal Value As Boolean)
            _RemoveTrailingZeroes = Value
        End Set
    End Property
    Public Property CombineInvoices() As Boolean
        Get
            Return _CombineInvoices
        End Get
        Set(ByVal Value As Boolean)
            _CombineInvoices = Value
        End Set
    End Property
    ''' <summary>
    ''' InvoiceLookup and PurchaseOrderLookup are separate flags, and neither one consults
    ''' LookupPeriod here.
    ''' </summary>
    Public Property InvoiceLookup() As Boolean
        Get
            Return _InvoiceLookup
        End Get
        Set(ByVal Value As Boolean)
            _InvoiceLookup = Value
        End Set
    End Property
    Public Property PurchaseOrderLookup() As Boolean
        Get
            Return _PurchaseOrderLookup
        End Get
        Set(ByVal Value As Boolean)
            _PurchaseOrderLookup = Value
        End Set
    End Property
    Public Property BillIsReportable() As Boolean
        Get
            Return _BillIsReportable
        End Get
        Set(ByVal Value As Boolean)
            _BillIsReportable = Value
        End Set
    End Property
    Public Property LookupPeriod() As Double
        Get
            Return _LookupPeriod
        End Get
        Set(ByVal Value As Double)
            _LookupPeriod = Value
        End Set
    End Property
    Public Property MYOBTaxExemptCode() As String
        Get
            Return _MYOBTaxExemptCode
        End Get
        Set(ByVal Value As String)
            _MYOBTaxExemptCode = Value
        End Set
    End Property
    ''' <summary>
    ''' The only string property whose setter rewrites input; after any empty assignment readers get
    ''' "0", but a fresh instance still returns Nothing because the field has no initializer.
    ''' </summary>
    Public Property GSTTaxRate() As String
        Get
            Return _GSTTaxRate
        End Get
        Set(ByVal Value As String)
            ' Nothing also passes the first test, since VB string equality treats Nothing as "",
            ' so the IsNothing check adds nothing. Example: assigning "" or Nothing stores "0",
            ' assigning "10" stores "10", and assigning " " is not equal to "" and is kept as a
            ' single space.
            If Value = String.Empty OrElse IsNothing(Value) Then
                Value = "0"
            End If
            _GSTTaxRate = Value
        End Set
    End Property
    Public Property IsTaxIncluded() As Boolean
        Get
            Return _IsTaxIncluded
        End Get
        Set(ByVal Value As Boolean)
            If IsNothing(Value) Then
                Value = False
            End If
            _IsTaxIncluded = Value
        End Set
    End Property

    Public Property IsTaxIncludedPurchase() As Boolean
        Get
            Return _IsTaxIncludedPurchase
        End Get
        Set(ByVal Value As Boolean)
            If IsNothing(Value) Then
                Value = False
            End If
            _IsTaxIncludedPurchase = Value
        End Set
    End Property

    Public Property IsTaxIncludedExpense() As Boolean
        Get
            Return _IsTaxIncludedExpense
        End Get
        Set(ByVal Value As Boolean)
            If IsNothing(Value) Then
                Value = False
            End If
            _IsTaxIncludedExpense = Value
        End Set
    End Property

    ''' <summary>
    ''' TaxPurchaseOption and TaxExpenseOption are free text with no allowed values checked here,
    ''' and they are independent of the IsTaxIncludedPurchase and IsTaxIncludedExpense flags above.
    ''' </summary>
    Public Property TaxPurchaseOption() As String
        Get
            Return _TaxPurchaseOption
        End Get
        Set(ByVal Value As String)
            _TaxPurchaseOption = Value
        End Set
    End Property
    Public Property TaxExpenseOption() As String
        Get
            Return _TaxExpenseOption
        End Get
        Set(ByVal Value As String)
            _TaxExpenseOption = Value
        End Set
    End Property
    Public Property MYOBGSTTaxCode() As String
        Get
            Return _MYOBGSTTaxCode
        End Get
        Set(ByVal value As String)
            _MYOBGSTTaxCode = value
        End Set
    End Property
    ''' <summary>
    ''' The bought and sold tax codes are stored separately from MYOBGSTTaxCode and
    ''' MYOBTaxExemptCode; setting one leaves the others unchanged.
    ''' </summary>
    Public Property MYOBTaxCodeWhenBought() As String
        Get
            Return _MYOBTaxCodeWhenBought
        End Get
        Set(ByVal value As String)
            _MYOBTaxCodeWhenBought = value
        End Set
    End Property
    Public Property MYOBTaxCodeWhenSold() As String
        Get
            Return _MYOBTaxCodeWhenSold
        End Get
        Set(ByVal value As String)
            _MYOBTaxCodeWhenSold = value
        End Set
    End Property
    ''' <summary>
    ''' Free text with no allowed values checked here; ExportSalesAS and ExportInvoiceAs further
    ''' down are separate fields, so setting one does not change the other.
    ''' </summary>
    Public Property ExportSalesAS() As String
        Get
            Return _ExportSalesAS
        End Get
        Set(ByVal Value As String)
            _ExportSalesAS = Value
        End Set
    End Property

    Public Property InvoiceDeliveryStatus() As String
        Get
            Return _InvoiceDeliveryStatus
        End Get
        Set(ByVal Value As String)
            _InvoiceDeliveryStatus = Value
        End Set
    End Property

    Public Property ExportServicePurchaseExpensesAs() As String
        Get
            Return _ExportServicePurchaseExpensesAs
        End Get
        Set(ByVal Value As String)
            _ExportServicePurchaseExpensesAs = Value
        End Set
    End Property

    Public Property ExpenseServicePurchaseDeliveryStatus() As String
        Get
            Return _ExpenseServicePurchaseDeliveryStatus
        End Get
        Set(ByVal Value As String)
            _ExpenseServicePurchaseDeliveryStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' The name reads IsUpdated, unlike its IsUpdate siblings; match it exactly when binding to or
    ''' searching for this setting.
    ''' </summary>
    Public Property IsUpdatedMYOBCustomerCards() As Boolean
        Get
            Return _IsUpdatedMYOBCustomerCards
        End Get
        Set(ByVal Value As Boolean)
            _IsUpdatedMYOBCustomerCards = Value
        End Set
    End Property

    Public Property IsUpdateMYOBSupplierCards() As Boolean
        Get
            Return _IsUpdateMYOBSupplierCards
        End Get
        Set(ByVal Value As Boolean)
            _IsUpdateMYOBSupplierCards = Value
        End Set
    End Property

    Public Property IsUpdateMYOBEmployeeAsSupplierCards() As Boolean
        Get
            Return _IsUpdateMYOBEmployeeAsSupplierCards
        End Get
        Set(ByVal Value As Boolean)
            _IsUpdateMYOBEmployeeAsSupplierCards = Value
        End Set
    End Property

    ''' <summary>
    ''' The three truncate flags only record a choice; no length limit is stored or applied in this
    ''' class.
    ''' </summary>
    Public Property TruncateInvoiceNumber() As Boolean
        Get
            Return _TruncateInvoiceNumber
        End Get
        Set(ByVal Value As Boolean)
            _TruncateInvoiceNumber = Value
        End Set
    End Property

    Public Property TruncatePurchaseNumber() As Boolean
        Get
            Return _TruncatePurchaseNumber
        End Get
        Set(ByVal Value As Boolean)
            _TruncatePurchaseNumber = Value
        End Set
    End Property

    Public Property TruncateItemDescription() As Boolean
        Get
            Return _TruncateItemDescription
        End Get
        Set(ByVal Value As Boolean)
            _TruncateItemDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed String despite its flag-like name, so it can hold any text rather than just true or
    ''' false.
    ''' </summary>
    Public Property InvoiceSummaryOnly() As String
        Get
            Return _InvoiceSummaryOnly
        End Get
        Set(ByVal Value As String)
            _InvoiceSummaryOnly = Value
        End Set
    End Property
    Public Property IsUpdateMYOBItems() As Boolean
        Get
            Return _IsUpdateMYOBItems
        End Get
        Set(ByVal value As Boolean)
            _IsUpdateMYOBItems = value
        End Set
    End Property
    ''' <summary>
    ''' The Add flags are independent of the matching Update flags above; a caller can enable
    ''' either, both or neither for the same card type.
    ''' </summary>
    Public Property IsAddMYOBCustomerCards() As Boolean
        Get
            Return _IsAddMYOBCustomerCards
        End Get
        Set(ByVal value As Boolean)
            _IsAddMYOBCustomerCards = value
        End Set
    End Property

    Public Property IsAddMYOBSupplierCards() As Boolean
        Get
            Return _IsAddMYOBSupplierCards
        End Get
        Set(ByVal value As Boolean)
            _IsAddMYOBSupplierCards = value
        End Set
    End Property

    Public Property IsAddMYOBEmployeeAsSupplierCards() As Boolean
        Get
            Return _IsAddMYOBEmployeeAsSupplierCards
        End Get
        Set(ByVal value As Boolean)
            _IsAddMYOBEmployeeAsSupplierCards = value
        End Set
    End Property

    Public Property IsAddMYOBItemCard() As Boolean
        Get
            Return _IsAddMYOBItemCard
        End Get
        Set(ByVal value As Boolean)
            _IsAddMYOBItemCard = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of the string UseLocation further down; setting one leaves the other as it was.
    ''' </summary>
    Public Property IsUseLocation() As Boolean
        Get
            Return _IsUseLocation
        End Get
        Set(ByVal value As Boolean)
            _IsUseLocation = value
        End Set
    End Property

    ''' <summary>
    ''' SaleLocationID and PurchaseLocationID start as "" and are separate values; neither is
    ''' derived from IsUseLocation.
    ''' </summary>
    Public Property SaleLocationID() As String
        Get
            Return _SaleLocationID
        End Get
        Set(ByVal value As String)
            _SaleLocationID = value
        End Set
    End Property

    Public Property ProjectNameDelimiter() As String
        Get
            Return _ProjectNameDelimiter
        End Get
        Set(ByVal value As String)
            _ProjectNameDelimiter = value
        End Set
    End Property

    Public Property JobNumberFormat() As String
        Get
            Return _JobNumberFormat
        End Get
        Set(ByVal value As String)
            _JobNumberFormat = value
        End Set
    End Property

    Public Property ItemID() As String
        Get
            Return _ItemID
        End Get
        Set(ByVal value As String)
            _ItemID = value
        End Set
    End Property

    Public Property IsTruncateCardId() As Boolean
        Get
            Return _IsTruncateCardId
        End Get
        Set(ByVal value As Boolean)
            _IsTruncateCardId = value
        End Set
    End Property
    ''' <summary>
    ''' No access modifier; VB properties default to Public, so this one is as visible as its
    ''' neighbours.
    ''' </summary>
    Property PurchaseOrderDateOption() As String
        Get
            Return _PurchaseOrderDateOption
        End Get
        Set(ByVal value As String)
            _PurchaseOrderDateOption = value
        End Set
    End Property
    Public Property PurchaseSupplierInvoiceNumberOption() As String
        Get
            Return _PurchaseSupplierInvoiceNumberOption
        End Get
        Set(ByVal value As String)
            _PurchaseSupplierInvoiceNumberOption = value
        End Set
    End Property
    Public Property ExportPurchasesAS() As String
        Get
            Return _ExportPurchasesAS
        End Get
        Set(ByVal value As String)
            _ExportPurchasesAS = value
        End Set
    End Property
    Public Property PurchaseDeliveryStatus() As String
        Get
            Return _PurchaseDeliveryStatus
        End Get
        Set(ByVal value As String)
            _PurchaseDeliveryStatus = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as ""; stored verbatim, with no prefix applied to any card id inside this class.
    ''' </summary>
    Public Property SupplierCardPrefix() As String
        Get
            Return _SupplierCardPrefix
        End Get
        Set(ByVal value As String)
            _SupplierCardPrefix = value
        End Set
    End Property
    Public Property PurchaseLocationID() As String
        Get
            Return _PurchaseLocationID
        End Get
        Set(ByVal value As String)
            _PurchaseLocationID = value
        End Set
    End Property

    Public Property IsUsePaymentTerm() As Boolean
        Get
            Return _IsUsePaymentTerm
        End Get
        Set(ByVal Value As Boolean)
            _IsUsePaymentTerm = Value
        End Set
    End Property

    Public Property IsTaxableProcurementFreight() As Boolean
        Get
            Return _IsTaxableProcurementFreight
        End Get
        Set(ByVal Value As Boolean)
            _IsTaxableProcurementFreight = Value
        End Set
    End Property

    ''"Category and Location in Purchase Order Line Items"
    Public Property UseCategory() As String
        Get
            Return _UseCategory
        End Get
        Set(ByVal value As String)
            _UseCategory = value
        End Set
    End Property

    Public Property CategoryText() As String
        Get
            Return _CategoryText
        End Get
        Set(ByVal value As String)
            _CategoryText = value
        End Set
    End Property

    Public Property UseLocation() As String
        Get
            Return _UseLocation
        End Get
        Set(ByVal value As String)
            _UseLocation = value
        End Set
    End Property

    Public Property LocationText() As String
        Get
            Return _LocationText
        End Get
        Set(ByVal value As String)
            _LocationText = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Nothing, because the field has no initializer, and is never filled in
    ''' automatically.
    ''' </summary>
    Public Property ConfigName() As String
        Get
            Return _ConfigName
        End Get
        Set(ByVal value As String)
            _ConfigName = value
        End Set
    End Property

    Public Property LastLoadedConfigName() As String
        Get
            Return _LastLoadedConfigName
        End Get
        Set(ByVal value As String)
            _LastLoadedConfigName = value
        End Set
    End Property

    ''' <summary>
    ''' Each read returns the same object reference, so adding or removing items through the getter
    ''' changes this configuration's list directly.
    ''' </summary>
    Public Property PaymentTermLists() As ArrayList
        Get
            Return _PaymentTermMappingLists
        End Get
        Set(ByVal value As ArrayList)
            ' Nothing becomes a fresh empty ArrayList, so the getter always returns a usable list;
            ' a non-Nothing list is stored as that same instance, not copied, so later changes by
            ' the caller show up here.
            If IsNothing(value) Then
                value = New ArrayList
            End If
            _PaymentTermMappingLists = value
        End Set
    End Property

    Public Property ExportInvoiceAs() As String
        Get
            Return _ExportInvoiceAs
        End Get
        Set(ByVal Value As String)
            _ExportInvoiceAs = Value
        End Set
    End Property

    Public Property ExportExpenseAs() As String
        Get
            Return _ExportExpenseAs
        End Get
        Set(ByVal Value As String)
            _ExportExpenseAs = Value
        End Set
    End Property

    Public Property ExportInventoryAS() As String
        Get
            Return _ExportInventoryAS
        End Get
        Set(ByVal Value As String)
            _ExportInventoryAS = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True from its field initializer, unlike nearly every other flag in the class.
    ''' </summary>
    Public Property IsIncludeInvoice() As Boolean
        Get
            Return _IsIncludeInvoice
        End Get
        Set(ByVal Value As Boolean)
            _IsIncludeInvoice = Value
        End Set
    End Property

    Public Property IsIncludeExpense() As Boolean
        Get
            Return _IsIncludeExpense
        End Get
        Set(ByVal Value As Boolean)
            _IsIncludeExpense = Value
        End Set
    End Property

    Public Property IsIncludeInventory() As Boolean
        Get
            Return _IsIncludeInventory
        End Get
        Set(ByVal Value As Boolean)
            _IsIncludeInventory = Value
        End Set
    End Property

    ''' <summary>
    ''' End of Invoice Update Date
    ''' </summary>
    Public Property InvoiceUpdateDateTo() As Date
        Get
            Return _InvoiceUpdateDateTo
        End Get
        Set(ByVal Value As Date)
            _InvoiceUpdateDateTo = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared beside its property rather than in the field region; like the other fields without
    ''' an initializer it starts as Nothing.
    ''' </summary>
    Private _VelriRenSite As String
    Public Property VelriRenSite() As String
        Get
            Return _VelriRenSite
        End Get
        Set(ByVal Value As String)
            _VelriRenSite = Value
        End Set
    End Property

    Private _VelriRenCompanyID As String
    ''' <summary>
    ''' Kept apart from SelectedCompanyID; assigning this leaves m_CompanyID untouched.
    ''' </summary>
    Public Property VelriRenCompanyID() As String
        Get
            Return _VelriRenCompanyID
        End Get
        Set(ByVal Value As String)
            _VelriRenCompanyID = Value
        End Set
    End Property

    Private _VelriRenUserName As String
    Public Property VelriRenUserName() As String
        Get
            Return _VelriRenUserName
        End Get
        Set(ByVal Value As String)
            _VelriRenUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' The credential and key fields in this block are plain strings, returned exactly as assigned
    ''' with no transformation in either direction.
    ''' </summary>
    Private _VelriRenPassword As String
    Public Property VelriRenPassword() As String
        Get
            Return _VelriRenPassword
        End Get
        Set(ByVal Value As String)
            _VelriRenPassword = Value
        End Set
    End Property

    Private _VelriRenPublicAPIKey As String
    Public Property VelriRenPublicAPIKey() As String
        Get
            Return _VelriRenPublicAPIKey
        End Get
        Set(ByVal Value As String)
            _VelriRenPublicAPIKey = Value
        End Set
    End Property

    Private _VelriRenPrivateAPIKey As String
    Public Property VelriRenPrivateAPIKey() As String
        Get
            Return _VelriRenPrivateAPIKey
        End Get
        Set(ByVal Value As String)
            _VelriRenPrivateAPIKey = Value
        End Set
    End Property

    Private _VelriRenAPIVersion As String
    Public Property VelriRenAPIVersion() As String
        Get
            Return _VelriRenAPIVersion
        End Get
        Set(ByVal Value As String)
            _VelriRenAPIVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' The initializer does not run the setter, so a new instance leaves log4net as it was until
    ''' IsLoggingEnabled is assigned.
    ''' </summary>
    Private _IsLoggingEnabled As Boolean = False
    Public Property IsLoggingEnabled() As Boolean
        Get
            Return _IsLoggingEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' The field is stored before reconfiguring, so the branch below reads the new value;
            ' assigning the same value again still reloads the configuration file.
            _IsLoggingEnabled = Value
            'Change log level depending on setting in the config
            Dim log As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
            If _IsLoggingEnabled Then
                log.Debug("Switching to debug logging...")
                ' A FileInfo built from a bare file name resolves against the process's current
                ' directory, not the assembly folder; ConfigureAndWatch also keeps watching that
                ' file and reapplies it when it changes.
                log4net.Config.XmlConfigurator.ConfigureAndWatch(New System.IO.FileInfo("log4net.Debug.xml"))
                log.Info("Switched to debug logging.")
            Else
                log.Debug("Switching to normal logging...")
                ' Same call with the normal file; whichever branch ran last decides the active
                ' configuration, since each call replaces the one loaded before it.
                log4net.Config.XmlConfigurator.ConfigureAndWatch(New System.IO.FileInfo("log4net.Normal.xml"))
                log.Info("Switched to normal logging.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of IsLoggingEnabled; assigning it has no side effect and does not touch log4net.
    ''' </summary>
    Private _IsJSONLoggingEnabled As Boolean = False
    Public Property IsJSONLoggingEnabled() As Boolean
        Get
            Return _IsJSONLoggingEnabled
        End Get
        Set(ByVal Value As Boolean)
            _IsJSONLoggingEnabled = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The m_ fields from here on sit outside the regions but behave the same way, as plain storage
    ''' with no checks; this Integer id is separate from the String AccountRightLiveCompanyFileId
    ''' below.
    ''' </summary>
    Private m_CompanyFileId As Integer
    Public Property CompanyFileId() As Integer
        Get
            Return m_CompanyFileId
        End Get
        Set(ByVal value As Integer)
            m_CompanyFileId = value
        End Set
    End Property

    Private m_CompanyName As String
    ''' <summary>
    ''' Stored separately from the company ids; nothing here derives the name from CompanyFileId or
    ''' SelectedCompanyID.
    ''' </summary>
    Public Property CompanyName() As String
        Get
            Return m_CompanyName
        End Get
        Set(ByVal value As String)
            m_CompanyName = value
        End Set
    End Property

    Private m_CompanyID As String
    ''' <summary>
    ''' The selected company is stored in m_CompanyID, separate from VelriRenCompanyID.
    ''' </summary>
    Public Property SelectedCompanyID() As String
        Get
            Return m_CompanyID
        End Get
        Set(ByVal value As String)
            m_CompanyID = value
        End Set
    End Property

    Private m_MyobCompanyFilePath As String
    ''' <summary>
    ''' Paths are kept as given; no existence check or normalization happens here.
    ''' </summary>
    Public Property MyobCompanyFilePath() As String
        Get
            Return m_MyobCompanyFilePath
        End Get
        Set(ByVal value As String)
            m_MyobCompanyFilePath = value
        End Set
    End Property

    Private m_MyobApplicationPath As String
    Public Property MyobApplicationPath() As String
        Get
            Return m_MyobApplicationPath
        End Get
        Set(ByVal value As String)
            m_MyobApplicationPath = value
        End Set
    End Property

    Private m_MyobVersionLive As Integer
    ''' <summary>
    ''' The property name MyobLiveVersion differs from its field m_MyobVersionLive, so search for
    ''' both when tracing; it starts at 0.
    ''' </summary>
    Public Property MyobLiveVersion() As Integer
        Get
            Return m_MyobVersionLive
        End Get
        Set(ByVal value As Integer)
            m_MyobVersionLive = value
        End Set
    End Property

    Private m_MyobLiveUsername As String
    Public Property MyobLiveUsername() As String
        Get
            Return m_MyobLiveUsername
        End Get
        Set(ByVal value As String)
            m_MyobLiveUsername = value
        End Set
    End Property

    Private m_MyobLivePassword As String
    Public Property MyobLivePassword() As String
        Get
            Return m_MyobLivePassword
        End Get
        Set(ByVal value As String)
            m_MyobLivePassword = value
        End Set
    End Property

    Private m_Scheme As String
    ''' <summary>
    ''' Scheme, LibraryServer and LibraryServerPort are three separate strings; nothing here joins
    ''' them, and the port is text, so any parsing falls to whoever reads it.
    ''' </summary>
    Public Property Scheme() As String
        Get
            Return m_Scheme
        End Get
        Set(ByVal value As String)
            m_Scheme = value
        End Set
    End Property

    Private m_LibraryServer As String
    Public Property LibraryServer() As String
        Get
            Return m_LibraryServer
        End Get
        Set(ByVal value As String)
            m_LibraryServer = value
        End Set
    End Property

    Private m_LibraryServerPort As String
    Public Property LibraryServerPort() As String
        Get
            Return m_LibraryServerPort
        End Get
        Set(ByVal value As String)
            m_LibraryServerPort = value
        End Set
    End Property

    Private m_AccountRightLiveCompanyFileId As String
    Public Property AccountRightLiveCompanyFileId() As String
        Get
            Return m_AccountRightLiveCompanyFileId
        End Get
        Set(ByVal value As String)
            m_AccountRightLiveCompanyFileId = value
        End Set
    End Property

    Private m_UsingCloud As Boolean
    ''' <summary>
    ''' A stored flag only; it is not switched by whether the cloud token fields are filled.
    ''' </summary>
    Public Property UsingCloud() As Boolean
        Get
            Return m_UsingCloud
        End Get
        Set(ByVal value As Boolean)
            m_UsingCloud = value
        End Set
    End Property

    Private m_CloudAccessToken As String

    ''' <summary>
    ''' The token fields are set independently, so nothing here keeps the access token, refresh
    ''' token, scope and type consistent with each other.
    ''' </summary>
    Public Property CloudAccessToken() As String
        Get
            Return m_CloudAccessToken
        End Get
        Set(ByVal value As String)
            m_CloudAccessToken = value
        End Set
    End Property

    Private m_CloudTokenExpiresIn As Integer
    ''' <summary>
    ''' Starts at 0, and no code here relates it to CloudTokenReceivedTime.
    ''' </summary>
    Public Property CloudTokenExpiresIn() As Integer
        Get
            Return m_CloudTokenExpiresIn
        End Get
        Set(ByVal value As Integer)
            m_CloudTokenExpiresIn = value
        End Set
    End Property

    Private m_CloudTokenHasExpired As Boolean
    ''' <summary>
    ''' Stored, not computed: it is never derived from CloudTokenExpiresIn and
    ''' CloudTokenReceivedTime, so it changes only when a caller assigns it.
    ''' </summary>
    Public Property CloudTokenHasExpired() As Boolean
        Get
            Return m_CloudTokenHasExpired
        End Get
        Set(ByVal value As Boolean)
            m_CloudTokenHasExpired = value
        End Set
    End Property

    Private m_CloudTokenReceivedTime As String
    ''' <summary>
    ''' Held as a String rather than a Date, so any time arithmetic needs parsing first, and the
    ''' format is whatever the assigning code wrote.
    ''' </summary>
    Public Property CloudTokenReceivedTime() As String
        Get
            Return m_CloudTokenReceivedTime
        End Get
        Set(ByVal value As String)
            m_CloudTokenReceivedTime = value
        End Set
    End Property

    Private m_CloudRefreshToken As String
    Public Property CloudRefreshToken() As String
        Get
            Return m_CloudRefreshToken
        End Get
        Set(ByVal value As String)
            m_CloudRefreshToken = value
        End Set
    End Property
    Private m_CloudTokenScope As String
    Public Property CloudTokenScope() As String
        Get
            Return m_CloudTokenScope
        End Get
        Set(ByVal value As String)
            m_CloudTokenScope = value
        End Set
    End Property
    Private m_CloudTokenType As String
    Public Property CloudTokenType() As String
        Get
            Return m_CloudTokenType
        End Get
        Set(ByVal value As String)
            m_CloudTokenType = value
        End Set
    End Property

    Private m_TimerRunInterval As Integer
    ''' <summary>
    ''' Integer with no range check; zero or negative values are kept, and a fresh instance holds 0.
    ''' </summary>
    Public Property TimerRunInterval() As Integer
        Get
            Return m_TimerRunInterval
        End Get
        Set(ByVal value As Integer)
            m_TimerRunInterval = value
        End Set
    End Property

    Private m_TimerEmailCheck As Boolean
    ''' <summary>
    ''' Defaults to False and is stored apart from the email fields below; setting it does not
    ''' require those to be filled.
    ''' </summary>
    Public Property TimerEmailCheck() As Boolean
        Get
            Return m_TimerEmailCheck
        End Get
        Set(ByVal value As Boolean)
            m_TimerEmailCheck = value
        End Set
    End Property

    Private m_EmailSMTP As String
    ''' <summary>
    ''' The email fields are independent strings with no address or host validation here.
    ''' </summary>
    Public Property EmailSMTP() As String
        Get
            Return m_EmailSMTP
        End Get
        Set(ByVal value As String)
            m_EmailSMTP = value
        End Set
    End Property

    Private m_EmailUsername As String
    Public Property EmailUsername() As String
        Get
            Return m_EmailUsername
        End Get
        Set(ByVal value As String)
            m_EmailUsername = value
        End Set
    End Property

    Private m_EmailPassword As String
    Public Property EmailPassword() As String
        Get
            Return m_EmailPassword
        End Get
        Set(ByVal value As String)
            m_EmailPassword = value
        End Set
    End Property

    Private m_EmailFromEmail As String
    Public Property EmailFromEmail() As String
        Get
            Return m_EmailFromEmail
        End Get
        Set(ByVal value As String)
            m_EmailFromEmail = value
        End Set
    End Property

    Private m_EmailFromName As String
    Public Property EmailFromName() As String
        Get
            Return m_EmailFromName
        End Get
        Set(ByVal value As String)
            m_EmailFromName = value
        End Set
    End Property

    Private m_EmailToEmail As String
    Public Property EmailToEmail() As String
        Get
            Return m_EmailToEmail
        End Get
        Set(ByVal value As String)
            m_EmailToEmail = value
        End Set
    End Property

    Private m_EmailToName As String
    Public Property EmailToName() As String
        Get
            Return m_EmailToName
        End Get
        Set(ByVal value As String)
            m_EmailToName = value
        End Set
    End Property

    Private m_EmailTemplate As String
    ''' <summary>
    ''' EmailTemplate and EmailSubject are stored verbatim; no placeholders are substituted in this
    ''' class.
    ''' </summary>
    Public Property EmailTemplate() As String
        Get
            Return m_EmailTemplate
        End Get
        Set(ByVal value As String)
            m_EmailTemplate = value
        End Set
    End Property

    Private m_EmailSubject As String
    Public Property EmailSubject() As String
        Get
            Return m_EmailSubject
        End Get
        Set(ByVal value As String)
            m_EmailSubject = value
        End Set
    End Property

    Private m_EmailPort As String
    ''' <summary>
    ''' Text like LibraryServerPort, so it is not checked as a number here; converting it falls to
    ''' whoever reads it.
    ''' </summary>
    Public Property EmailPort() As String
        Get
            Return m_EmailPort
        End Get
        Set(ByVal value As String)
            m_EmailPort = value
        End Set
    End Property

End Class
