' Reads sale invoices, bills, customer payment lines, credit settlements, an employee link and
' company details from an MYOB AccountRight company file through the SDK services, and writes a
' queue of cards, items and documents back to it. Every service is built from
' ConnectionProperties, which the constructor also hands to the entity cache behind the Get and
' Exist lookups. ExportQueue handles bills, purchase orders, invoices and orders in that order.
' For each document it writes the Ready card and item rows first, copies their new UIDs into the
' document's links, then writes the document. The Export methods record failures on their result
' and mark the queue item Exported.
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports System.Web
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Contact
Imports MYOB.AccountRight.SDK.Services.GeneralLedger
Imports MYOB.AccountRight.SDK.Services.Inventory
Imports MYOB.AccountRight.SDK.Services.Purchase
Imports MYOB.AccountRight.SDK.Services.Sale
Imports System.Net
Imports System.Runtime.InteropServices
Imports log4net

''' <summary>
''' Each call builds its own SDK service object from ConnectionProperties, so between calls an
''' instance keeps only the entity cache, the logger and the private fields below.
''' </summary>
Public Class MyobNetRepository
    Public oErrorMessage As New ExportErrorMessages
    ''' <summary>
    ''' _referenceNumber and _recTag are read by MYOBInsertInventoryAdjustment as the
    ''' ReferenceNumber and Tag of its result item.
    ''' </summary>
    Private _referenceNumber As String = ""
    Private _recTag As String = ""
    Private _description As String = ""
    Private _recCount As Integer = 0
    Private _ctr As Integer = 0
    ''' <summary>
    ''' Every Get, Get...Link, Get...LinkOrDefault and Exist method of this class forwards to this
    ''' cache, which the constructor gives the same connection properties as the repository's own
    ''' services.
    ''' </summary>
    Private _entityCache As New MyobEntityCache
    Private _logger As ILog = Nothing
    ''' <summary>
    ''' Supplies the Configuration, OAuthKeyService, CompanyFile and CompanyFileCredentials passed
    ''' to every SDK call here; it is assigned only in the constructor.
    ''' </summary>
    Private Property ConnectionProperties As MyobNetConnectionProperties

    ''' <summary>
    ''' Only exposes the field; the load methods and GetCompanyDetails fetch named log4net loggers
    ''' of their own instead of using it.
    ''' </summary>
    Public Property Logger As ILog
        Get
            Return _logger
        End Get
        Set(value As ILog)
            _logger = value
        End Set
    End Property

    ''' <summary>
    ''' Must receive the connection properties before any load or export call, because every service
    ''' constructor dereferences ConnectionProperties; with Nothing, load calls fail inside their
    ''' Try and are rethrown as ApplicationException, while export calls fail before their Try.
    ''' </summary>
    Public Sub New(ByVal myobConnectionProperties As MyobNetConnectionProperties)
        ConnectionProperties = myobConnectionProperties
        _entityCache.ConnectionProperties = myobConnectionProperties
        _recCount = 0
    End Sub

    ''' <summary>
    ''' Returns the invoices whose UID is in IdList, querying 30 IDs per request and appending each
    ''' batch's matches in request order. An empty list instead returns up to 100 invoices with no
    ''' filter, and a Nothing list fails on Count inside the Try and is rethrown as
    ''' ApplicationException.
    ''' </summary>
    Public Function LoadMYOBSalesInvoice(ByVal IdList As List(Of Guid)) As List(Of Invoice)
        Dim result As List(Of Invoice) = Nothing
        Dim _itemLines As List(Of ItemInvoice) = Nothing
        Dim lst As New List(Of Invoice)
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' Sent as $top=1000 with each batch; a batch filters on at most 30 UIDs, so the limit
        ' never cuts a batch's matches short.
        Dim chunk As Integer = 1000
        Try
            ' One service object serves every batch of this call.
            Dim service As New InvoiceService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

            Dim _odataFilter As String = String.Empty
            Dim _odataLimit As String = String.Empty
            ' remaining counts the IDs still to request and offset is the start index of the next batch.
            ' Example with 75 IDs: the batches cover indexes 0-29, 30-59 and 60-74, and remaining
            ' goes 75, 45, 15, -15. The loop stops once remaining drops to zero or below.
            Dim remaining As Integer = IdList.Count
            Dim offset As Integer = 0
            Dim batchSize As Integer = 0
            ' Caps the OR terms per query so each $filter, and the request it travels in, stays
            ' bounded in length regardless of how many IDs the caller passes.
            Dim maxIdsPerRequest As Integer = 30
            ' Only a non-empty list is batched; the Else branch below handles Count = 0.
            If (remaining > 0) Then
                While remaining > 0
                    ' Every pass but the last takes a full 30; the last takes what is left, e.g.
                    ' 15 of 75.
                    batchSize = Math.Min(remaining, maxIdsPerRequest)
                    ' Before each pass remaining equals IdList.Count minus offset, so offset plus
                    ' batchSize never runs past the end of the list.
                    Dim range As Guid() = IdList.GetRange(offset, batchSize).ToArray()
                    ' Two IDs a and b give "(UID eq guid'a') or (UID eq guid'b')", so one request
                    ' returns the invoices matching any ID of the batch.
                    _odataFilter = String.Join(" or ", range.Select(Function(i) $"(UID eq guid'{i}')").ToArray())
                    log.Info($" filter {_odataFilter}")
                    ' The query joins the limit and the filter with an ampersand, as two OData
                    ' options in one query string.
                    _odataLimit = $"$top={chunk}&$filter={_odataFilter}"
                    ' The matches of this batch become a new list that is appended to lst below,
                    ' so results keep batch order.
                    result = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()

                    lst.AddRange(result)
                    log.Info($" _res range added {lst.Count.ToString}")
                    offset = offset + batchSize
                    ' This subtracts maxIdsPerRequest, not batchSize. It only changes the
                    ' final, shorter pass, where remaining goes negative and the loop ends.
                    remaining = remaining - maxIdsPerRequest
                    ' Logs offset as s and remaining as e; with 75 IDs the three passes log s: 30
                    ' e: 45, s: 60 e: 15 and s: 75 e: -15.
                    log.Info($" _Inc var vals s: {offset} e: {remaining}")
                End While
            Else
                ' With no IDs there is no filter, so the caller receives the first 100 invoices
                ' the service returns rather than an empty list.
                _odataLimit = "$top=100"
                ' Replaces lst rather than appending, which is harmless because nothing was added
                ' before this branch.
                lst = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()
            End If
        Catch ex As Exception
            ' ex is kept as the inner exception, with its stack trace.
            Throw New ApplicationException(String.Format("Unable to fetch the list of Invoices from MYOB: {0},  This is usually caused by a connection issue with MYOB,  Please try again in 5 minutes,  if error continues contact Contoso support.", ex.Message), ex)
        End Try

        Return lst
    End Function

    ''' <summary>
    ''' Same batching as the UID overload, but matches invoices on their Number, so a number shared
    ''' by several invoices returns each of them.
    ''' </summary>
    Public Function LoadMYOBSalesInvoice(ByVal IdList As List(Of String)) As List(Of Invoice)
        Dim result As List(Of Invoice) = Nothing
        Dim _itemLines As List(Of ItemInvoice) = Nothing
        Dim lst As New List(Of Invoice)
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        Dim chunk As Integer = 1000
        Try
            Dim service As New InvoiceService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

            Dim _odataFilter As String = String.Empty
            Dim _odataLimit As String = String.Empty
            Dim remaining As Integer = IdList.Count
            Dim offset As Integer = 0
            Dim batchSize As Integer = 0
            Dim maxIdsPerRequest As Integer = 30
            If (remaining > 0) Then
                While remaining > 0
                    batchSize = Math.Min(remaining, maxIdsPerRequest)
                    Dim range As String() = IdList.GetRange(offset, batchSize).ToArray()
                    ' An ID is placed between single quotes exactly as given; two numbers x and y
                    ' give "(Number eq 'x') or (Number eq 'y')".
                    _odataFilter = String.Join(" or ", range.Select(Function(i) $"(Number eq '{i}')").ToArray())
                    log.Info($" filter {_odataFilter}")
                    _odataLimit = $"$top={chunk}&$filter={_odataFilter}"
                    result = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()

                    lst.AddRange(result)
                    log.Info($" _res range added {lst.Count.ToString}")
                    offset = offset + batchSize
                    remaining = remaining - maxIdsPerRequest
                    log.Info($" _Inc var vals s: {offset} e: {remaining}")
                End While
            Else
                ' As in the UID overload, an empty list returns up to 100 unfiltered invoices.
                _odataLimit = "$top=100"

                lst = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()
            End If
        Catch ex As Exception
            ' The original exception stays attached as the inner exception for callers that need
            ' the SDK detail.
            Throw New ApplicationException(String.Format("Unable to fetch the list of Invoices from MYOB: {0}", ex.Message), ex)
        End Try

        Return lst
    End Function

    ''' <summary>
    ''' Reads Bill records through BillService, matching them on Number in batches of 30, with the
    ''' same empty-list fallback to 100 unfiltered bills.
    ''' </summary>
    Public Function LoadMYOBPurchaseOrder(ByVal IdList As List(Of String)) As List(Of Bill)
        Dim result As List(Of Bill) = Nothing
        Dim lst As New List(Of Bill)
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        Dim chunk As Integer = 1000
        Try
            ' BillService returns the Bill base type, so item and service bills both come back
            ' through this one query.
            Dim service As New BillService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
            Dim _odataFilter As String = String.Empty
            Dim _odataLimit As String = String.Empty
            Dim remaining As Integer = IdList.Count
            Dim offset As Integer = 0
            Dim batchSize As Integer = 0
            Dim maxIdsPerRequest As Integer = 30
            If (remaining > 0) Then
                While remaining > 0
                    batchSize = Math.Min(remaining, maxIdsPerRequest)
                    Dim range As String() = IdList.GetRange(offset, batchSize).ToArray()
                    ' Bills are matched on Number only, so bills from different suppliers that
                    ' share a number are all returned.
                    _odataFilter = String.Join(" or ", range.Select(Function(i) $"(Number eq '{i}')").ToArray())
                    log.Info($" filter {_odataFilter}")
                    _odataLimit = $"$top={chunk}&$filter={_odataFilter}"
                    result = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()

                    lst.AddRange(result)
                    log.Info($" _res range added {lst.Count.ToString}")
                    offset = offset + batchSize
                    remaining = remaining - maxIdsPerRequest
                    log.Info($" _Inc var vals s: {offset} e: {remaining}")
                End While
            Else
                _odataLimit = "$top=100"
                lst = service.GetRange(ConnectionProperties.CompanyFile, _odataLimit, ConnectionProperties.CompanyFileCredentials).Items.ToList()
            End If
        Catch ex As Exception
            Throw New ApplicationException(String.Format("Unable to fetch the list of Invoices from MYOB: {0}", ex.Message), ex)
        End Try

        Return lst
    End Function

    ''' <summary>
    ''' Pages customer payments whose Date lies between the two bounds, both inclusive, 1000 per
    ''' request via $skip, then flattens every payment's Invoices into one list of lines. Only the
    ''' date part of each bound is sent, formatted yyyy-MM-dd.
    ''' </summary>
    Public Function LoadMyobCustomerPaymentLines(ByVal _transactionDateFrom As Date, ByVal _transactionDateTo As Date) As List(Of CustomerPaymentLine)
        Dim result As List(Of CustomerPayment) = Nothing
        Dim result1 As List(Of CustomerPayment) = Nothing
        Dim lines = New List(Of CustomerPaymentLine)()

        Try
            Dim service As New CustomerPaymentService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
            ' numOfExisting counts the payments fetched so far and becomes the next $skip.
            Dim numOfExisting As Integer = 0
            Dim chunk As Integer = 1000
            ' Runs until a page comes back shorter than 1000: 2350 payments are read as 1000, 1000
            ' and 350 with skips 0, 1000 and 2000, while exactly 2000 needs a third request that
            ' returns none.
            Do While chunk = 1000
                ' The skip value is concatenated into the format string before String.Format runs,
                ' leaving {0} and {1} as the two date slots.
                Dim odataQuery As String = String.Format("$filter=Date ge DateTime'{0}' and Date le DateTime'{1}'&$top=1000&$skip=" & numOfExisting, _transactionDateFrom.ToString("yyyy-MM-dd"), _transactionDateTo.ToString("yyyy-MM-dd"))
                result = service.GetRange(ConnectionProperties.CompanyFile, odataQuery, ConnectionProperties.CompanyFileCredentials).Items.ToList()
                numOfExisting = numOfExisting + result.Count
                ' chunk takes the page size so the loop condition sees whether this page was full.
                chunk = result.Count
                ' The first page's list becomes the accumulator and later pages are appended to
                ' it.
                If (result1 Is Nothing) Then
                    result1 = result
                Else
                    result1.AddRange(result)
                End If
            Loop

            If result1 IsNot Nothing Then
                For Each payment As CustomerPayment In result1
                    ' A payment whose Invoices is Nothing adds no lines instead of failing
                    ' AddRange.
                    If (payment.Invoices IsNot Nothing) Then
                        lines.AddRange(payment.Invoices)
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure, including one in the middle of paging, discards the pages already read
            ' and surfaces only as this ApplicationException.
            Throw New ApplicationException(String.Format("Unable to fetch the list of Customer Payment Lines from MYOB: {0}", ex.Message), ex)
        End Try

        Return lines
    End Function

    ''' <summary>
    ''' Returns credit settlements dated between the two dates, both ends inclusive. Settlements
    ''' are read in pages of 1000 using $skip.
    ''' </summary>
    Public Function LoadMYOBCreditSettlement(ByVal _transactionDateFrom As Date, ByVal _transactionDateTo As Date) As List(Of CreditSettlement)
        Dim result As List(Of CreditSettlement) = Nothing
        Dim creditsettlements As New List(Of CreditSettlement)
        Dim _logger As ILog
        _logger = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        Try
            Dim service As New CreditSettlementService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
            Dim numOfExisting As Integer = 0
            Dim chunk As Integer = 1000
            ' Starting from an empty list lets every page, including the first, be appended the
            ' same way.
            result = New List(Of CreditSettlement)
            Do While chunk = 1000
                ' Same inclusive date filter and $skip paging as LoadMyobCustomerPaymentLines.
                Dim odataQuery = String.Format("$filter=Date ge DateTime'{0}' and Date le DateTime'{1}'&$top=1000&$skip=" & numOfExisting, _transactionDateFrom.ToString("yyyy-MM-dd"), _transactionDateTo.ToString("yyyy-MM-dd"))
                Dim page As List(Of CreditSettlement) = service.GetRange(ConnectionProperties.CompanyFile, odataQuery, ConnectionProperties.CompanyFileCredentials).Items.ToList()
                numOfExisting = numOfExisting + page.Count
                ' A page shorter than 1000 ends the loop; an empty page after an exact multiple of
                ' 1000 ends it too.
                chunk = page.Count
                result.AddRange(page)
            Loop
            If result IsNot Nothing Then
                ' lines here is one settlement, and its Lines property holds that settlement's
                ' lines.
                For Each lines As CreditSettlement In result
                    ' A settlement whose Lines is Nothing is never added.
                    If lines.Lines IsNot Nothing Then
                        For Each item As CreditSettlementLine In lines.Lines
                            ' A settlement is added once if it has any Invoice-type line, and
                            ' one with none is left out.
                            If (item.Type = CreditSettlementLineType.Invoice) Then
                                creditsettlements.Add(lines)
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
            ' Written only after fetching and filtering both succeed, since a failure goes
            ' straight to the Catch.
            _logger.Info("Fetching Credits...")
        Catch ex As Exception
            Throw New ApplicationException(String.Format("Unable to fetch the list of Credit Settlements from MYOB: {0}", ex.Message), ex)
        End Try

        Return creditsettlements
    End Function

    ''' <summary>
    ''' Fetches employees with no query and builds a link from the first one returned, or returns
    ''' Nothing when the service returns none; fetch failures are rethrown as ApplicationException.
    ''' </summary>
    Public Function GetEmployeeLink() As EmployeeLink
        Dim _managerLink As EmployeeLink = Nothing
        Dim mgr As Employee = Nothing
        Try
            Dim myMgrService As New EmployeeService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
            mgr = myMgrService.GetRange(ConnectionProperties.CompanyFile, Nothing, ConnectionProperties.CompanyFileCredentials).Items.ToList.FirstOrDefault
            If mgr IsNot Nothing Then
                _managerLink = New EmployeeLink
                _managerLink.DisplayID = mgr.DisplayID
                ' Name is "LastName, FirstName"; a part that is Nothing joins as an empty string,
                ' giving for example ", First".
                _managerLink.Name = mgr.LastName & ", " & mgr.FirstName
                _managerLink.UID = mgr.UID
                _managerLink.URI = mgr.URI
            End If
        Catch ex As Exception
            Throw New ApplicationException(String.Format("Unable to fetch the list of Employees from MYOB: {0}", ex.Message), ex)
        End Try

        Return _managerLink
    End Function

    Public Function GetTaxCode(ByVal _taxCode As String) As TaxCode
        ' This and the lookups below forward their key to _entityCache unchanged, so matching
        ' rules and the result for an unknown key are decided there.
        Return _entityCache.GetTaxCode(_taxCode)
    End Function

    Public Function GetCustomer(ByVal _customerID As String) As Customer
        Return _entityCache.GetCustomer(_customerID)
    End Function

    Public Function GetItem(ByVal _itemID As String) As Item
        Return _entityCache.GetItem(_itemID)
    End Function

    Public Function GetAccount(ByVal _accountCode As String) As Account
        Return _entityCache.GetAccount(_accountCode)
    End Function

    Public Function GetCategory(ByVal _categoryText As String) As Category
        Return _entityCache.GetCategory(_categoryText)
    End Function

    Public Function GetJob(ByVal _jobNumber As String) As Job
        Return _entityCache.GetJob(_jobNumber)
    End Function

    Public Function GetSupplier(ByVal _supplierID As String) As Supplier
        Return _entityCache.GetSupplier(_supplierID)
    End Function

    Public Function GetCustomerLink(ByVal _customerID As String) As CustomerLink
        Return _entityCache.GetCustomerLink(_customerID)
    End Function

    Public Function GetSupplierLink(ByVal _supplierID As String) As SupplierLink
        Return _entityCache.GetSupplierLink(_supplierID)
    End Function

    Public Function GetItemLink(ByVal _itemID As String) As ItemLink
        Return _entityCache.GetItemLink(_itemID)
    End Function

    Public Function GetTaxCodeLink(ByVal _taxCode As String) As TaxCodeLink
        Return _entityCache.GetTaxCodeLink(_taxCode)
    End Function

    Public Function GetAccountLink(ByVal _accountCode As String) As AccountLink
        Return _entityCache.GetAccountLink(_accountCode)
    End Function

    Public Function GetCategoryLink(ByVal _categoryText As String) As CategoryLink
        Return _entityCache.GetCategoryLink(_categoryText)
    End Function

    Public Function GetJobLink(ByVal _jobNumber As String) As JobLink
        Return _entityCache.GetJobLink(_jobNumber)
    End Function

    Public Function GetCustomerLinkOrDefault(ByVal _customerID As String) As CustomerLink
        ' The OrDefault variants differ from GetCustomerLink, GetSupplierLink and GetItemLink only
        ' in what the cache returns; the repository adds nothing.
        Return _entityCache.GetCustomerLinkOrDefault(_customerID)
    End Function

    Public Function GetSupplierLinkOrDefault(ByVal _supplierID As String) As SupplierLink
        Return _entityCache.GetSupplierLinkOrDefault(_supplierID)
    End Function

    Public Function GetItemLinkOrDefault(ByVal _itemID As String) As ItemLink
        Return _entityCache.GetItemLinkOrDefault(_itemID)
    End Function

    Public Function ExistAccount(ByVal DisplayID As String) As Boolean
        ' The Exist checks below forward to the cache as well and return its Boolean as is.
        Return _entityCache.ExistAccount(DisplayID)
    End Function

    Public Function ExistItem(ByVal Number As String) As Boolean
        Return _entityCache.ExistItem(Number)
    End Function

    Public Function ExistCustomer(ByVal DisplayID As String) As Boolean
        Return _entityCache.ExistCustomer(DisplayID)
    End Function

    Public Function ExistSupplier(ByVal DisplayID As String) As Boolean
        Return _entityCache.ExistSupplier(DisplayID)
    End Function

    Public Function ExistEmployee(ByVal DisplayID As String) As Boolean
        Return _entityCache.ExistEmployee(DisplayID)
    End Function

    Public Function ExistJob(ByVal Number As String) As Boolean
        Return _entityCache.ExistJob(Number)
    End Function

    Public Function ExistTaxCode(ByVal Code As String) As Boolean
        Return _entityCache.ExistTaxCode(Code)
    End Function

    Public Function ExistCategory(ByVal DisplayID As String) As Boolean
        Return _entityCache.ExistCategory(DisplayID)
    End Function

    Public Function ExistInvoice(ByVal DisplayID As String) As Boolean
        Return _entityCache.ExistInvoice(DisplayID)
    End Function

    ''' <summary>
    ''' Writes every queued document with the cards and items it needs, returning one flat list of
    ''' results in write order. Every Export method marks its queue item Exported even on failure,
    ''' so a card or item shared by several documents is written at most once per run and a failed
    ''' one is not retried. A document is still written when its card or item results carry errors.
    ''' </summary>
    Public Function ExportQueue(ByVal oQueue As MyobExportQueue) As ExportResult
        Dim result As New ExportResult

        'Write Item Bills
        For Each bill As MyobExportQueueItem In oQueue.Bills
            ' The queue entity is narrowed to Bill here; an entity of another type would throw
            ' InvalidCastException and end the whole export.
            Dim _entity As Bill = bill.Entity
            'Write the Supplier if necessary
            Dim resultset As New List(Of ExportResultItem)
            ' The supplier is found in the queue by DisplayID alone, so a link without a DisplayID
            ' never triggers a supplier write.
            If (Not _entity.Supplier Is Nothing AndAlso Not String.IsNullOrEmpty(_entity.Supplier.DisplayID)) Then
                Dim oSupplierItem As MyobExportQueueItem = oQueue.GetSupplier(_entity.Supplier.DisplayID)
                ' A supplier already written for an earlier document is no longer Ready and is not
                ' written again here.
                If (Not oSupplierItem Is Nothing AndAlso oSupplierItem.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                    Dim SuppItemResult As ExportResultItem = ExportSupplier(oSupplierItem)

                    ' Added to both lists: result is the run's flat output, resultset only this
                    ' bill's children.
                    result.Add(SuppItemResult)
                    resultset.Add(SuppItemResult)

                    'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                    If _entity.Supplier.UID.Equals(Guid.Empty) Then
                        _entity.Supplier.UID = SuppItemResult.UID
                    End If
                    ' Raised after the write, using the queue's current ProgressPerCent; handlers
                    ' run synchronously before the next write starts.
                    RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Supplier Card: {0} - {1}", CType(oSupplierItem.Entity, Supplier).DisplayID, CType(oSupplierItem.Entity, Supplier).CompanyName)))
                End If
            End If

            ' An exact type comparison, so only a bill whose runtime type is ItemBill has its
            ' lines scanned for items; a subclass would match neither branch below.
            If (_entity.GetType() Is GetType(ItemBill)) Then
                Dim _itemBill As ItemBill = _entity
                'write the items now
                If _itemBill.Lines IsNot Nothing Then
                    For Each itemLine As ItemBillLine In _itemBill.Lines
                        ' A line whose Item is Nothing throws here, and nothing in ExportQueue
                        ' catches it, so the whole run stops.
                        Dim oItemLine As MyobExportQueueItem = oQueue.GetItem(itemLine.Item.Number)
                        ' Items are also looked up by Number in the queue and written only while
                        ' Ready, so an item on several lines or bills is written once.
                        If (Not oItemLine Is Nothing AndAlso oItemLine.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                            Dim ItemLineResult As ExportResultItem = ExportItem(oItemLine)
                            result.Add(ItemLineResult)
                            resultset.Add(ItemLineResult)

                            'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                            If itemLine.Item.UID.Equals(Guid.Empty) Then
                                itemLine.Item.UID = ItemLineResult.UID
                            End If
                            RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Item: {0} - {1}", CType(oItemLine.Entity, Item).Number, CType(oItemLine.Entity, Item).Name)))
                        End If
                    Next
                End If
            End If

            ' The card and item writes above happen before this check, so they run even for a bill
            ' that is no longer Ready.
            If (bill.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                If _entity.GetType() Is GetType(ItemBill) Then
                    Dim BillResult As ExportResultItem = ExportItemBill(bill)
                    For Each resultitem As ExportResultItem In resultset
                        ' Points each card and item result at the bill they were written for, so
                        ' callers can group results under their document.
                        resultitem.ParentExportResultItem = BillResult
                    Next

                    result.Add(BillResult)
                ElseIf _entity.GetType() Is GetType(ServiceBill) Then
                    Dim BillResult As ExportResultItem = ExportServiceBill(bill)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = BillResult
                    Next
                    result.Add(BillResult)
                End If
                ' Raised for any Ready bill, including one whose type matched neither branch and
                ' was therefore not written.
                RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Bill: {0}", CType(bill.Entity, Bill).Number)))
            End If
        Next

        'Write Purchase Orders
        For Each po As MyobExportQueueItem In oQueue.PurchaseOrders
            ' Purchase orders follow the bill pattern: supplier card, then items for
            ' ItemPurchaseOrder, then the order itself.
            Dim _entity As PurchaseOrder = po.Entity
            'Write the Supplier if necessary
            Dim resultset As New List(Of ExportResultItem)
            ' As for bills, only a supplier link with a DisplayID is looked up in the queue.
            If (Not _entity.Supplier Is Nothing AndAlso Not String.IsNullOrEmpty(_entity.Supplier.DisplayID)) Then
                Dim oSupplierItem As MyobExportQueueItem = oQueue.GetSupplier(_entity.Supplier.DisplayID)
                If (Not oSupplierItem Is Nothing AndAlso oSupplierItem.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                    Dim SuppItemResult As ExportResultItem = ExportSupplier(oSupplierItem)

                    result.Add(SuppItemResult)
                    resultset.Add(SuppItemResult)

                    'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                    If _entity.Supplier.UID.Equals(Guid.Empty) Then
                        _entity.Supplier.UID = SuppItemResult.UID
                    End If
                    RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Supplier Card: {0} - {1}", CType(oSupplierItem.Entity, Supplier).DisplayID, CType(oSupplierItem.Entity, Supplier).CompanyName)))
                End If
            End If

            ' Only an exact ItemPurchaseOrder has its lines scanned for items; service orders
            ' carry none to write.
            If (_entity.GetType() Is GetType(ItemPurchaseOrder)) Then
                Dim _itemPurchaseOrder As ItemPurchaseOrder = _entity
                'write the items now
                If _itemPurchaseOrder.Lines IsNot Nothing Then
                    For Each itemLine As ItemPurchaseOrderLine In _itemPurchaseOrder.Lines
                        ' A line whose Item is Nothing throws here and ends the run, as in the
                        ' bill section.
                        Dim oItemLine As MyobExportQueueItem = oQueue.GetItem(itemLine.Item.Number)
                        If (Not oItemLine Is Nothing AndAlso oItemLine.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                            Dim ItemLineResult As ExportResultItem = ExportItem(oItemLine)
                            result.Add(ItemLineResult)
                            resultset.Add(ItemLineResult)

                            'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                            If itemLine.Item.UID.Equals(Guid.Empty) Then
                                itemLine.Item.UID = ItemLineResult.UID
                            End If
                            RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Item: {0} - {1}", CType(oItemLine.Entity, Item).Number, CType(oItemLine.Entity, Item).Name)))
                        End If
                    Next
                End If
            End If

            ' The purchase order is written only while still Ready; its type then picks the item
            ' or service export.
            If (po.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                If _entity.GetType() Is GetType(ItemPurchaseOrder) Then
                    Dim PurchaseOrderResult As ExportResultItem = ExportItemPurchaseOrder(po)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = PurchaseOrderResult
                    Next
                    result.Add(PurchaseOrderResult)
                ElseIf _entity.GetType() Is GetType(ServicePurchaseOrder) Then
                    Dim ServicePurchaseOrderResult As ExportResultItem = ExportServicePurchaseOrder(po)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = ServicePurchaseOrderResult
                    Next
                    result.Add(ServicePurchaseOrderResult)
                End If
                ' Raised for any Ready purchase order, whichever branch ran.
                RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Purchase Order: {0}", CType(po.Entity, PurchaseOrder).Number)))
            End If
        Next

        'Write Invoices
        For Each _invoice As MyobExportQueueItem In oQueue.Invoices
            ' Invoices use the customer card instead of the supplier card, otherwise the same
            ' three steps as bills.
            Dim _entity As Invoice = _invoice.Entity
            'Write the Customer if necessary
            Dim resultset As New List(Of ExportResultItem)
            ' The customer is found in the queue by DisplayID, so a link without a DisplayID
            ' writes no customer.
            If (Not _entity.Customer Is Nothing AndAlso Not String.IsNullOrEmpty(_entity.Customer.DisplayID)) Then
                Dim oCustomerItem As MyobExportQueueItem = oQueue.GetCustomer(_entity.Customer.DisplayID)
                ' A customer written for an earlier invoice or order is no longer Ready and is
                ' skipped.
                If (Not oCustomerItem Is Nothing AndAlso oCustomerItem.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                    Dim CustItemResult As ExportResultItem = ExportCustomer(oCustomerItem)

                    result.Add(CustItemResult)
                    resultset.Add(CustItemResult)

                    'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                    If _entity.Customer.UID.Equals(Guid.Empty) Then
                        _entity.Customer.UID = CustItemResult.UID
                    End If
                    RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Customer Card: {0} - {1}", CType(oCustomerItem.Entity, Customer).DisplayID, CType(oCustomerItem.Entity, Customer).CompanyName)))
                End If
            End If

            ' Only an exact ItemInvoice has its lines scanned for items.
            If (_entity.GetType() Is GetType(ItemInvoice)) Then
                Dim _itemInvoice As ItemInvoice = _entity
                'write the items now
                If _itemInvoice.Lines IsNot Nothing Then
                    For Each itemLine As ItemInvoiceLine In _itemInvoice.Lines
                        Dim oItemLine As MyobExportQueueItem = oQueue.GetItem(itemLine.Item.Number)
                        If (Not oItemLine Is Nothing AndAlso oItemLine.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                            Dim ItemLineResult As ExportResultItem = ExportItem(oItemLine)
                            result.Add(ItemLineResult)
                            resultset.Add(ItemLineResult)

                            'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                            If itemLine.Item.UID.Equals(Guid.Empty) Then
                                itemLine.Item.UID = ItemLineResult.UID
                            End If
                            RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Item: {0} - {1}", CType(oItemLine.Entity, Item).Number, CType(oItemLine.Entity, Item).Name)))
                        End If
                    Next
                End If
            End If

            ' The invoice is written only while still Ready; its runtime type chooses the item or
            ' service export.
            If (_invoice.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                If _entity.GetType() Is GetType(ItemInvoice) Then
                    Dim InvoiceResult As ExportResultItem = ExportItemInvoice(_invoice)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = InvoiceResult
                    Next
                    result.Add(InvoiceResult)
                ElseIf _entity.GetType() Is GetType(ServiceInvoice) Then
                    Dim InvoiceResult As ExportResultItem = ExportServiceInvoice(_invoice)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = InvoiceResult
                    Next
                    result.Add(InvoiceResult)
                End If
                ' Raised for any Ready invoice, including one of a type neither branch handles.
                RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Sale: {0}", CType(_invoice.Entity, Invoice).Number)))
            End If
        Next

        'Write Orders
        For Each _Order As MyobExportQueueItem In oQueue.Orders
            ' Sale orders come last and follow the invoice pattern with ItemOrder and
            ' ServiceOrder.
            Dim _entity As Order = _Order.Entity
            'Write the Customer if necessary
            Dim resultset As New List(Of ExportResultItem)
            If (Not _entity.Customer Is Nothing AndAlso Not String.IsNullOrEmpty(_entity.Customer.DisplayID)) Then
                Dim oCustomerItem As MyobExportQueueItem = oQueue.GetCustomer(_entity.Customer.DisplayID)
                ' Customers already written for invoices above are no longer Ready, so orders
                ' reuse them without another write.
                If (Not oCustomerItem Is Nothing AndAlso oCustomerItem.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                    Dim CustItemResult As ExportResultItem = ExportCustomer(oCustomerItem)

                    result.Add(CustItemResult)
                    resultset.Add(CustItemResult)

                    'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                    If _entity.Customer.UID.Equals(Guid.Empty) Then
                        _entity.Customer.UID = CustItemResult.UID
                    End If
                    RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Customer Card: {0} - {1}", CType(oCustomerItem.Entity, Customer).DisplayID, CType(oCustomerItem.Entity, Customer).CompanyName)))
                End If
            End If

            ' Only an exact ItemOrder has its lines scanned for items.
            If (_entity.GetType() Is GetType(ItemOrder)) Then
                Dim _itemOrder As ItemOrder = _entity
                'write the items now
                If _itemOrder.Lines IsNot Nothing Then
                    For Each itemLine As ItemOrderLine In _itemOrder.Lines
                        Dim oItemLine As MyobExportQueueItem = oQueue.GetItem(itemLine.Item.Number)
                        If (Not oItemLine Is Nothing AndAlso oItemLine.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                            Dim ItemLineResult As ExportResultItem = ExportItem(oItemLine)
                            result.Add(ItemLineResult)
                            resultset.Add(ItemLineResult)

                            'Updates the entity's cache so to avoid the lookup for an existing item and reuse it.
                            If itemLine.Item.UID.Equals(Guid.Empty) Then
                                itemLine.Item.UID = ItemLineResult.UID
                            End If
                            RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Item: {0} - {1}", CType(oItemLine.Entity, Item).Number, CType(oItemLine.Entity, Item).Name)))
                        End If
                    Next
                End If
            End If

            ' The order is written only while still Ready; its runtime type picks the export
            ' method.
            If (_Order.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready) Then
                If _entity.GetType() Is GetType(ItemOrder) Then
                    Dim OrderResult As ExportResultItem = ExportItemOrder(_Order)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = OrderResult
                    Next
                    result.Add(OrderResult)
                ElseIf _entity.GetType() Is GetType(ServiceOrder) Then
                    Dim OrderResult As ExportResultItem = ExportServiceOrder(_Order)
                    For Each resultitem As ExportResultItem In resultset
                        resultitem.ParentExportResultItem = OrderResult
                    Next
                    result.Add(OrderResult)
                End If
                RaiseEvent ExportProgressUpdated(Me, New ExportProgressEventArgs(oQueue.ProgressPerCent, String.Format("Writing Order: {0}", CType(_Order.Entity, Order).Number)))
            End If
        Next

        ' Parents are set only on card and item results; document results are returned without a
        ' parent.
        Return result
    End Function

    ''' <summary>
    ''' Inserts the supplier when its UID is Guid.Empty and records the UID MYOB assigns, otherwise
    ''' updates it and records the UID it already has. A non-Supplier entity throws before the Try,
    ''' so the item stays Ready and the exception reaches ExportQueue's caller.
    ''' </summary>
    Private Function ExportSupplier(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(Supplier)) Then
            Throw New ArgumentException("Entity is not a Supplier")
        End If

        Dim pSupp As Supplier = _item.Entity
        Dim result As New ExportResultItem
        ' ReferenceNumber and Description let callers report the result by DisplayID and company
        ' name.
        result.ReferenceNumber = pSupp.DisplayID
        result.Description = pSupp.CompanyName
        result.TableName = "Supplier"
        result.Tag = _item.Tag

        Dim mService As New SupplierService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            ' Guid.Empty marks a card not yet in the company file; ExportQueue relies on this to
            ' choose insert over update.
            If pSupp.UID.Equals(Guid.Empty) Then

                Dim inserted As Supplier = Nothing
                ' InsertEx returns the created supplier, which is where the new UID comes from.
                inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pSupp, ConnectionProperties.CompanyFileCredentials)
                result.UID = inserted.UID

            Else
                result.UID = pSupp.UID

                ' The update's return value is not read; result.UID stays the UID sent.
                mService.Update(ConnectionProperties.CompanyFile, pSupp, ConnectionProperties.CompanyFileCredentials)
            End If

        Catch ex As Net.WebException
            ' Errors extracted from the web response are added to the result instead of being
            ' thrown, so ExportQueue carries on with the next write.
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            ' When the SDK supplies its own error list that list is kept; otherwise the message
            ' becomes a single error.
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If

        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Runs on success and on every caught failure, so the queue never offers this supplier
            ' again in this run.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same insert-or-update rule as ExportSupplier, applied to customers, with the same type check
    ''' before the Try.
    ''' </summary>
    Private Function ExportCustomer(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(Customer)) Then
            Throw New ArgumentException("Entity is not a Customer")
        End If

        Dim pCust As Customer = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pCust.DisplayID
        result.Description = pCust.CompanyName
        result.TableName = "Customer"
        result.Tag = _item.Tag

        Dim mService As New CustomerService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            ' Guid.Empty selects insert, any other UID selects update.
            If pCust.UID.Equals(Guid.Empty) Then

                Dim inserted As Customer = Nothing
                ' The UID of the created customer is what ExportQueue copies into the document's
                ' customer link.
                inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pCust, ConnectionProperties.CompanyFileCredentials)
                result.UID = inserted.UID

            Else
                result.UID = pCust.UID

                mService.Update(ConnectionProperties.CompanyFile, pCust, ConnectionProperties.CompanyFileCredentials)
            End If

        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marking Exported here is what stops ExportQueue writing this customer for a later
            ' invoice or order.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same insert-or-update rule for items, reporting the item's Number and Name as reference and
    ''' description.
    ''' </summary>
    Private Function ExportItem(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(Item)) Then
            Throw New ArgumentException("Entity is not an Item")
        End If

        Dim pInv As Item = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.Description = pInv.Name
        result.TableName = "Item"
        result.Tag = _item.Tag

        Dim mService As New ItemService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            ' A Guid.Empty UID inserts the item; any other UID updates the existing one.
            If pInv.UID.Equals(Guid.Empty) Then

                Dim inserted As Item = Nothing
                ' The new UID flows back to every item line whose UID was Guid.Empty when this
                ' write was triggered.
                inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
                result.UID = inserted.UID

            Else
                result.UID = pInv.UID

                mService.Update(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            End If

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' An item is marked Exported whether or not its write succeeded.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Always inserts, even when the bill already has a UID, because there is no update branch; no
    ''' Description is set on the result. Type mismatches throw before the Try.
    ''' </summary>
    Private Function ExportItemBill(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ItemBill)) Then
            Throw New ArgumentException("Entity is not an ItemBill")
        End If

        Dim pInv As ItemBill = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        ' TableName lets the caller tell item bills from service bills in the flat result list.
        result.TableName = "ItemBill"
        result.Tag = _item.Tag

        Dim mService As New ItemBillService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ItemBill = Nothing
            ' The bill's card and item links must already hold UIDs; ExportQueue fills those left
            ' empty before calling here.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' The bill is marked Exported on success or failure.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts a service bill with no item expansion and no update path, recording errors on the
    ''' result in the same way as item bills.
    ''' </summary>
    Private Function ExportServiceBill(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ServiceBill)) Then
            Throw New ArgumentException("Entity is not a ServiceBill")
        End If

        Dim pInv As ServiceBill = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ServiceBill"
        result.Tag = _item.Tag

        Dim mService As New ServiceBillService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ServiceBill = Nothing
            ' The supplier link must already carry a UID, which ExportQueue fills from the
            ' supplier write when it was empty.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported even after a failed insert.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts an item purchase order, always as a new record, with failures recorded on the
    ''' result.
    ''' </summary>
    Private Function ExportItemPurchaseOrder(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ItemPurchaseOrder)) Then
            Throw New ArgumentException("Entity is not an ItemPurchaseOrder")
        End If

        Dim pInv As ItemPurchaseOrder = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ItemPurchaseOrder"
        result.Tag = _item.Tag

        Dim mService As New ItemPurchaseOrderService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ItemPurchaseOrder = Nothing
            ' Relies on the supplier and item UIDs that ExportQueue filled in just before this
            ' call.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported whether the insert succeeded or not.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts a service purchase order, always as a new record, with failures recorded on the
    ''' result.
    ''' </summary>
    Private Function ExportServicePurchaseOrder(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ServicePurchaseOrder)) Then
            Throw New ArgumentException("Entity is not a ServicePurchaseOrder")
        End If

        Dim pInv As ServicePurchaseOrder = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ServicePurchaseOrder"
        result.Tag = _item.Tag

        Dim mService As New ServicePurchaseOrderService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ServicePurchaseOrder = Nothing
            ' The supplier link must already carry a UID, filled by ExportQueue when it was empty.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported on every path through the Try.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts an item invoice, always as a new record, with failures recorded on the result.
    ''' </summary>
    Private Function ExportItemInvoice(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ItemInvoice)) Then
            Throw New ArgumentException("Entity is not an ItemInvoice")
        End If

        Dim pInv As ItemInvoice = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ItemInvoice"
        result.Tag = _item.Tag

        Dim mService As New ItemInvoiceService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ItemInvoice = Nothing
            ' Relies on the customer and item UIDs that ExportQueue filled in just before this
            ' call.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported on every path through the Try.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts a service invoice, always as a new record, with failures recorded on the result.
    ''' </summary>
    Private Function ExportServiceInvoice(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ServiceInvoice)) Then
            Throw New ArgumentException("Entity is not a ServiceInvoice")
        End If

        Dim pInv As ServiceInvoice = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ServiceInvoice"
        result.Tag = _item.Tag

        Dim mService As New ServiceInvoiceService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ServiceInvoice = Nothing
            ' The customer link must already carry a UID, filled by ExportQueue when it was empty.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported on every path through the Try.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts an item sale order, always as a new record, with failures recorded on the result.
    ''' </summary>
    Private Function ExportItemOrder(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ItemOrder)) Then
            Throw New ArgumentException("Entity is not an ItemOrder")
        End If

        Dim pInv As ItemOrder = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ItemOrder"
        result.Tag = _item.Tag

        Dim mService As New ItemOrderService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ItemOrder = Nothing
            ' Relies on the customer and item UIDs that ExportQueue filled in just before this
            ' call.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported on every path through the Try.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts a service sale order, always as a new record, with failures recorded on the result.
    ''' </summary>
    Private Function ExportServiceOrder(ByVal _item As MyobExportQueueItem) As ExportResultItem
        If (_item.Entity.GetType IsNot GetType(ServiceOrder)) Then
            Throw New ArgumentException("Entity is not a ServiceOrder")
        End If

        Dim pInv As ServiceOrder = _item.Entity
        Dim result As New ExportResultItem
        result.ReferenceNumber = pInv.Number
        result.TableName = "ServiceOrder"
        result.Tag = _item.Tag

        Dim mService As New ServiceOrderService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)

        Try
            Dim inserted As ServiceOrder = Nothing
            ' The customer link must already carry a UID, filled by ExportQueue when it was empty.
            inserted = mService.InsertEx(ConnectionProperties.CompanyFile, pInv, ConnectionProperties.CompanyFileCredentials)
            result.UID = inserted.UID

        Catch ex As Net.WebException
            result.Errors.AddRange(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiValidationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiCommunicationException
            If (ex.Errors Is Nothing) Then
                Dim ae As New [Error]
                ae.Message = ex.Message
                result.Errors.Add(ae)
            Else
                result.Errors.AddRange(ex.Errors)
            End If
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Catch ex As Exception
            Dim ae As New [Error]
            ae.Message = ex.Message
            result.Errors.Add(ae)
        Finally
            ' Marked Exported on every path through the Try.
            _item.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported
        End Try

        Return result
    End Function

    Public Delegate Sub ExportProgressEventHandler(ByVal sender As Object, ByVal e As ExportProgressEventArgs)

    ''' <summary>
    ''' Raised by ExportQueue after each card, item or document write; with no handler attached,
    ''' RaiseEvent does nothing.
    ''' </summary>
    Public Event ExportProgressUpdated As ExportProgressEventHandler

    ''' <summary>
    ''' Carries the queue's ProgressPerCent at the moment of the write and a message naming what was
    ''' written.
    ''' </summary>
    Public Class ExportProgressEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Chains to the two-argument constructor, giving 0 and an empty message.
        ''' </summary>
        Public Sub New()
            Me.New(0, String.Empty)
        End Sub

        Public Sub New(ByVal Percentage As Integer, ByVal Message As String)
            _Percentage = Percentage
            _Message = Message
        End Sub

        Private _Percentage As Integer

        Public Property Percentage As Integer
            Get
                Return _Percentage
            End Get
            Set(value As Integer)
                _Percentage = value
            End Set
        End Property

        Private _Message As String

        Public Property Message As String
            Get
                Return _Message
            End Get
            Set(value As String)
                _Message = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A plain holder of three public fields with no behavior of its own.
    ''' </summary>
    Public Class CustomerPayments
        Public AmountApplied As Decimal
        Public InvoiceNumber As String
        Public ClientUID As Guid
    End Class

    ''' <summary>
    ''' Builds a one-line inventory adjustment for the item and inserts it through the given
    ''' service. Errors are collected on a local result item, and the function returns Nothing on
    ''' every path.
    ''' </summary>
    Private Function MYOBInsertInventoryAdjustment(ByVal _item As Item, ByVal inventoryAdjustmentService As InventoryAdjustmentService) As Object

        Dim ia As New InventoryAdjustment()
        Dim ialines As New List(Of InventoryAdjustmentLine)
        Dim ialine As New InventoryAdjustmentLine
        ' The item is found through the cache by its Number with surrounding spaces trimmed.
        Dim inventoryLink As ItemLink = Me.GetItemLink(_item.Number.Trim)
        ' And evaluates both operands; the adjustment is built only when a link was found and the
        ' item is inventoried.
        If Not inventoryLink Is Nothing And _item.IsInventoried = True Then
            ' Formatting the current time to whole seconds and parsing it back with CDate drops
            ' any fraction of a second from the date.
            ia.Date = CDate(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            ialine.Item = inventoryLink
            ' The line quantity is 1000 more than the quantity on hand, e.g. 5 on hand gives 1005.
            ialine.Quantity = Convert.ToDecimal(_item.QuantityOnHand + 1000)
            ialines.Add(ialine)
            ia.Lines = ialines
            Dim inventoryAdjustmentImportResults As New ExportResultItem
            inventoryAdjustmentImportResults.ReferenceNumber = _referenceNumber
            inventoryAdjustmentImportResults.TableName = "InventoryAdjustment"
            inventoryAdjustmentImportResults.Tag = _recTag

            Try
                ' The insert uses the connection's company file, not the item's origin, and its
                ' return value is not read.
                inventoryAdjustmentService.Insert(ConnectionProperties.CompanyFile, ia, ConnectionProperties.CompanyFileCredentials)
            Catch ex As WebException
                inventoryAdjustmentImportResults.Errors.AddRange(Helper.ExtractErrorCollection(ex))
            Catch ex As ApiCommunicationException
                If (ex.Errors Is Nothing) Then
                    Dim ae As New [Error]
                    ae.Message = ex.Message
                    inventoryAdjustmentImportResults.Errors.Add(ae)
                Else
                    inventoryAdjustmentImportResults.Errors.AddRange(ex.Errors)
                End If
            Catch ex As ApiOperationException
                Dim ae As New [Error]
                ae.Message = ex.Message
                inventoryAdjustmentImportResults.Errors.Add(ae)
            Catch rex As Exception
                Dim ae As New [Error]
                ae.Message = rex.Message
                inventoryAdjustmentImportResults.Errors.Add(ae)
            End Try

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Fetches company details for the file passed in, using this connection's credentials, and
    ''' logs any failure instead of throwing it. The caller always receives a Company: the fetched
    ''' one, or a new empty one when the fetch failed or returned Nothing.
    ''' </summary>
    Public Function GetCompanyDetails(ByVal selectedLibraryFile As CompanyFile) As Company
        Dim _company As New Company()
        Dim serv As New CompanyService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
        Dim resultCollection As Company = Nothing
        Dim _logger As ILog
        ' Uses a logger named for the Live integration rather than the Core logger used by the
        ' load methods.
        _logger = LogManager.GetLogger("VelriRen.MyobIntegration.Live")
        Try
            resultCollection = serv.Get(selectedLibraryFile, ConnectionProperties.CompanyFileCredentials)

        Catch ex As WebException
            ' Logs the error collection extracted from the web response; execution then continues
            ' with resultCollection still Nothing.
            _logger.Error(Helper.ExtractErrorCollection(ex))
        Catch ex As ApiCommunicationException
            ' Logs the SDK's error list as one object; it may be Nothing when the SDK supplied
            ' none.
            _logger.Error(ex.Errors)
        Catch ex As ApiOperationException
            Dim ae As New [Error]
            ae.Message = ex.Message
            _logger.Error(ae.Message)
        Catch eX As Exception
            Dim ae As New [Error]
            ae.Message = eX.Message
            _logger.Error(ae.Message)
        End Try
        ' Keeps the empty Company created at the top unless the service returned one.
        If Not resultCollection Is Nothing Then
            _company = resultCollection
        End If
        Return _company
    End Function

End Class
