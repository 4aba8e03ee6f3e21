' Gathers the assembly's fixed values: an application code, a product name read from the entry
' assembly, log4net file and logger names, two key-and-IV pairs, status and delivery codes paired
' with display text, payment-terms codes, batch-request settings and link strings. MyobConstants
' turns the configured MYOB country and version into a schema and lazily builds one table
' descriptor per table kind from it. Reading MyobSchema also sets the shared
' WriteModel.MyobTable.DefaultCountry, and each table property reads MyobSchema just before
' building its table. Each table is cached on first use, so Helper.Configuration must hold its
' final country and version before any table property is read.
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.MyobDb

Public Class Constants
    'Constants
    Public Const ApplicationCode As String = "CWise"

    ''' <summary>
    ''' Looked up afresh on every read rather than cached; returns the empty string when the entry
    ''' assembly carries no AssemblyProductAttribute.
    ''' </summary>
    Public Shared ReadOnly Property ApplicationName() As String
        Get
            Dim attributes As Object()
            Dim result As String = String.Empty
            attributes = System.Reflection.Assembly.GetEntryAssembly().GetCustomAttributes(GetType(System.Reflection.AssemblyProductAttribute), False)
            ' GetCustomAttributes gives an empty array when the attribute is absent, so this guard
            ' keeps result at String.Empty instead of indexing past the end.
            If attributes.Length <> 0 Then
                result = CType(attributes(0), System.Reflection.AssemblyProductAttribute).Product
            End If
            Return result
        End Get
    End Property

    'Logging
    Public Const Log4netDebugFile As String = "log4net.Debug.xml"
    Public Const Log4netNormalFile As String = "log4net.Normal.xml"
    ''' <summary>
    ''' Logger names handed to log4net; two distinct names let the configuration files set level and
    ''' output for each logger on its own.
    ''' </summary>
    Public Class LogName
        Public Const AppLogName As String = "VelriRen.MyobIntegration.Core"
        Public Const WriteXMLData As String = "VelriRen.MyobIntegration.WriteXMLData"
    End Class

    ''' <summary>
    ''' Each array is declared with upper bound 31, so it holds 32 bytes; Friend keeps both pairs
    ''' visible only inside this assembly.
    ''' </summary>
    Friend Shared ReadOnly KeyAndIvForLicensing As New Cyvorix.Framework.Crypto.KeyAndIV( _
            New Byte(31) {}, _
            New Byte(31) {})

    Friend Shared ReadOnly KeyAndIvForConfig As New Cyvorix.Framework.Crypto.KeyAndIV( _
        New Byte(31) {}, _
        New Byte(31) {})
    Public Class WebRequest
        Public Const PtPass As String = "1"
    End Class
    ''' <summary>
    ''' Export statuses are plain strings rather than an enum, so any comparison against them is by
    ''' this exact text.
    ''' </summary>
    Public Class IntegrationExportStatus
        Public Const Pending As String = "Pending"
        Public Const Failed As String = "Failed"
        Public Const Success As String = "Success"
    End Class

    ''' <summary>
    ''' Payment-terms kinds as the integers 1 to 6, one distinct code per name, with no kind using
    ''' 0.
    ''' </summary>
    Public Class MYOBTerms
        Public Const COD As Integer = 1
        Public Const Prepaid As Integer = 2
        Public Const InAGivenNumberOfDays As Integer = 3
        Public Const OnADayOfTheMonth As Integer = 4
        Public Const NumberOfDaysAfterEOM As Integer = 5
        Public Const DayOfMonthAfterEOM As Integer = 6
    End Class

    Public Class MyobConstants

        ''' <summary>
        ''' Maps the configured country and MYOB product version to a schema. Several versions share
        ''' one schema. For example, under AUS, Enterprise6, Premier12 and Accounting18 all map to
        ''' Version124.
        ''' </summary>
        Public Shared ReadOnly Property MyobSchema As Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2
            Get
                ' Nothing on an enum is its zero value, so a country or version that matches no
                ' case below returns that default instead of failing; for example, country NZ with
                ' version Premier125 falls through the NZ list and yields it.
                Dim schema As Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2 = Nothing

                ' The country decides both the DefaultCountry side effect and which version list
                ' applies; a country other than AUS or NZ changes neither and leaves schema at its
                ' default.
                Select Case Helper.Configuration.MYOBCountry
                    Case "AUS"
                        ' Setting this shared value is a side effect of merely reading MyobSchema,
                        ' so DefaultCountry is refreshed whenever a table property first builds
                        ' its table.
                        WriteModel.MyobTable.DefaultCountry = Cyvorix.Framework.MyobDb.Common.MyobCountryEnum.Australia

                        Select Case Helper.Configuration.MYOBVersion
                            Case "Enterprise6"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            Case "Premier12"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            Case "Accounting18"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            ' Enterprise65, Premier125 and Accounting185 map to Version125, and
                            ' only the AUS branch lists them.
                            Case "Enterprise65"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version125

                            Case "Premier125"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version125

                            Case "Accounting185"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version125

                            ' AUS with Accounting19 returns Version135 here, and NZ with the same
                            ' name returns Version135 as well.
                            Case "Enterprise19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                            Case "Premier19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                            Case "Accounting19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                            Case "Enterprise1913"
                                ' The "1913" versions select Version140. Only the AUS
                                ' branch lists them, so under NZ they yield no schema.
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version140

                            Case "Premier1913"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version140

                            Case "Accounting1913"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version140
                        End Select

                    ' NZ accepts six version names, the Version124 and Version135 groups; any
                    ' other name, including those that map to Version125 under AUS, leaves schema
                    ' at its default.
                    Case "NZ"
                        WriteModel.MyobTable.DefaultCountry = Cyvorix.Framework.MyobDb.Common.MyobCountryEnum.NZ

                        Select Case Helper.Configuration.MYOBVersion
                            Case "Enterprise6"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            Case "Premier12"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            Case "Accounting18"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version124

                            Case "Enterprise19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                            Case "Premier19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                            Case "Accounting19"
                                schema = Cyvorix.Framework.MyobDb.Common.MyobSchemaVersionEnum2.Version135

                        End Select
                End Select

                Return schema
            End Get
        End Property


        ''' <summary>
        ''' Backing cache for ItemSalesTable; once set it is never cleared, so the schema and
        ''' country in force at first read stay with it for the life of the process.
        ''' </summary>
        Private Shared _ItemSalesTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property ItemSalesTable() As WriteModel.MyobTable
            Get
                ' Built on first read only; later reads return the same instance even if the
                ' configuration has changed since.
                If IsNothing(_ItemSalesTable) Then
                    ' MyobSchema is evaluated here, which also updates DefaultCountry before the
                    ' table is constructed.
                    _ItemSalesTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ItemSales)
                End If
                Return _ItemSalesTable
            End Get
        End Property

        ''' <summary>
        ''' The remaining table properties repeat the same build-once pattern, each with its own
        ''' cache field and table kind.
        ''' </summary>
        Private Shared _ServiceSalesTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property ServiceSalesTable() As WriteModel.MyobTable
            Get
                If IsNothing(_ServiceSalesTable) Then
                    _ServiceSalesTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ServiceSales)
                End If
                Return _ServiceSalesTable
            End Get
        End Property

        Private Shared _ItemPurchasesTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property ItemPurchasesTable() As WriteModel.MyobTable
            Get
                If IsNothing(_ItemPurchasesTable) Then
                    _ItemPurchasesTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ItemPurchases)
                End If
                Return _ItemPurchasesTable
            End Get
        End Property

        Private Shared _ServicePurchaseTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property ServicePurchaseTable() As WriteModel.MyobTable
            Get
                If IsNothing(_ServicePurchaseTable) Then
                    _ServicePurchaseTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ServicePurchases)
                End If
                Return _ServicePurchaseTable
            End Get
        End Property

        Private Shared _ItemsTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property ItemsTable() As WriteModel.MyobTable
            Get
                If IsNothing(_ItemsTable) Then
                    _ItemsTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.Items)
                End If
                Return _ItemsTable
            End Get
        End Property

        Private Shared _CustomerCardsTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property CustomerCardsTable() As WriteModel.MyobTable
            Get
                If IsNothing(_CustomerCardsTable) Then
                    _CustomerCardsTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.CustomerCards)
                End If
                Return _CustomerCardsTable
            End Get
        End Property

        Private Shared _SupplierCardsTable As WriteModel.MyobTable = Nothing
        Public Shared ReadOnly Property SupplierCardsTable() As WriteModel.MyobTable
            Get
                If IsNothing(_SupplierCardsTable) Then
                    _SupplierCardsTable = New WriteModel.MyobTable(MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.SupplierCards)
                End If
                Return _SupplierCardsTable
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These are Public Shared fields rather than Const, so each value and label can be reassigned
    ''' at run time; values are single letters paired with their display text.
    ''' </summary>
    Public Class SaleStatus
        Public Shared QuoteValue As String = "Q"
        Public Shared QuoteText As String = "Quote"
        Public Shared OrderValue As String = "O"
        Public Shared OrderText As String = "Order"
        Public Shared InvoiceValue As String = "I"
        Public Shared InvoiceText As String = "Invoice"
    End Class

    ''' <summary>
    ''' Shares Q and O with SaleStatus and uses B for a bill.
    ''' </summary>
    Public Class PurchaseStatus
        Public Shared QuoteValue As String = "Q"
        Public Shared QuoteText As String = "Quote"
        Public Shared OrderValue As String = "O"
        Public Shared OrderText As String = "Order"
        Public Shared BillValue As String = "B"
        Public Shared BillText As String = "Bill"
    End Class

    ''' <summary>
    ''' Here B means printed and emailed, the same letter PurchaseStatus uses for a bill, so a
    ''' letter only has meaning together with the class it came from.
    ''' </summary>
    Public Class DeliveryStatus
        Public Shared TobeprintedValue As String = "P"
        Public Shared TobeprintedText As String = "To be printed"
        Public Shared ToBeEmailedValue As String = "E"
        Public Shared ToBeEmailedText As String = "To be emailed"
        Public Shared ToBePrintedAndEmailedValue As String = "B"
        Public Shared ToBePrintedAndEmailedText As String = "To be printed and emailed"
        Public Shared AlreadyPrintedOrSentValue As String = "A"
        Public Shared AlreadyPrintedOrSentText As String = "Already printed or sent"
    End Class

    Public Class GridRowColorIndictor
        Private Shared _ErrorRow As System.Drawing.Color = Nothing
        ''' <summary>
        ''' Builds the colour anew on each read; FromArgb with three arguments gives full alpha 255
        ''' with red 255, green 128 and blue 128.
        ''' </summary>
        Public Shared ReadOnly Property ErrorRow() As System.Drawing.Color
            Get
                Return System.Drawing.Color.FromArgb(255, 128, 128)
            End Get
        End Property
    End Class

    Public Class VelriRenWebRequestParameter
        ''' <summary>
        ''' Custom DateTime format giving 14 zero-padded digits: four-digit year, month, day,
        ''' 24-hour hour, minute and second.
        ''' </summary>
        Public Const GLBatchFormat As String = "yyyyMMddHHmmss"
        Public Const GLInterfactID As String = "Other"
        Public Const OwernerLevel As String = ""
        ''' <summary>
        ''' One shared batch ID for the whole process, starting empty; whichever caller sets it last
        ''' decides what every later reader sees.
        ''' </summary>
        Private Shared _GLBatchID As String = String.Empty
        Public Shared Property GLBatchID() As String
            Get
                Return _GLBatchID
            End Get
            Set(ByVal value As String)
                _GLBatchID = value
            End Set
        End Property
    End Class

    'Web Links
    Public Const HelpURL As String = "http://support.vendor.example/solution/categories/116136"
    Public Const CyvorixSoftwareURL As String = "http://www.vendor.example"
    Public Const ReadMeURL As String = "http://support.vendor.example/solution/articles/179771-new-installer-for-the-velriren-integration-for-myob"

End Class
