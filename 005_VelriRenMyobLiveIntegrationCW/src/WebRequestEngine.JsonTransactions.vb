Imports Microsoft.VisualBasic
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class WebRequestEngine

    ''' <summary>
    ''' Every class here is nested in WebRequestEngine, so code outside it names them as
    ''' WebRequestEngine._taxlevels and so on. All four fields are text, so taxRate comes in as a
    ''' string such as "0.00" and must be parsed before any arithmetic. Parse it with the invariant
    ''' culture, because under a culture whose decimal mark is a comma the same text can be misread.
    ''' With no JsonProperty attributes, each JSON key is exactly the property name.
    ''' </summary>
    Public Class _taxlevels
        ' <item>
        '    <taxRate>0.00</taxRate>
        '    <taxCodeXref> CW : ONTARIO : HST </taxCodeXref>         
        '    <!-- Identifier on VAT Out/VAT In records -->
        '    <agencyXref>AR : 20000 - 00002 </agencyXref>
        '    <!-- Minimum str to define a tax level -->
        '    <taxLevel>State</taxLevel>
        ' </item>

        Property taxRate As String
        ''' <summary>
        ''' The text is kept exactly as received. Nothing in this class trims the spaces that the
        ''' sample shows around the colons.
        ''' </summary>
        Property taxCodeXref As String
        Property agencyXref As String
        Property taxLevel As String
    End Class


    ''' <summary>
    ''' Both id and identifier are plain text. Nothing in this class enforces that one of them is
    ''' set on input.
    ''' </summary>
    Public Class _item
        'If input, item id or identifier is used (one is required in input transaction)
        ' If output, id, descr are all included as return values
        ' If input, item class will override need to include samples within transaction detail as items will provide
        Property id As String
        Property identifier As String
        'All other item values are output only
        Property serializedFlag As String
        ''' <summary>
        ''' This property has the same name as its type. With no JsonProperty attribute it is
        ''' serialized under the key "_info", underscore included, so renaming it changes the JSON
        ''' name.
        ''' </summary>
        Property _info As _info
    End Class


    Public Class _product
        ' Output only
        'Q: Do we need the product id or just the description?
        ' Depends on ranking:descr=50, id = none, atype=product
        Property id As String
        Property description As String
        ''' <summary>
        ''' Serialized under "_info" as well, the same key used on _item.
        ''' </summary>
        Property _info As _info
    End Class

    ''' <summary>
    ''' Every field is text, including total and documentDate, so any amount or date check has to
    ''' parse first.
    ''' </summary>
    Public Class _glexportexpenseoffset
        'Only used for GL export, correpsonds to GL export line item
        Property id As String
        Property documentDate As String
        Property documentType As String
        Property accountNumber As String
        Property glTypeId As String
        Property glClass As String
        ''' <summary>
        ''' A nested reference object. It is written as a JSON object, or as null when it is
        ''' Nothing.
        ''' </summary>
        Property member As _memberref
        Property memo As String
        Property description As String
        Property total As String
    End Class
    ''' <summary>
    ''' Customer data carried with a transaction. The tax fields come in sets for state, county,
    ''' city, country and composite, each with an xref, a rate and an agency xref, and all of them
    ''' are text.
    ''' </summary>
    Public Class _customer
        ' Desc: This item is required only if terms data from the criteria section is not passed
        ' Default: The default for this calculated based on app config fetched from a table in SQL DB.
        Property company As _companyreference

        ' Type of Company. Optional. Determines if the Contact element should be populated.
        ' Default : In case no company type is provided as an input, it is resolved using the input company ID/Identifier.
        ' For input company IDs not present in the integration, and whose company type is not provided as an input, this node is left blank and not resolved.
        Property companyType As _companytype

        ' Desc:  Parent company contact information.
        ' Condition: Should be populated only for transaction input, if the input companyType = 1,2, or unspecified(resolved to a company type 1 or 2), otherwise, this node is should not be populated.
        ' Default : If the input contact details are not provided and the resolved company type is 1 or 2, the contact element is populated with the company contact, unless specified otherwise.
        Property contact As _contactref

        Property site As _site
        Property accountNumber As String

        ' Desc: Code that identifies billing terms.
        ' Condition: Should be populated only for customer input, and if the terms criteria object is not populated.
        ' Ranking: id=50, identifier=25,
        Property billingTerms As _billingterm

        ' Desc: Billing terms CW App configuration value.
        ' Condition: Should be populated only for customer input, and if the terms criteria object is not populated.
        ' Default : Default for this element is fetched from the config currently set from an entry on SQL table. This is the billing terms value used if none is provided as input.
        Property billingTermsXref As String

        ' Desc: Terms code description used for tax clearance. It signifds the period after which payment is due.
        ' Condition: Should be populated only for customer input, and if neither terms node nor the criteria code is populated.
        ' Default: Default value is 0. This is used as the value for due days if none is provided as an input.
        Property dueDays As String
        ''' <summary>
        ''' This flag is held as text, not Boolean. A JSON true or false arrives as a string, so
        ''' compare it as text without regard to case.
        ''' </summary>
        Property taxable As String

        'MYOB Response
        'Optional

        'Used to populate Tax note of Transaction
        'Default value assigned from value set in Tax Rate table if no input is passed
        'If MYOB response does not have value, No record will be createdRanking: Tax rate= 75, Tax Code= 50


        'In Tax Detail line if  value is not passed in input, Value of Tax note from Corresponding header is passed
        Property taxCode As _taxcode

        ' Desc: Currency reference object
        ' Condition: For customer and transaction object, if home currency is not populated, then this object should be populated.
        Property currency As _currency

        ' Desc: Tax cross-reference.
        ' Condition: Populated for customer input only. CW App config stored in SQL table
        ' Default: This is the tax xref used if none is provided as input.
        Property stateTaxXref As String
        ''' <summary>
        ''' This follows the stateTaxXref pattern: one xref per tax level, each matched by a rate
        ''' and an agency xref further down.
        ''' </summary>
        Property countyTaxXref As String
        Property cityTaxXref As String
        Property countryTaxXref As String

        ' Desc: Tax code xref which should be used to create the transaction if input record has tax group set to true and does not correspond to a single tax code.
        ' Condition: Populated for customer input if app config poieVATIntegration is false for the integration.
        ' Default: This is the composite tax xref which should be used if no EDC code is provided as input. CW App config
        Property compositeTaxXref As String

        ' Default: 0
        ' Desc: State tax rate.
        ' Condition: Populated for customer input if app config poieVATIntegration is True for the integration.
        Property stateTaxRate As String

        ' Default: 0
        ' Desc: County tax rate
        ' Condition: Populated for customer input if app config poieVATIntegration is True for the integration.
        Property countyTaxRate As String

        ' Default: 0
        ' Desc: City tax rate
        ' Condition: Populated for customer input if app config poieVATIntegration is True for the integration.
        Property cityTaxRate As String

        ' Default: 0
        ' Desc: Country taxrate
        ' Condition: Populated for customer input if app config poieVATIntegration is True for an integration.
        Property countryTaxRate As String

        ' Default: 0
        ' Desc:  Composite tax rate
        ' Condition: Populated for customer input if app config poieVATIntegration  is set for an integration.
        Property compositeTaxRate As String

        'Desc:  Individuals tax CW group tax rate (Total)
        'Ranking: EDC = 50, Tax Code = 25 
        'If taxableFlag on detail line is FALSE , triggers creation of transaction with no tax group (No default given for taxgroup- tax path handles group)
        Property taxGroupRate As String

        ' Desc: Only used for CW input of the MYOB agency code in output. Agency codes can be of various types depending on the country, prinicipal agency, state agency, county agency, city agency. This Tax Agency Xref is not used for processing of the transaction and only used for VAT principal agency transaction.
        ' Condition: This should be populated for VAT transaction input only
        ' Default: This is the tax agency xref used if none is provided as input.
        Property taxAgencyXref As String

        ' Desc:  The principal agency and a state agency are the two agency codes (not Cross-referenced codes) used in case of the VAT. Thus, this is required at the transaction level.
        ' Condition: Populated for customer input only if app config poieVATIntegration is set to True.
        ' Default: This is the state tax agency xref used if none is provided as input.
        Property stateTaxAgencyXref As String

        ' Desc: County agency xref.
        ' Condition: Populated for customer input only if app config poieVATIntegration is set to True.
        Property countyTaxAgencyXref As String

        ' Desc: City agency xref.
        ' Condition: Populated for customer input only if app config poieVATIntegration is set to True.
        Property cityTaxAgencyXref As String

        ' Desc: : TCountry agency xref.
        ' Condition: Populated for customer input only if app config poieVATIntegration is set to True.

        Property countryTaxAgencyXref As String

        ' Desc: Composite agency xref.
        ' Condition: Populated for customer input only if app config poieVATIntegration is set to TRUE for an integration.
        Property compositeTaxAgencyXref As String

        ' Desc: : hest level xrefs from CW in order from lowest to highest
        ' Condition: Populated at instance level and used for split tax
        Property taxLevels As List(Of _taxlevels)

    End Class



    'NOTE JSON attributes must be all lowercase  [JsonProperty("criteria")] - se I changed all UPPERCASE, .Net familiar get _ prefix on vars

    Partial Public Class _transaction
        'Desc:  Required for GL update and Application. 
        ''Ranking: ID= 100, Customer Input and CW no payment = 100, Payment and customer payment = 100
        Property id As String

        'Desc:  Transaction GL class  
        'Condition: Populated for GL update or transaction application only.
        'Ranking: Detail - doc type=75, GL O/S=25
        Property glClass As String

        ' Desc: GL journal for transactions.
        ' Condition: Should be populated when GL journals are being classes or integrated.
        ' Validation: Mandatory before GL Export.
        Property glTypeId As String


        ' Desc: Required for export of transactions, used to assign the same posting date within MYOB or QB import files.
        ' Default: : Value is set to the same as the last date for the period being closed during the posting to MYOB or during GL export.
        Property documentDate As String


        'MYOB Custom Invoice Numbers
        'Evaluate ability to use separate Number series. Potentially two ref links
        'Does not need to match CW SLIP numbers
        'Possible future use, transactions created based on MYOB statement. Can store 1234 series with PO number as MYOB number

        ' Transaction number
        ' Default: This value is same as detail GL item memo for GL integration
        Property documentNumber As String

        ' Transaction type
        ' Condition: For payment in advance, this element is set to Customer payment or Sub contractor payment
        Property documentType As String

        ' Transaction memo. 
        ' Only filled on PE
        Property memo As String
        Property description As String

        ' Attention line
        Property attention As String
        Property salesTerritory As String


        ' Desc: Parent customer reference object.
        ' Condition: Should be populated unless Id and Identifier are populated.
        Property company As _companyreference

        ' Desc: Parent customer type. 
        '  Default: For input customer ids not present in the integration, and whose customer type is not provided as an input, this element is left blank and not resolved.  
        Property companyType As _companytype

        ' Desc: Parent company account number at integration
        ' Condition: Only provided on output.
        Property companyAccountNumber As String
        'Desc: Not needed for site (MYOB) When Integration type is GP, this is used for database currently
        Property site As _site

        'Desc:  ref to payment terms
        'Condition: Only populated for customer and should not be populated for PE MISC , Tax rules : The id of this element should be same as mapped to the Id used in MYOB, whether user defined or input from CW.
        Property billingTerms As _billingterm

        ''' <summary>
        ''' Holds the same meaning as on _customer. Both the reference object and the xref string
        ''' can be set at once, and this class does not choose between them.
        ''' </summary>
        Property billingTermsXref As String

        ' Desc: Due Days in payment terms description.
        ' Indicates numbers of days after which payment is due. 
        Property dueDays As String

        ' Desc: Transaction due date.
        ' Required by MYOB 
        Property dueDate As String

        ' Desc: Flag to indicate if Transaction are to be set up for sending by e-mail. 
        Property emailDeliveryFlag As String

        ' Desc: Flag to indicate if Should the Transaction document be printed. 
        ' Default: True
        Property printDeliveryFlag As String
        'Agreement where full payment has to be made in advance before goods are available like internet domain renewal, advertising etc. 
        Property agreementPrePaymentFlag As String
        'At gateway level this will be the GLASSOC, UNLESS populated
        ' For PE busrecid
        Property accountNumber As String
        Property billingType As String

        'For Invoice or Credit Memos, this should map to the GL Entry Ids from InvoiceItems or CreditItems returned by the Customer XML API, seperated by a semicolon. 
        'This will cause GL entry information of each detail item to map to corresponding GL entry in CW.
        ' For Payments, this should map to the TripSheetItem GL Entry Ids from a TripSheet returned by the Tripsheet XML API, prefixed by TS,separated by a semicolon. 
        'This will cause GL entry information of each detail item to map to corresponding GL entry in CW.
        'This should map to the io_type, io_id and io_item fields from GL Entries, separated by a tilde. All GL Entries CANNOT separated by semi column 
        Property glEntryIds As String
        'only ref, not assoc
        Property purchaseOrder As _purchaseorder

        'Project ID and Identifier will be available to populate in both detail and header levels and is populated from detail level in bcw and passed as is from gw 
        Property project As _project

        'Desc:  Transaction level
        Property currency As _currency
        ''' <summary>
        ''' The total is held as text. Summing lines means parsing each one, and a missing key
        ''' leaves Nothing rather than "0".
        ''' </summary>
        Property total As String

        ' Desc: Sales rep id
        ' Value is pulled from CW company profile sales rep info and inserted at the GW.
        Property salesRepId As String
        ' Desc: Sales rep name
        ' Value is pulled from CW company profile sales rep info and inserted at the GW.
        Property salesRepName As String


        ' Desc: Flag indicating the taxable status of the detail item in the transaction (Optional).
        ' Condition: If Transaction taxable flag (input) is set to FALSE, this depicts that there is no TAX on this transaction. This flag is unavailable in the other transaction templates. All transactions being create, edited or deleted have this element.
        Property taxable As String


        'Only used at invoice or credit detail to calculate the true amount of tax
        'Leave here in the long term in case manual tax entry is needed.
        Property taxableTotal As String

        'Used when SUMTR - level of taxation will have to be where to ask
        'VAT externalID/ PIGGY for invoice and credit memo MYOB
        'Populated only at header level as a grouping marker to track split tax method needed for each type of layered tax rate
        'Must be below tax group rate to be populated, assuming tax group is defined. Example: Tax code can be populated below tax group rate
        Property taxGroupRate As String
        'System Piggyback account (for taxes) Has currency conversion issues on check payments
        Property piggyBackFlag As String

        'Desc:  Account used for taking taxes, individual tax account no longer available to enter on MYOB ui
        Property taxAccountNumber As String
        'Populated at pre-processing file 
        'By population tax amounts can be confident they are correct amounts for tax rate by type of tax (Based on currency matching PO)
        ' Rounding issue when 2 taxes applied. This should probably be "biggest tax = remainder of tax"
        'If tax code has more than 1 tax rate (such as GST Plus PST) Biggest tax should get the rounding
        'PO rep handles tax system by adding taxes until tax code is satisfied
        'MYOB STACKS CALCULATIONS. FIRST TAX'S CALC BECOMES BASE FOR SECOND TAX CALC IF SPLIT TAX. PO DOES THE SAME
        'Example: Tax code applied to sales of 1000. GST 5% = 50, PST 6% = 60 on base of 1000 OR 1050. Match PO. Use tax group. NOT 49+58.8=107.8
        Property salesTax As String
        ''' <summary>
        ''' These are per-level tax amounts, held as text beside salesTax. Parse them before
        ''' comparing their sum with it.
        ''' </summary>
        Property stateTax As String
        Property countyTax As String
        Property cityTax As String

        'Desc:  Taxable amounts associated with the salesTax element
        'Should be these amounts that correpsond to tax calculations. SuiteTax can't show splits, Each rate has it's own code
        'However we need to confirm there is only one record taxtype = sales tax
        'Each record needs separate call to MYOB
        Property taxableAmount1 As String
        ''' <summary>
        ''' Slots 2 to 5 continue from taxableAmount1. Each is separate text, so adding them up
        ''' needs a Nothing check and a parse on every slot. There is no list behind them, so
        ''' holding more amounts means adding another property.
        ''' </summary>
        Property taxableAmount2 As String        ' @BCW only transferred to new object
        Property taxableAmount3 As String
        Property taxableAmount4 As String
        Property taxableAmount5 As String

        'Desc:  Agency supplied on tax statement, a MYOB identifier is desired
        ' MYOB picks a preferred supplier, no other choice
        ' This id should be a customer card (in AR) This is a non-profit code used to identify the government agency
        ' Post not used for posting transaction  where PE/VAT etc has multiple agencies and each tax node has defined agency 
        Property taxAgencyXref As String


        'Desc: tax cross-reference.
        'Only used when tax info module is not used
        ' This xref is most likely populated on each tax amount detail line
        Property stateTaxXref As String
        ''' <summary>
        ''' At transaction level only state and county xrefs exist; city and country xrefs are found
        ''' only on _customer.
        ''' </summary>
        Property countyTaxXref As String

        'Desc:  needed to link the transaction with the correct tax code on MYOB.
        'Obsolete with MYOB
        ' Only used with tax info module at detail level
        Property taxId As String


        'Desc:
        'Only used in European nations.   Not used by MYOB
        'Only used if sales code or customer or vendor conditions requires user to input a taxcode .
        ' Need to flag check box on MYOB ui line item
        Property taxDpAppliedFlag As String

        'Desc:
        'Only used with paying 2 suppliers at once for same transaction, not used by MYOB
        Property useAvalaraFlag As String
        Property sendAvalaraTaxFlag As String

        'GP Multi-Customer ship to address
        ' Desc: Ship To Company Reference Object
        Property shipToCompany As _companyreference
        'Desc information for PE Only
        ' ShipCo Id
        Property shipCompanyAccountNumber As String
        ' @CFcustomer type
        Property shipCompanyType As _companytype
        ' @PETax Id Integration or GST/HST
        Property shipTaxId As String

        ' Desc: PO address of multi-customer ship to address that is distinct from the parent company address used for billing. 
        Property shipSite As _site
        'Select from customer contacts
        Property shipContact As String

        ' Desc:  This holds the Invoice and credit detail items.
        Property detail As List(Of _transactiondetail)

        ''' <summary>
        ''' Same element type as _customer.taxLevels, so each entry carries the same four text
        ''' fields. A list property stays Nothing unless it is set or its key is present in the
        ''' JSON, so test for Nothing before looping. An empty JSON array gives an empty list
        ''' instead.
        ''' </summary>
        Property taxLevels As List(Of _taxlevels)

    End Class


    Partial Public Class _transactiondetail
        'Detail
        'Populated to item.id in gateway
        ' First item line
        Property id As String
        ''' <summary>
        ''' The date is held as text and has no date type behind it. Comparing two dates as strings
        ''' orders them correctly only when the format starts with the year.
        ''' </summary>
        Property documentDate As String

        'Desc:  Document type enumeration is shared between every type of transaction being integrated 
        Property documentType As String

        'Desc:  Asset posting rep a dummy in PO, assing like other accounts
        'Otherwise from MISC account setup or product/item setup at sales code level
        Property accountNumber As String

        'Desc:  Could be different from the detail level on Credit Note or Invoice. Should be passed by lower nodes. Should be passed
        Property glClass As String
        Property glTypeId As String

        Property glItemId As String
        Property invoiceSummaryOption As String

        'Money in: Invoice
        'Money out: PE
        Property cost As String

        'Desc:  Unique currency ID code
        ' Uniques defined by type (Price, cost, category, subcategory...) Unlike divisions, same value for different types duplicates. For usability purposes.
        'Default - "VCAT" - Need to conform to value used by accounting package.
        ' Unique id for simplicity. Used to configure for each location. 
        'Not specific to MYOB.
        ' Ranking is lower than GL data capture. User input overrides SalesCode
        ' GL Dates used to set exchange rate
        Property salesCode As String     '25 for Payments in PE

        Property memo As String
        Property description As String
        ''' <summary>
        ''' The quantity is text, and fractional values such as "1.5" are possible, so parse it as a
        ''' decimal rather than an integer.
        ''' </summary>
        Property quantity As String

        'Desc:  Equal to GL current
        'Default value = 0.00
        ' Total amount of the transaction
        ' Match cost + memo of detail line to equal total for line
        Property total As String

        ' Given by user default to WorkIssue value = Main Company currency - Used for PE. Default in Settings PE
        ' Default to RBC GL Account (Allow selection of account)
        Property currency As _currency

        'Desc timeentry 
        'Icons appear if company level exists same as product code
        'If multiple same items then sum together details of the same item
        Property timeEntry As _time
        'Desc:
        'Available for reporting
        Property costAccountNumber As String
    End Class
End Class
