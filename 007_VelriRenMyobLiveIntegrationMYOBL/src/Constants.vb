' Gathers the shared values the integration reads by name: separate key and IV pairs for licensing
' and configuration data, log names, AccountRight entity type names, product version labels, cloud
' API settings, single-letter export status codes, log4net configuration file names and the
' default local server address. Everything is Const or Shared ReadOnly, so callers use it without
' making an instance. MyobCompanyFile takes its default server and port from here.
' MyobNetConnectionProperties takes its cloud API key, secret and redirect address from here when
' a file uses the cloud.
Imports Cyvorix.Framework.Crypto
Public Class Constants
    ''' <summary>
    ''' New Byte(31) gives the upper bound, so each key and IV array holds 32 bytes. Licensing and
    ''' configuration each get their own pair.
    ''' </summary>
    Public Shared ReadOnly KeyAndIvForLicensing As New KeyAndIV(New Byte(31) {},
                                                        New Byte(31) {})
    Public Shared ReadOnly KeyAndIvForConfig As New KeyAndIV(New Byte(31) {},
                                                        New Byte(31) {})

    Public Class LogName
        Public Const AppLogName As String = "VelriRen.MyobIntegration.Live"
        Public Const WriteXMLData As String = "VelriRen.MyobIntegration.GUI"
        Public Const AppLogNamebll As String = "VelriRen.MyobIntegration.Core"
        Public Const WriteXMLDatabll As String = "VelriRen.MyobIntegration.WriteXMLData"
    End Class

    ''' <summary>
    ''' Entity type names as plain strings, each equal to its constant's own name; for example, Item
    ''' is "Item".
    ''' </summary>
    Public Class MyobEntities
        Public Const ServiceInvoice As String = "ServiceInvoice"
        Public Const ServiceOrder As String = "ServiceOrder"
        Public Const ItemInvoice As String = "ItemInvoice"
        Public Const ItemOrder As String = "ItemOrder"
        Public Const ServiceBill As String = "ServiceBill"
        Public Const ServicePurchaseOrder As String = "ServicePurchaseOrder"
        Public Const ItemBill As String = "ItemBill"
        Public Const ItemPurchaseOrder As String = "ItemPurchaseOrder"
        Public Const Item As String = "Item"
        Public Const InventoryAdjustment As String = "InventoryAdjustment"
        Public Const Customer As String = "Customer"
        Public Const Supplier As String = "Supplier"
        Public Const Employee As String = "Employee"
        Public Const TaxCode As String = "TaxCode"
        Public Const Job As String = "Job"
        Public Const Category As String = "Category"
        Public Const Account As String = "Account"
    End Class

    Public Const Enterprise6 As String = "Enterprise v6"
    Public Const Enterprise65 As String = "Enterprise v6.5"

    Public Const Premier12 As String = "Premier v12"
    Public Const Premier125 As String = "Premier v12.5"

    Public Const Accounting18 As String = "Accounting/Plus v18"
    Public Const Accounting185 As String = "Accounting/Plus v18.5"

    Public Const Enterprise19 As String = "AccountRight Enterprise v19"
    Public Const Premier19 As String = "AccountRight Premier v19"
    Public Const Accounting19 As String = "AccountRight Plus v19"

    Public Const AccountRightLive As String = "AccountRight Live"

    Public Const DeveloperKey As String = "YOUR_DEVELOPER_KEY"
    Public Const AccountRightLiveDeveloperKey As String = "YOUR_API_KEY"
    Public Const AccountRightLiveDeveloperSecret As String = "YOUR_API_SECRET"
    Public Const AccountRightLiveRedirectUrl As String = "http://desktop"

    Public Const InvoiceExportSucceeded As String = "S"
    Public Const InvoiceExportFailed As String = "F"


    Public Const Log4netDebugFile As String = "log4net.Debug.xml"
    Public Const Log4netNormalFile As String = "log4net.Normal.xml"

    ''' <summary>
    ''' MyobCompanyFile.New sets these as its defaults.
    ''' </summary>
    Public Const DefaultLocalAccountRightLiveUrl As String = "localhost"
    Public Const DefaultLocalAccountRightLivePort As Integer = 8080

End Class
