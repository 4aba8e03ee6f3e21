' Wraps calls to a remote web service that exports accounting batches. Each public method builds a
' name-to-string parameter dictionary through a BuildParameter function, which encodes every value
' with one of the EncodeParameter overloads. It then passes the method name and the dictionary to
' CallMessage and reads the IWebRequestResult that comes back. Instance settings such as Location,
' InvoiceSummaryOnly, LoadFromPath and the two loggers must be set before the calls that read
' them. GetCreateBatch is the main read path: it validates the returned XML and splits it into
' invoice, expense, purchase and export-info objects, while UpdateBatch and
' UpdateInvoicePaidAmount write back. The two connection tests return exceptions raised during the
' call as error results instead of throwing them.
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>Engine of the integration utility which facilitates the call to web methods</summary>
''' 
Partial Public Class WebRequestEngine

    ''' <summary>
    ''' Settings passed to the constructor; this is never Nothing after construction, because the
    ''' constructor rejects Nothing.
    ''' </summary>
    Private _WebRequestSettings As WebRequestSettings = Nothing

    ''' <summary>
    ''' Filled by GetClientToken from the result of the GetClientToken message, and stays Nothing
    ''' until that call succeeds.
    ''' </summary>
    Private _ClientToken As ClientToken = Nothing
    Private _IsTaxIncluded As Boolean
    Private _JSONDebug As Boolean
    Private _IsTaxIncludedPurchase As Boolean

    Private _GSTTaxRate As Decimal

    Private _JobNumberFormat As String = String.Empty
    Private _ProjectNameDelimiter As String = String.Empty
    Private _ItemID As String = String.Empty
    Private _IsUseLocation As Boolean = False
    Private _SaleLocationID As String = String.Empty
    Private _PurchaseLocationID As String = String.Empty
    Private _SupplierCardPrefix As String = String.Empty

    Private _IsTruncateCardId As Boolean = False
    Private _IsTruncateInvoiceNumber As Boolean = False
    Private _IsTruncatePurchaseNumber As Boolean = False
    Private _IsTruncateDocumentLineDescription As Boolean = False

    Private _LoggerWriteXMLData As log4net.ILog
    Private _LoggerCore As log4net.ILog

    Private _IsUsePaymentTerm As Boolean = False

    Private _IsDebugEnabled As Boolean = False

    Private _PaymentTermMappingLists As ArrayList

    Private _InvoiceSummaryOnly As String

    Private _Location As String

    ''' <summary>Gets or sets if tax included option enabled</summary>
    ''' <value>Boolean</value>
    Public Property IsTaxIncluded() As Boolean
        Get
            Return _IsTaxIncluded
        End Get
        Set(ByVal value As Boolean)
            _IsTaxIncluded = value
        End Set
    End Property

    Public Property JSONDebug() As Boolean
        Get
            Return _JSONDebug
        End Get
        Set(ByVal value As Boolean)
            _JSONDebug = value
        End Set
    End Property

    Public Property IsTaxIncludedPurchase() As Boolean
        Get
            Return _IsTaxIncludedPurchase
        End Get
        Set(ByVal value As Boolean)
            _IsTaxIncludedPurchase = value
        End Set
    End Property

    ''' <summary>Gets GST tax rate</summary>
    ''' <value>Decimal</value>
    Public Property GSTTaxRate() As Decimal
        Get
            Return _GSTTaxRate
        End Get
        Set(ByVal value As Decimal)
            If IsNothing(value) Then
                value = 0.0D
            End If

            Me._GSTTaxRate = value

        End Set
    End Property


    ''' <summary>Gets or sets job number format</summary>
    ''' <value>String</value>
    Public Property JobNumberFormat() As String
        Get
            Return _JobNumberFormat
        End Get
        Set(ByVal value As String)
            _JobNumberFormat = value
        End Set
    End Property

    ''' <summary>Gets or sets project delimiter</summary>
    ''' <value>String</value>
    Public Property ProjectNameDelimiter() As String
        Get
            Return _ProjectNameDelimiter
        End Get
        Set(ByVal value As String)
            _ProjectNameDelimiter = value
        End Set
    End Property

    ''' <summary>Gets or sets product ID</summary>
    ''' <value>String</value>
    Public Property ItemID() As String
        Get
            Return _ItemID
        End Get
        Set(ByVal value As String)
            _ItemID = value
        End Set
    End Property

    ''' <summary>Gets or sets location option</summary>
    ''' <value>Boolean</value>
    Public Property IsUseLocation() As Boolean
        Get
            Return _IsUseLocation
        End Get
        Set(ByVal value As Boolean)
            _IsUseLocation = value
        End Set
    End Property

    ''' <summary>Gets or sets sale location</summary>
    ''' <value>String</value>
    Public Property SaleLocationID() As String
        Get
            Return _SaleLocationID
        End Get
        Set(ByVal value As String)
            _SaleLocationID = value
        End Set
    End Property

    ''' <summary>Gets or sets purchase location</summary>
    ''' <value>String</value>
    Public Property PurchaseLocationID() As String
        Get
            Return _PurchaseLocationID
        End Get
        Set(ByVal value As String)
            _PurchaseLocationID = value
        End Set
    End Property

    ''' <summary>Gets or sets supplier card prefix</summary>
    ''' <value>String</value>
    Public Property SupplierCardPrefix() As String
        Get
            Return _SupplierCardPrefix
        End Get
        Set(ByVal value As String)
            _SupplierCardPrefix = value
        End Set
    End Property

    ''' <summary>Gets or sets settings if card id should be truncated during export process due size limitations</summary>
    ''' <value>Boolean</value>
    Public Property IsTruncateCardId() As Boolean
        Get
            Return _IsTruncateCardId
        End Get
        Set(ByVal value As Boolean)
            _IsTruncateCardId = value
        End Set
    End Property

    ''' <summary>Gets or sets settings if invoice number should be truncated during export process due size limitations</summary>
    ''' <value>Boolean</value>
    Public Property IsTruncateInvoiceNumber() As Boolean
        Get
            Return _IsTruncateInvoiceNumber
        End Get
        Set(ByVal value As Boolean)
            _IsTruncateInvoiceNumber = value
        End Set
    End Property

    ''' <summary>Gets or sets settings if purchase number should be truncated during export process due size limitations</summary>
    ''' <value>Boolean</value>
    Public Property IsTruncatePurchaseNumber() As Boolean
        Get
            Return _IsTruncatePurchaseNumber
        End Get
        Set(ByVal value As Boolean)
            _IsTruncatePurchaseNumber = value
        End Set
    End Property


    ''' <summary>Gets or sets settings if document line description should be truncated due during export process size limitations</summary> 
    ''' <value>Boolean</value>
    Public Property IsTruncateDocumentLineDescription() As Boolean
        Get
            Return _IsTruncateDocumentLineDescription
        End Get
        Set(ByVal value As Boolean)
            _IsTruncateDocumentLineDescription = value
        End Set
    End Property


    ''' <summary>Get or set the logger for the raw XML responses </summary>
    ''' <value>log4net.ILog</value>
    Public Property LoggerWriteXMLData() As log4net.ILog
        Get
            ' TestConnection and TestGetInvoiceByInvoiceNumberConnection call Debug on this logger
            ' outside their Try blocks, so it must be assigned first or those methods throw
            ' NullReferenceException.
            Return _LoggerWriteXMLData
        End Get
        Set(ByVal value As log4net.ILog)
            _LoggerWriteXMLData = value
        End Set
    End Property

    ''' <summary>Get or set the logger for the class</summary>
    ''' <value>log4net.ILog</value>
    Public Property LoggerCore() As log4net.ILog
        Get
            ' BuildParameterCreateBatch and BuildParameterGetUnpostedInvoices log the encoded
            ' values through this logger, so it must be set before GetCreateBatch or
            ' TestConnection runs.
            Return _LoggerCore
        End Get
        Set(ByVal value As log4net.ILog)
            _LoggerCore = value
        End Set
    End Property

    ''' <summary>Gets or set the payment term option</summary>  
    ''' <value>Boolean</value>
    Public Property IsUsePaymentTerm() As Boolean
        Get
            Return _IsUsePaymentTerm
        End Get
        Set(ByVal value As Boolean)
            _IsUsePaymentTerm = value
        End Set
    End Property

    Public Property IsDebugEnabled() As Boolean
        Get
            Return _IsDebugEnabled
        End Get
        Set(ByVal value As Boolean)
            _IsDebugEnabled = value
        End Set
    End Property

    Public Property PaymentTermMappingLists() As ArrayList
        Get
            Return _PaymentTermMappingLists
        End Get
        Set(ByVal value As ArrayList)
            _PaymentTermMappingLists = value
        End Set
    End Property

    ''' <summary>Gets or sets the invoice summary option</summary>  
    ''' <value>String</value>
    Public Property InvoiceSummaryOnly() As String
        Get
            ' Sent trimmed as the SummarizeInvoices parameter of CreateBatch; it must not be
            ' Nothing when GetCreateBatch runs, because the String EncodeParameter calls Trim on
            ' it.
            Return _InvoiceSummaryOnly
        End Get
        Set(ByVal value As String)
            _InvoiceSummaryOnly = value
        End Set
    End Property

    ''' <summary>
    ''' A non-empty value has two effects in GetCreateBatch: it is sent as the SalesTerritory
    ''' parameter, and it becomes the SalesTerritory filter passed to invoice conversion. Nothing or
    ''' an empty string turns off both.
    ''' </summary>
    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal value As String)
            Me._Location = value
        End Set
    End Property

    ''' <summary>Used by WebSerivceE2E to test methods out of web. This can be used for test purposes and also alternate solution for POST data </summary>
    ''' <value>String</value>
    Public Property LoadFromPath() As String
        Get
            ' A non-empty path makes GetCreateBatch reload the response XmlDocument from that file
            ' after validation, so conversion works on the file content instead of the service
            ' response.
            Return _LoadFromPath
        End Get
        Set(ByVal value As String)
            _LoadFromPath = value
        End Set
    End Property

    ''' <summary>
    ''' Empty means the service response is used as is; GetCreateBatch reads its Length, so this
    ''' must not be set to Nothing.
    ''' </summary>
    Private _LoadFromPath As String = String.Empty

    ''' <summary>
    ''' Request whose Address and Headers GetCreateBatch copies into its diagnostic message when
    ''' export info conversion returns Nothing.
    ''' </summary>
    Private req As HttpWebRequest = Nothing

#Region " Constructors "

    ''' <summary>Initializes a new instance of the <see cref="T:WebRequestEngine" /> class.
    ''' </summary>
    ''' <param name="oWebRequestSettings">The o web request settings.</param>
    ''' <exception cref="T:System.ArgumentException">oWebRequestSettings</exception>
    Public Sub New(ByVal oWebRequestSettings As WebRequestSettings)
        ' Rejects a missing settings object at construction so later calls can rely on
        ' _WebRequestSettings; the exception message is the parameter name.
        If oWebRequestSettings Is Nothing Then
            Throw New ArgumentException("oWebRequestSettings")
        End If

        _WebRequestSettings = oWebRequestSettings
    End Sub

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Gets the client token.
    ''' </summary>
    Private Sub GetClientToken()
        Dim oParameters As New Dictionary(Of String, String)
        ' Sends the GetClientToken message with no parameters, and goes through CallMessage_1_0
        ' rather than CallMessage.
        Dim oWebRequestResult As IWebRequestResult = CallMessage_1_0("GetClientToken", oParameters)

        ' Any non-empty error message becomes an exception, so _ClientToken is assigned only from
        ' a result that reported no error.
        If oWebRequestResult.ErrorMessage <> String.Empty Then
            Throw New System.Exception(String.Format("GetClientToken method returned error: {0}", oWebRequestResult.ErrorMessage))
        End If

        _ClientToken = oWebRequestResult.ClientToken

    End Sub

    ''' <summary>
    ''' Tests the connection by calling GetUnpostedInvoices with the real date and owner level,
    ''' and returns any failure as a result with a "Unable to connect to VelriRen PSA." message
    ''' instead of throwing.
    ''' </summary>
    Public Function TestConnection(ByVal oThruDate As Date, ByVal oOwnerLevel As String) As IWebRequestResult
        Dim oWebRequestResult As IWebRequestResult = Nothing

        Dim oMethodCallName As String = "GetUnpostedInvoices"
        LoggerWriteXMLData.Debug("Start Building Parameters...")
        ' Parameters are built before the Try, so failures there propagate to the caller instead
        ' of being wrapped, for example a Nothing owner level whose Trim throws.
        Dim oParameters As Dictionary(Of String, String) = BuildParameterGetUnpostedInvoices(oThruDate, oOwnerLevel)
        LoggerWriteXMLData.Debug("Parameters built...")
        Try

            LoggerWriteXMLData.Debug("Startting VelriRen Connection Test...")
            ' Sends GetUnpostedInvoices with an empty third argument; the returned result is
            ' passed back unchanged, including any error it carries.
            oWebRequestResult = CallMessage(oMethodCallName, oParameters, "")
            LoggerWriteXMLData.Debug("VelriRen Connection Test Finished.")

        Catch ex As WebException
            ' WebException, ArgumentNullException and the general case all produce the same
            ' result: no payload, the fixed connection-failure prefix followed by the exception
            ' message, and the exception itself.
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        Catch ex As ArgumentNullException
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        Catch ex As Exception
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        End Try

        Return oWebRequestResult
    End Function

    ''' <summary>
    ''' Uses the same logging and exception wrapping as TestConnection, but probes
    ''' GetInvoiceByInvoiceNumber with a fixed invoice number built here.
    ''' </summary>
    Public Function TestGetInvoiceByInvoiceNumberConnection(ByVal oThruDate As Date, ByVal oOwnerLevel As String) As IWebRequestResult
        Dim oWebRequestResult As IWebRequestResult = Nothing

        Dim oMethodCallName As String = "GetInvoiceByInvoiceNumber"
        LoggerWriteXMLData.Debug("Start Building Parameters...")
        Dim oParameters As New Dictionary(Of String, String)
        ' Unlike the keys built by the BuildParameter functions, this key starts with a lower-case
        ' letter.
        oParameters.Add("invoiceNumber", EncodeParameter("425"))

        LoggerWriteXMLData.Debug("Parameters built...")
        Try

            LoggerWriteXMLData.Debug("Startting VelriRen Connection Test...")
            oWebRequestResult = CallMessage(oMethodCallName, oParameters, "")
            LoggerWriteXMLData.Debug("VelriRen Connection Test Finished.")

        Catch ex As WebException
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        Catch ex As ArgumentNullException
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        Catch ex As Exception
            oWebRequestResult = _
                New WebRequestResultBase(Nothing, "Unable to connect to VelriRen PSA. " & ex.Message, ex)

        End Try

        Return oWebRequestResult
    End Function

    ''' <summary>
    ''' Sends one UpdateBatch message per invoice key of GLEntryRecIDList. Each message carries that
    ''' invoice's record IDs as a comma-joined list, with the invoice number as the third
    ''' CallMessage argument, and every reply is merged into one result.
    ''' </summary>
    Public Function UpdateBatch(ByVal oGLInterfaceID As String, ByVal oGLBatchID As String, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean, ByVal oExportInventory As Boolean, ByVal GLEntryRecIDList As Dictionary(Of String, List(Of String))) As IWebRequestResult

        ''''''''''''''' Because of the character length limitation in VelriRen API (4000 chars) we need to update batch per invoice rather than pass the entire kvPair Dictionary
        Dim oMethodCallName As String = "UpdateBatch"
        Dim strMessage As String = String.Empty
        Dim value As List(Of String)
        ' Starts as an empty result so the merge below has something to append to; with an empty
        ' dictionary, or one holding only empty lists, this result is returned as is.
        Dim oWebRequestResult As IWebRequestResult = New WebRequestResultBase()

        Dim oParameters As Dictionary(Of String, String)
        'Add new key as string for invoice number in iteration
        Dim strInvoiceNumber As String
        For Each kvPair As KeyValuePair(Of String, List(Of String)) In GLEntryRecIDList

            value = kvPair.Value
            strInvoiceNumber = kvPair.Key.ToString

            ' An invoice with no record IDs is skipped and sends no message.
            If value.Count > 0 Then
                'iterate per invoice
                oParameters = BuildParameterUpdateBatch(oGLInterfaceID, oGLBatchID, oExportInvoices, oExportExpenses, oExportInventory, value)

                ' Each call has its own Try, so a failing invoice only adds to the error text and
                ' the loop moves on to the next key.
                Try
                    Dim oWebTemp As IWebRequestResult = CallMessage(oMethodCallName, oParameters, strInvoiceNumber)
                    If oWebRequestResult Is Nothing Then
                        oWebRequestResult = oWebTemp
                        Continue For
                    End If

                    ' Errors are tagged with the invoice and its IDs: key INV1 with IDs 10 and 11
                    ' and a reply error E appends E-DocID:INV1:10,11 to the running ErrorMessage.
                    If (oWebTemp.ErrorMessage Is Nothing) = False And oWebTemp.ErrorMessage <> "" Then
                        oWebRequestResult.ErrorMessage = oWebRequestResult.ErrorMessage & oWebTemp.ErrorMessage & "-DocID:" & strInvoiceNumber & ":" & oParameters("GLEntryRecIDList")
                    End If
                    If (oWebTemp.WarningMessage Is Nothing = False) And oWebTemp.WarningMessage <> "" Then
                        ' Warnings are joined by placing a newline before each appended warning.
                        oWebRequestResult.WarningMessage = oWebRequestResult.WarningMessage & System.Environment.NewLine & oWebTemp.WarningMessage
                    End If
                    ' Adds one line per invoice that replied, for example DocID-INV1 Batchid-
                    ' followed by the batch IDs from that reply and a newline.
                    oWebRequestResult.ProcessedBatchIDs = oWebRequestResult.ProcessedBatchIDs & "DocID-" & strInvoiceNumber & " Batchid-" & oWebTemp.ProcessedBatchIDs & System.Environment.NewLine

                Catch ex As Exception
                    If oWebRequestResult Is Nothing Then
                        oWebRequestResult = New WebRequestResultBase(Nothing, "Error:-DocID:" & strInvoiceNumber & ":" & oParameters("GLEntryRecIDList") & ":" & ex.Message, ex)
                    Else
                        ' An exception is recorded with the same DocID tag as a reply error,
                        ' followed by a colon and the exception message.
                        oWebRequestResult.ErrorMessage = oWebRequestResult.ErrorMessage & "-DocID:" & strInvoiceNumber & ":" & oParameters("GLEntryRecIDList") & ":" & ex.Message
                    End If

                End Try
            End If

        Next

        'return result
        Return oWebRequestResult
    End Function

    ''' <summary>
    ''' Requests a new batch, validates and converts the returned XML, and returns it split into
    ''' invoice, expense, purchase and export-info parts. Errors here are thrown, not returned.
    ''' </summary>
    Public Function GetCreateBatch(ByVal oThruDate As Date, ByVal oGLInterfaceID As String, ByVal oGLBatchID As String, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean, ByVal oExportInventory As Boolean, ByVal oOwnerLevel As String) As BatchWebRequestResult

        Dim oMethodCallName As String = "CreateBatch"

        Dim oBatchWebRequestResult As BatchWebRequestResult = Nothing

        Dim oParameters As Dictionary(Of String, String) = BuildParameterCreateBatch(oThruDate, oGLInterfaceID, oGLBatchID, oExportInvoices, oExportExpenses, oExportInventory, oOwnerLevel)

        ' The third CallMessage argument is empty here, whereas UpdateBatch passes the invoice
        ' number.
        Dim oWebRequestResult As IWebRequestResult = CallMessage(oMethodCallName, oParameters, "")


        ' Validation runs before the optional file load, so it checks the service response; a
        ' failure throws with the reply's error text and the validation message on separate lines.
        Dim validationResult = XmlHelper.Helper.ValidateXmlFormat(oWebRequestResult.XmlDoc)

        If validationResult.IsValid = False Then
            Throw New InvalidOperationException(oWebRequestResult.ErrorMessage & System.Environment.NewLine & validationResult.Message)
        End If

        Dim oXmlDocument As XmlDocument = oWebRequestResult.XmlDoc

        ' Load replaces the content of the same XmlDocument object the reply holds, so after this
        ' the reply document reflects the file as well.
        If (_LoadFromPath.Length > 0) Then
            oXmlDocument.Load(_LoadFromPath)
        End If

        Dim oPSAExportInfo As GLExportInfo = ConvertGLExportXmlToDataSet(oXmlDocument)

        ' A Nothing export info is treated as a data or connection problem, and the exception text
        ' carries the request address, its headers and the full XML for diagnosis.
        If oPSAExportInfo Is Nothing Then
            Dim builder As New StringBuilder()
            builder.Append("Velriren data/connection error occured" & System.Environment.NewLine)
            builder.Append("*****************************************************************************" & System.Environment.NewLine)
            builder.Append("API CALL- " & req.Address.ToString & System.Environment.NewLine)
            builder.Append("API HEADERS- " & req.Headers.ToString & System.Environment.NewLine)
            builder.Append("****************************XML***********************************************" & System.Environment.NewLine)
            builder.Append(oXmlDocument.InnerXml.ToString & System.Environment.NewLine)

            Dim Ex As Exception = New Exception(builder.ToString)
            Throw Ex
        End If
        ' The export flags on the export info come from the arguments, not from the XML.
        oPSAExportInfo.ExportInvoices = oExportInvoices
        oPSAExportInfo.ExportExpenses = oExportExpenses
        oPSAExportInfo.ExportInventory = oExportInventory

        Dim oPSAInvoice As PSAInvoice = Nothing
        If Me.Location IsNot Nothing AndAlso Me.Location.ToString() <> String.Empty Then
            ' The filter is nested from element path down to field value: with Location North it
            ' reads Transactions, then Transaction, then SalesTerritory equal to North. It is
            ' handed to ConvertInvoiceXmlToDataSet.
            Dim Filter As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))) = _
                      New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))) From {
                                        {"Transactions", New Dictionary(Of String, Dictionary(Of String, String)) From {
                                                {"Transaction", New Dictionary(Of String, String) From {
                                                        {"SalesTerritory", Me.Location.ToString()}
                                                    }
                                                }
                                            }
                                        }
                                    }
            oPSAInvoice = ConvertInvoiceXmlToDataSet(oXmlDocument, Filter)
        Else
            oPSAInvoice = ConvertInvoiceXmlToDataSet(oXmlDocument, Nothing)
        End If
        ' Expenses and purchases are converted from the same document without the location filter.
        Dim oPSAExpense As PSAExpense = ConvertExpensesXmlToDataSet(oXmlDocument)
        Dim oPSAInventory As PSAInventory = ConvertPurchaseXmlToDataSet(oXmlDocument)


        ' The result keeps the same XmlDocument that was converted, so callers see the loaded file
        ' content when LoadFromPath was set.
        oBatchWebRequestResult = New BatchWebRequestResult(oXmlDocument, oPSAInvoice, oPSAExpense, oPSAInventory, oPSAExportInfo)

        Return oBatchWebRequestResult
    End Function

    ''' <summary>
    ''' Sends UpdateInvoicePayment for one invoice; exceptions from CallMessage are not caught here
    ''' and reach the caller.
    ''' </summary>
    Public Function UpdateInvoicePaidAmount(ByVal InvoiceNumber As String, ByVal PaidAmount As Decimal, DatePaid As Date) As IWebRequestResult

        Dim oMethodCallName As String = "UpdateInvoicePayment"
        Dim oParameters As Dictionary(Of String, String) = BuildParameterUpdateInvoicePayment(InvoiceNumber, PaidAmount, DatePaid)
        Return CallMessage(oMethodCallName, oParameters, "")

    End Function

#End Region

#Region " Private methods (Build parameters) "

    ''' <summary>Builds the parameters for Update Invoice Payment method call.
    ''' </summary>
    Private Function BuildParameterUpdateInvoicePayment(ByVal InvoiceNumber As String, ByVal PaidAmount As Decimal, ByVal DatePaid As Date) As Dictionary(Of String, String)

        ' Through the matching EncodeParameter overloads, InvoiceNumber is trimmed, PaidAmount is
        ' written in invariant culture and DatePaid is written as year-month-day.
        Dim oParameters As New Dictionary(Of String, String)
        oParameters.Add("InvoiceNumber", EncodeParameter(InvoiceNumber))
        oParameters.Add("PaidAmount", EncodeParameter(PaidAmount))
        oParameters.Add("DatePaid", EncodeParameter(DatePaid))

        Return oParameters

    End Function

    ''' <summary>Builds the parameter for Update Batch method call.
    ''' </summary>
    ''' <param name="oExportInvoices">if set to <c>true</c> [o export invoices].</param>
    ''' <param name="oExportExpenses">if set to <c>true</c> [o export expenses].</param>
    ''' <param name="GLEntryRecIDList">The GLEntryRecID List.</param>
    Private Function BuildParameterUpdateBatch(ByVal oGLInterfaceID As String, ByVal oGLBatchID As String, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean, ByVal oExportInventory As Boolean, ByVal GLEntryRecIDList As List(Of String)) As Dictionary(Of String, String)
        ' GLEntryRecIDList is comma-joined, so IDs 10 and 11 give 10,11; UpdateBatch quotes this
        ' same value in its error text.
        Dim oParameters As New Dictionary(Of String, String)
        oParameters.Add("GLBatchID", EncodeParameter(oGLBatchID))
        oParameters.Add("GLInterfaceID", EncodeParameter(oGLInterfaceID))
        oParameters.Add("InvoiceOption", EncodeParameter(oExportInvoices))
        oParameters.Add("ExpenseOption", EncodeParameter(oExportExpenses))
        oParameters.Add("ExportInventory", EncodeParameter(oExportInventory))
        oParameters.Add("GLEntryRecIDList", EncodeParameter(GLEntryRecIDList))

        Return oParameters
    End Function

    ''' <summary>
    ''' Builds the parameters for Create Batch method call.
    ''' </summary>
    Private Function BuildParameterCreateBatch(ByVal oThruDate As DateTime, ByVal oGLInterfaceID As String, ByVal oGLBatchID As String, ByVal oExportInvoices As Boolean, ByVal oExportExpenses As Boolean, ByVal oExportInventory As Boolean, ByVal oOwnerLevel As String) As Dictionary(Of String, String)
        ' OwnerLevel, GLBatchID and GLInterfaceID go through the String overload, so each must be
        ' non-Nothing and is sent trimmed.
        Dim oParameters As New Dictionary(Of String, String)
        oParameters.Add("ThruDate", EncodeParameter(oThruDate))
        oParameters.Add("OwnerLevel", EncodeParameter(oOwnerLevel))
        oParameters.Add("GLBatchID", EncodeParameter(oGLBatchID))
        oParameters.Add("GLInterfaceID", EncodeParameter(oGLInterfaceID))
        oParameters.Add("InvoiceOption", EncodeParameter(oExportInvoices))
        oParameters.Add("ExpenseOption", EncodeParameter(oExportExpenses))
        oParameters.Add("ExportInventory", EncodeParameter(oExportInventory))
        ' This builder always sends both exclusion lists as empty strings.
        oParameters.Add("ExcludedInvoiceRecIDs", EncodeParameter(String.Empty))
        oParameters.Add("ExcludedExpenseRecIDs", EncodeParameter(String.Empty))
        oParameters.Add("SummarizeInvoices", EncodeParameter(InvoiceSummaryOnly))

        ' SalesTerritory is added only for a non-empty Location, so otherwise the key is absent
        ' rather than present with an empty value.
        If Not String.IsNullOrEmpty(Location) Then
            oParameters.Add("SalesTerritory", EncodeParameter(Location))
        End If

        LoggerCore.Info("BuildParameter")
        ' The logged line covers the eight fixed keys, leaving out SalesTerritory and the two
        ' exclusion keys; indexing these keys cannot fail, because each was added above.
        LoggerCore.InfoFormat("ThruDate={0},OwnerLevel={1},GLBatchID={2},GLInterfaceID={3},InvoiceOption={4},ExpenseOption={5},ExportInventory={6},SummarizeInvoices={7}", _
                              oParameters("ThruDate"), oParameters("OwnerLevel"), oParameters("GLBatchID"), oParameters("GLInterfaceID"), oParameters("InvoiceOption"), oParameters("ExpenseOption"), oParameters("ExportInventory"), oParameters("SummarizeInvoices"))
        Return oParameters
    End Function

    ''' <summary>
    ''' Builds the parameter get unposted invoices.
    ''' </summary>
    Private Function BuildParameterGetUnpostedInvoices(ByVal oThruDate As Date, ByVal oOwnerLevel As String) As Dictionary(Of String, String)
        Dim oParameters As New Dictionary(Of String, String)
        ' Uses the same ThruDate and OwnerLevel encoding as CreateBatch and serves TestConnection.
        oParameters.Add("ThruDate", EncodeParameter(oThruDate))
        oParameters.Add("OwnerLevel", EncodeParameter(oOwnerLevel))

        LoggerCore.Info("BuildParameter")
        LoggerCore.InfoFormat("ThruDate={0},OwnerLevel={1}", oParameters("ThruDate"), oParameters("OwnerLevel"))
        Return oParameters
    End Function

#End Region

#Region " Private methods (Parameters Encode decode) "

    ''' <summary>
    ''' Encodes the parameter.
    ''' </summary>
    Private Function EncodeParameter(ByVal value As String) As String
        ' Removes leading and trailing white space, so " 425 " becomes "425"; a Nothing value
        ' throws NullReferenceException because Trim is called on it.
        Return value.Trim()
    End Function

    Private Function EncodeParameter(ByVal value As Decimal) As String
        ' Uses the invariant culture and keeps the decimal's scale. For example, 12.50D gives
        ' "12.50" whatever the regional decimal separator is.
        Return value.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function EncodeParameter(ByVal value As Date) As String
        ' The custom pattern gives a four-digit year, a two-digit month and a two-digit day
        ' separated by hyphens, and drops the time part.
        Return value.ToString("yyyy-MM-dd")
    End Function

    Private Function EncodeParameter(ByVal value As Boolean) As String
        ' Boolean.ToString gives True or False with a capital first letter.
        Return value.ToString()
    End Function

    ''' <summary>
    ''' Joins the items with commas and no spaces, leaving the items themselves untrimmed.
    ''' </summary>
    Private Function EncodeParameter(ByVal value As List(Of String)) As String
        Dim Result As String = String.Empty
        Dim Temp As New StringBuilder

        For Each s As String In value
            Temp.Append(s & ",")
        Next
        ' A comma follows every item, so the last character is removed: for 10, 11 and 12 the
        ' builder holds 10,11,12, with a trailing comma and the result is 10,11,12. An empty list
        ' leaves the builder empty and returns an empty string.
        If Temp.Length > 0 Then
            Result = Left(Temp.ToString, (Temp.ToString.Length) - 1)
        End If
        Return Result
    End Function

#End Region

End Class
