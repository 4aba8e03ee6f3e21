' Static helper for the integration layer. It loads and saves the per-user XML settings file,
' which holds a default profile under appSettings and named profiles under MultiConfig. It parses
' the field-mapping XML into MyobMapping objects kept in shared state, and it runs connection and
' license tests against the accounting library and the web API. SetMyobMapping must run before
' MyobMappingList, MyobMappingXML or GetMyobMapping are read, and the shared Configuration must be
' set before the parameterless test path runs. AddConfigurationToNode and LoadConfiguration mirror
' each other: one writes each setting as an add element under a key, the other reads the same keys
' back through RetrieveElement, with the same keys encrypted on both sides.
Imports VelriRen.MyobLiveIntegration.CW
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports Cyvorix.Framework.LicenseValidator
Imports MYOB


Public Class Helper

    ''' <summary>
    ''' The MyobMappingList property throws while this is Nothing, so nothing can read a half-built
    ''' mapping before SetMyobMapping succeeds once.
    ''' </summary>
    Private Shared _MyobMappingList As MyobMappingList         '# Do not save to static class directly. But use "SetMyobMapping()" method.
    ''' <summary>
    ''' Backing store for the shared Configuration property. GetConfigForLicensing fills it from the
    ''' Default profile when it is Nothing, and TestMYOBConfiguration(Boolean) and
    ''' TestVelriRenConnection read it.
    ''' </summary>
    Private Shared _Configuration As Configuration

    ''' <summary>
    ''' Copies the stored connection settings into a WebRequestSettings. The fifth constructor
    ''' argument is always the literal "1", whatever the configuration holds.
    ''' </summary>
    Public Shared Function GetWebRequestSettingsFromConfiguration(oConfiguration As Configuration) As WebRequestSettings
        Dim oSettings As New WebRequestSettings(oConfiguration.VelriRenUserName, oConfiguration.VelriRenPassword, oConfiguration.VelriRenSite, _
                                                oConfiguration.VelriRenCompanyID, "1", oConfiguration.VelriRenPublicAPIKey, _
                                                oConfiguration.VelriRenPrivateAPIKey, oConfiguration.VelriRenAPIVersion)
        Return oSettings
    End Function

    ''' <summary>
    ''' Builds the same settings from loose values in the same argument order, again with "1" as the
    ''' fifth constructor argument. TestVelriRenConnection calls it with an empty user name and
    ''' password, so only site, company, API keys and version drive that test.
    ''' </summary>
    Public Shared Function GetWebRequestSettingsFromConfiguration(VelriRenUserName As String, VelriRenPassword As String, _
                                                             VelriRenSite As String, VelriRenCompanyID As String, _
                                                             PtPass As String, VelriRenPublicAPIKey As String, VelriRenPrivateAPIKey As String, VelriRenAPIVersion As String) As WebRequestSettings
        Dim oSettings As New WebRequestSettings(VelriRenUserName, VelriRenPassword, VelriRenSite, _
                                                VelriRenCompanyID, "1", VelriRenPublicAPIKey, _
                                                VelriRenPrivateAPIKey, VelriRenAPIVersion)
        Return oSettings
    End Function

    ''' <summary>
    ''' Raw mapping document last passed to SetMyobMapping. Reading it before that call throws
    ''' InvalidOperationException instead of returning Nothing.
    ''' </summary>
    Public Shared ReadOnly Property MyobMappingXML As Xml.XmlDocument
        Get
            If IsNothing(Helper._MyobMappingXML) Then
                Throw New InvalidOperationException("Helper._MyobMappingXML is not set.")
            End If
            Return Helper._MyobMappingXML
        End Get
    End Property

    ''' <summary>
    ''' Parsed form of the mapping document, rebuilt only inside SetMyobMapping. Edits made to the
    ''' XmlDocument after that call are not reflected here until SetMyobMapping runs again.
    ''' </summary>
    Public Shared ReadOnly Property MyobMappingList As MyobMappingList
        Get
            If IsNothing(Helper._MyobMappingList) Then
                Throw New InvalidOperationException("Helper._MyobMappingList is not set.")
            End If
            Return Helper._MyobMappingList
        End Get
    End Property

    Private Shared _MyobMappingXML As Xml.XmlDocument = Nothing
    ''' <summary>
    ''' Stores the document first and then parses it. If GetMyobMappingList throws on a malformed
    ''' node, MyobMappingXML already returns the new document while MyobMappingList keeps its
    ''' previous value, or still throws if it was never set.
    ''' </summary>
    Public Shared Sub SetMyobMapping(oXmlDoc As Xml.XmlDocument)
        If IsNothing(oXmlDoc) Then Throw New ArgumentNullException("oXmlDoc")
        Helper._MyobMappingXML = oXmlDoc
        Helper._MyobMappingList = Helper.GetMyobMappingList(Helper._MyobMappingXML)
    End Sub

    ''' <summary>
    ''' This static property is a helper bridge between a component that do not have reference to the Configuration object to this BLL. Prevent circular reference.
    ''' </summary>
    Public Shared Property Configuration As Configuration
        Get
            ' Nothing is loaded lazily here: the getter returns Nothing until a caller sets it or
            ' GetConfigForLicensing loads the Default profile.
            Return Helper._Configuration
        End Get
        Set(value As Configuration)
            ' Replaces the single object shared by every caller of Helper in the process,
            ' including the licensing delegates and the debug switch in TestVelriRenConnection.
            Helper._Configuration = value
        End Set
    End Property

    ''' <summary>
    ''' Linear search of MyobMappingList by MyobTableName. The first entry wins if the mapping XML
    ''' repeats a name. An absent table, or a missing SetMyobMapping call, throws, so callers never
    ''' receive Nothing.
    ''' </summary>
    Public Shared Function GetMyobMapping(oMyobTableName As String) As MyobMapping
        Dim oMyobMapping As MyobMapping = Nothing
        For Each m As MyobMapping In MyobMappingList
            If m.MyobTableName = oMyobTableName Then
                oMyobMapping = m
                Exit For
            End If
        Next

        If IsNothing(oMyobMapping) Then
            Throw New InvalidOperationException(String.Format("Cannot find MyobMapping with name '{0}'.", oMyobTableName))
        End If
        Return oMyobMapping
    End Function

    ''' <summary>
    ''' Converts a datasource Name attribute to the enum by comparing upper-cased enum member names,
    ''' so case is ignored: "customer", "Customer" and "CUSTOMER" all give Customer. NotSet is only
    ''' the starting value and is never returned. Any other string throws, and a Nothing string
    ''' fails at ToUpper. A new enum member needs its own Case here, or mapping files that use it
    ''' are rejected.
    ''' </summary>
    Private Shared Function ConvertStringToDatasourceName(oString As String) As Enums.DatasourceNameEnum
        Dim oDatasourceNameEnum As Enums.DatasourceNameEnum = Enums.DatasourceNameEnum.NotSet

        Select Case oString.ToUpper
            Case Enums.DatasourceNameEnum.Customer.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.Customer

            Case Enums.DatasourceNameEnum.ItemPurchasesFromInventory.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ItemPurchasesFromInventory

            Case Enums.DatasourceNameEnum.ItemSalesFromInvoices.ToString.ToUpper                  'ItemSalesFromInvoices
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ItemSalesFromInvoices

            Case Enums.DatasourceNameEnum.ItemsFromInventory.ToString.ToUpper                  'ItemsFromInventory
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ItemsFromInventory

            Case Enums.DatasourceNameEnum.ItemsFromInvoices.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ItemsFromInvoices

            Case Enums.DatasourceNameEnum.ServicePurchasesFromInventory.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ServicePurchasesFromInventory

            Case Enums.DatasourceNameEnum.ServiceSalesFromInvoices.ToString.ToUpper            '"ServiceSalesFromInvoices"
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ServiceSalesFromInvoices

            Case Enums.DatasourceNameEnum.ServicePurchasesFromExpenses.ToString.ToUpper           '"ServicePurchasesFromExpenses"
                oDatasourceNameEnum = Enums.DatasourceNameEnum.ServicePurchasesFromExpenses

            Case Enums.DatasourceNameEnum.Vendor.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.Vendor

            Case Enums.DatasourceNameEnum.VendorFromExpenses.ToString.ToUpper
                oDatasourceNameEnum = Enums.DatasourceNameEnum.VendorFromExpenses

            ' An unknown name fails the whole mapping load, because GetMyobMappingList does not
            ' catch this exception.
            Case Else
                Throw New ArgumentException(String.Format("Cannot convert string '{0}' to DatasourceNameEnum.", oString))
        End Select

        Return oDatasourceNameEnum
    End Function

    ''' <summary>
    ''' Expects a root element named Mapping. Each non-comment child becomes a MyobMapping with a
    ''' MyobTableName attribute. Each node under that child is read as a datasource with Name,
    ''' PSADatasetName and LowTableName attributes and two child elements, PSARelations and
    ''' FieldMappings. Required attributes and both child elements are dereferenced without checks,
    ''' so a missing one ends the load with an exception rather than a partial list.
    ''' </summary>
    Private Shared Function GetMyobMappingList(oXmlDoc As Xml.XmlDocument) As MyobMappingList
        Dim oMyobMappingList As New MyobMappingList

        ' A bare name selected from the document matches only the document element, so the root
        ' must be named exactly Mapping. Any other root name leaves oMapping Nothing and the loop
        ' below throws.
        Dim oMapping As Xml.XmlNode = oXmlDoc.SelectSingleNode("Mapping")
        For Each oMyobMappingNode As Xml.XmlNode In oMapping.ChildNodes
            ' XML comments appear as child nodes named "#comment" and are skipped here, and
            ' likewise in the relation and field lists below.
            If oMyobMappingNode.Name <> "#comment" Then
                Dim oMyobMapping As New MyobMapping()

                'Assign MYOBTableName
                oMyobMapping.MyobTableName = oMyobMappingNode.Attributes("MyobTableName").Value

                'Attach MappingDatasource to MYOBMapping
                For Each oDatasourceNode As Xml.XmlNode In oMyobMappingNode.ChildNodes

                    ' One new MappingDatasource per datasource node, appended to its mapping's
                    ' MappingDatasourceList in document order.
                    Dim oMappingDatasource As New MappingDatasource()

                    Dim DatasourceName As String = oDatasourceNode.Attributes("Name").Value
                    ' An unrecognised Name throws from ConvertStringToDatasourceName and aborts
                    ' the whole parse.
                    oMappingDatasource.DatasourceNameEnum = ConvertStringToDatasourceName(DatasourceName)

                    oMappingDatasource.PSADatasetName = oDatasourceNode.Attributes("PSADatasetName").Value
                    oMappingDatasource.LowTableName = oDatasourceNode.Attributes("LowTableName").Value

                    'To read all relationlist...
                    Dim oPSARelationList As New PSARelationList
                    ' Only the first PSARelations element is read. A datasource without one throws
                    ' at ChildNodes on the next line.
                    Dim oPSARelationNode As Xml.XmlNode = oDatasourceNode.SelectSingleNode("PSARelations")
                    For Each oRelationNode As Xml.XmlNode In oPSARelationNode.ChildNodes
                        If oRelationNode.Name <> "#comment" Then
                            Dim oPSARelation As New PSARelation
                            oPSARelation.RelationName = oRelationNode.Attributes("RelationName").Value
                            oPSARelation.ParentTableName = oRelationNode.Attributes("ParentTableName").Value
                            oPSARelation.ChildTableName = oRelationNode.Attributes("ChildTableName").Value
                            oPSARelationList.Add(oPSARelation)
                        End If
                    Next

                    oMappingDatasource.PSARelationList = oPSARelationList

                    'To read all Fields...
                    Dim o_FieldMappingList As New List(Of FieldMapping)
                    ' FieldMappings is required in the same way. An empty element yields an empty
                    ' list, and fields keep document order.
                    Dim FieldMappingNode As Xml.XmlNode = oDatasourceNode.SelectSingleNode("FieldMappings")
                    For Each oFiledNode As Xml.XmlNode In FieldMappingNode.ChildNodes
                        If oFiledNode.Name <> "#comment" Then
                            Dim oFieldMapping As New FieldMapping

                            oFieldMapping.MyobFieldName = oFiledNode.Attributes("MyobFieldName").Value
                            oFieldMapping.PSATableName = oFiledNode.Attributes("PSATableName").Value
                            oFieldMapping.PSAFieldName = oFiledNode.Attributes("PSAFieldName").Value
                            ' Truncate is optional and defaults to True when absent. When present
                            ' it must be text that Boolean.TryParse accepts, such as "true" or
                            ' "False" in any letter case, so "yes" or "1" throws.
                            If Not IsNothing(oFiledNode.Attributes("Truncate")) Then
                                Dim sBool As String = oFiledNode.Attributes("Truncate").Value
                                If Not Boolean.TryParse(sBool, oFieldMapping.IsTruncate) Then
                                    Throw New InvalidOperationException(String.Format("Cannot convert 'Truncate' field as it is not in a boolean format. Value was '{0}'.", sBool))
                                End If

                            Else
                                oFieldMapping.IsTruncate = True
                            End If

                            ' Identifier follows the same parsing rule but defaults to False when
                            ' absent.
                            If Not IsNothing(oFiledNode.Attributes("Identifier")) Then
                                Dim sBool As String = oFiledNode.Attributes("Identifier").Value
                                If Not Boolean.TryParse(sBool, oFieldMapping.IsIdentifier) Then
                                    Throw New InvalidOperationException(String.Format("Cannot convert 'Identifier' field as it is not in a boolean format. Value was '{0}'.", sBool))
                                End If

                            Else
                                oFieldMapping.IsIdentifier = False
                            End If

                            ' IsMyobAccountNumber is parsed the same way and also defaults to
                            ' False.
                            If Not IsNothing(oFiledNode.Attributes("IsMyobAccountNumber")) Then
                                Dim sBool As String = oFiledNode.Attributes("IsMyobAccountNumber").Value
                                If Not Boolean.TryParse(sBool, oFieldMapping.IsMyobAccountNumber) Then
                                    Throw New InvalidOperationException(String.Format("Cannot convert 'IsMyobAccountNumber' field as it is not in a boolean format. Value was '{0}'.", sBool))
                                End If
                            Else
                                oFieldMapping.IsMyobAccountNumber = False
                            End If

                            o_FieldMappingList.Add(oFieldMapping)

                        End If

                    Next

                    oMappingDatasource.FieldMappingList = o_FieldMappingList

                    'Add MappingDatasource to MYOBMapping...
                    oMyobMapping.MappingDatasourceList.Add(oMappingDatasource)
                Next

                'Add MYOBMapping to MYOBMappingList...
                oMyobMappingList.Add(oMyobMapping)

            End If
        Next

        Return oMyobMappingList
    End Function

    ''' <summary>
    ''' Linear search for the first datasource carrying the given enum. With
    ''' throwExceptionIfNotFound False, an absent entry returns Nothing, so those callers must test
    ''' the result. A Nothing list throws ArgumentNullException in both modes.
    ''' </summary>
    Public Shared Function FindMappingDatasource(oDataSourceNameEnum As Enums.DatasourceNameEnum, oDatasourceList As IList(Of MappingDatasource), Optional throwExceptionIfNotFound As Boolean = True) As MappingDatasource
        If IsNothing(oDatasourceList) Then Throw New ArgumentNullException("oDatasourceList")

        Dim IsFound As Boolean
        Dim oMappingDatasource As MappingDatasource = Nothing

        IsFound = False
        For Each m As MappingDatasource In oDatasourceList
            If m.DatasourceNameEnum = oDataSourceNameEnum Then
                oMappingDatasource = m
                IsFound = True
                Exit For
            End If
        Next

        If Not IsFound Then
            If throwExceptionIfNotFound Then
                Throw New InvalidOperationException(String.Format("Cannot find MappingDatasource with DatasourceNameEnum '{0}'", oDataSourceNameEnum.ToString))
            End If
        End If

        Return oMappingDatasource
    End Function

    ''' <summary>
    ''' Path of the per-user settings file: the roaming ApplicationData folder plus a fixed
    ''' subfolder, created on first call, then the application name with ".config". The name is the
    ''' entry assembly's, or the executing assembly's when there is no entry assembly, and a
    ''' non-empty pApplicationName overrides both. An entry assembly named Sync gives
    ''' ...\Sync.config, while pApplicationName "Tray" gives ...\Tray.config. Most callers in this
    ''' class pass no name and so share the entry assembly's file.
    ''' </summary>
    Public Shared Function GetConfigurationFileName(Optional ByVal pApplicationName As String = "") As String
        Dim sConfigFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Cyvorix"
        Dim oDirectoryInfo As IO.DirectoryInfo = New IO.DirectoryInfo(sConfigFilePath)

        If Not oDirectoryInfo.Exists Then
            oDirectoryInfo.Create()
        End If

        Dim sApplicationName As String = String.Empty
        ' GetEntryAssembly returns Nothing when the process was started from unmanaged code, so
        ' the executing assembly's name is the fallback.
        If Reflection.Assembly.GetEntryAssembly() Is Nothing Then
            sApplicationName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Else
            sApplicationName = Reflection.Assembly.GetEntryAssembly.GetName.Name
        End If

        If pApplicationName <> "" Then
            sApplicationName = pApplicationName
        End If
        Return sConfigFilePath & "\" & sApplicationName & ".config"
    End Function

    ''' <summary>
    ''' Seeds the file from the ConnectStringXML application setting only when the file is missing,
    ''' so an existing file is never overwritten. The template must contain an appSettings element,
    ''' because the Default profile is read and written there.
    ''' </summary>
    Public Shared Sub CreateEmptyConfigurationFile()
        Dim fileInfo As New IO.FileInfo(GetConfigurationFileName)

        If Not fileInfo.Exists Then
            Dim sw As IO.StreamWriter = fileInfo.CreateText
            sw.Write(My.Settings.ConnectStringXML)
            sw.Flush()
            sw.Close()
            sw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Writes one profile into the settings file. "Default" or a Nothing name goes into
    ''' appSettings, and any other name goes into a Config element under MultiConfig via
    ''' CreateConfig. The file is created from the template if missing, then loaded whole, changed
    ''' and written back, so settings outside the touched node survive. ConfigName on the passed
    ''' object is overwritten with the target name.
    ''' </summary>
    Public Shared Sub SaveConfiguration(oConfiguration As Configuration, ConfigName As String)

        Dim fileInfo As New IO.FileInfo(GetConfigurationFileName)

        If Not fileInfo.Exists Then
            Dim sw As IO.StreamWriter = fileInfo.CreateText
            sw.Write(My.Settings.ConnectStringXML)
            sw.Flush()
            sw.Close()
            sw.Dispose()
        End If

        Dim oXmlDoc As New Xml.XmlDocument
        oXmlDoc.Load(GetConfigurationFileName)
        oConfiguration.ConfigName = ConfigName
        ' A Nothing argument first stores Nothing in ConfigName. This branch replaces it with
        ' "Default" before AddConfigurationToNode calls ConfigName.ToString.
        If ConfigName = "Default" Or ConfigName Is Nothing Then
            oConfiguration.ConfigName = "Default"
            ' The first appSettings element anywhere in the document is used, wherever the
            ' template places it.
            Dim oAppNode As Xml.XmlNode = oXmlDoc.SelectSingleNode(".//appSettings")
            AddConfigurationToNode(oConfiguration, oXmlDoc, oAppNode)
        Else
            CreateConfig(oConfiguration, oXmlDoc, ConfigName)
        End If

        ' The appSettings path does not save on its own, so this final save is what persists it.
        ' CreateConfig has already saved the other path.
        oXmlDoc.Save(GetConfigurationFileName)


    End Sub

    ''' <summary>
    ''' Writes every setting of oConfiguration into oNode as add elements with key and value
    ''' attributes, creating missing ones and overwriting existing ones. This lets the same method
    ''' serve appSettings and a named Config element. Several empty settings are replaced with
    ''' defaults on the object itself before writing, so after a save the in-memory Configuration
    ''' holds those defaults too. Key names must match LoadConfiguration, and some differ from the
    ''' property name, such as IsAddMYOBItems for IsAddMYOBItemCard and MyobLicenseValue for
    ''' LicenseValue.
    ''' </summary>
    Public Shared Sub AddConfigurationToNode(oConfiguration As Configuration, oDoc As Xml.XmlDocument, oNode As Xml.XmlNode)
        ' An empty LastLoadedConfigName is both saved and left on the object as "Default".
        If String.IsNullOrEmpty(oConfiguration.LastLoadedConfigName) Then
            oConfiguration.LastLoadedConfigName = "Default"
        End If
        ' ConfigName must not be Nothing because ToString is called on it. SaveConfiguration
        ' guarantees this, and any other caller must do the same.
        UpdateElement(oNode, oDoc, "ConfigName", oConfiguration.ConfigName.ToString, False)
        UpdateElement(oNode, oDoc, "LastLoadedConfigName", oConfiguration.LastLoadedConfigName.ToString, False)
        ' Non-string settings are stored through ToString, so booleans are written as "True" or
        ' "False", which Convert.ToBoolean reads back on load.
        UpdateElement(oNode, oDoc, "LookupPeriod", oConfiguration.LookupPeriod.ToString, False)
        UpdateElement(oNode, oDoc, "InvoiceLookup", oConfiguration.InvoiceLookup.ToString, False)
        UpdateElement(oNode, oDoc, "CombineInvoices", oConfiguration.CombineInvoices.ToString, False)
        UpdateElement(oNode, oDoc, "PurchaseOrderLookup", oConfiguration.PurchaseOrderLookup.ToString, False)
        UpdateElement(oNode, oDoc, "BillIsReportable", oConfiguration.BillIsReportable.ToString, False)
        UpdateElement(oNode, oDoc, "RemoveTrailingZeroes", oConfiguration.RemoveTrailingZeroes.ToString, False)
        UpdateElement(oNode, oDoc, "MyobLicenseValue", oConfiguration.LicenseValue, False)
        UpdateElement(oNode, oDoc, "MYOBTaxExemptCode", oConfiguration.MYOBTaxExemptCode, False)
        UpdateElement(oNode, oDoc, "GSTTaxRate", oConfiguration.GSTTaxRate, False)
        UpdateElement(oNode, oDoc, "MYOBGSTTaxCode", oConfiguration.MYOBGSTTaxCode, False)
        UpdateElement(oNode, oDoc, "MYOBTaxCodeWhenBought", oConfiguration.MYOBTaxCodeWhenBought, False)
        UpdateElement(oNode, oDoc, "MYOBTaxCodeWhenSold", oConfiguration.MYOBTaxCodeWhenSold, False)

        UpdateElement(oNode, oDoc, "IsUpdatedMYOBCustomerCards", oConfiguration.IsUpdatedMYOBCustomerCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBEmployeeAsSupplierCards", oConfiguration.IsUpdateMYOBEmployeeAsSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBSupplierCards", oConfiguration.IsUpdateMYOBSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBItems", oConfiguration.IsUpdateMYOBItems.ToString, False)

        UpdateElement(oNode, oDoc, "IsAddMYOBCustomerCards", oConfiguration.IsAddMYOBCustomerCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBSupplierCards", oConfiguration.IsAddMYOBSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBEmployeeAsSupplierCards", oConfiguration.IsAddMYOBEmployeeAsSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBItems", oConfiguration.IsAddMYOBItemCard.ToString, False)
        UpdateElement(oNode, oDoc, "SupplierCardPrefix", oConfiguration.SupplierCardPrefix, False)
        UpdateElement(oNode, oDoc, "IsTruncateCardId", oConfiguration.IsTruncateCardId.ToString, False)

        ' InvoiceSummaryOnly is written as held. After LoadConfiguration maps True/False text,
        ' that is normally "1" or "2".
        UpdateElement(oNode, oDoc, "IsInvoiceSummaryOnly", oConfiguration.InvoiceSummaryOnly, False)

        UpdateElement(oNode, oDoc, "ProjectNameDelimiter", oConfiguration.ProjectNameDelimiter, False)
        UpdateElement(oNode, oDoc, "JobNumberFormat", oConfiguration.JobNumberFormat, False)

        ' Default ItemID is "ProductIDOnly", the same fallback LoadConfiguration applies to an
        ' empty value.
        If String.IsNullOrEmpty(oConfiguration.ItemID) Then
            oConfiguration.ItemID = "ProductIDOnly"
        End If
        UpdateElement(oNode, oDoc, "ItemID", oConfiguration.ItemID, False)

        UpdateElement(oNode, oDoc, "IsUseLocation", oConfiguration.IsUseLocation.ToString, False)
        UpdateElement(oNode, oDoc, "SaleLocationID", oConfiguration.SaleLocationID, False)
        UpdateElement(oNode, oDoc, "IsLoggingEnabled", oConfiguration.IsLoggingEnabled.ToString, False)
        UpdateElement(oNode, oDoc, "IsJSONLoggingEnabled", oConfiguration.IsJSONLoggingEnabled.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncluded", oConfiguration.IsTaxIncluded.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncludedPurchase", oConfiguration.IsTaxIncludedPurchase.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncludedExpense", oConfiguration.IsTaxIncludedExpense.ToString, False)
        UpdateElement(oNode, oDoc, "TaxPurchaseOption", oConfiguration.TaxPurchaseOption, False)
        UpdateElement(oNode, oDoc, "TaxExpenseOption", oConfiguration.TaxExpenseOption, False)


        ' Empty export and delivery statuses default to the order and to-be-printed values from
        ' Constants. The same pattern repeats for the purchase and expense statuses below.
        If String.IsNullOrEmpty(oConfiguration.ExportSalesAS) Then
            oConfiguration.ExportSalesAS = Constants.SaleStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportSalesAS", oConfiguration.ExportSalesAS, False)

        If oConfiguration.InvoiceDeliveryStatus = String.Empty Then
            oConfiguration.InvoiceDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "InvoiceDeliveryStatus", oConfiguration.InvoiceDeliveryStatus, False)
        UpdateElement(oNode, oDoc, "TruncateInvoiceNumber", oConfiguration.TruncateInvoiceNumber.ToString, False)
        UpdateElement(oNode, oDoc, "TruncateItemDescription", oConfiguration.TruncateItemDescription.ToString, False)

        If String.IsNullOrEmpty(oConfiguration.ExportServicePurchaseExpensesAs) Then
            oConfiguration.ExportServicePurchaseExpensesAs = Constants.PurchaseStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportServicePurchaseExpensesAs", oConfiguration.ExportServicePurchaseExpensesAs, False)

        If String.IsNullOrEmpty(oConfiguration.ExpenseServicePurchaseDeliveryStatus) Then
            oConfiguration.ExpenseServicePurchaseDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "ExpenseServicePurchaseDeliveryStatus", oConfiguration.ExpenseServicePurchaseDeliveryStatus, False)

        If String.IsNullOrEmpty(oConfiguration.ExportPurchasesAS) Then
            oConfiguration.ExportPurchasesAS = Constants.PurchaseStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportPurchasesAS", oConfiguration.ExportPurchasesAS, False)

        If String.IsNullOrEmpty(oConfiguration.PurchaseDeliveryStatus) Then
            oConfiguration.PurchaseDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "PurchaseDeliveryStatus", oConfiguration.PurchaseDeliveryStatus, False)
        UpdateElement(oNode, oDoc, "TruncatePurchaseNumber", oConfiguration.TruncatePurchaseNumber.ToString, False)
        ' Saved under IsTaxProcurementFreight although the property is
        ' IsTaxableProcurementFreight; LoadConfiguration reads the same key.
        UpdateElement(oNode, oDoc, "IsTaxProcurementFreight", oConfiguration.IsTaxableProcurementFreight.ToString, False)
        UpdateElement(oNode, oDoc, "PurchaseLocationID", oConfiguration.PurchaseLocationID, False)

        UpdateElement(oNode, oDoc, "IsUsePaymentTerm", oConfiguration.IsUsePaymentTerm.ToString, False)

        UpdateElement(oNode, oDoc, "UseCategory", oConfiguration.UseCategory, False)
        UpdateElement(oNode, oDoc, "CategoryText", oConfiguration.CategoryText, False)
        UpdateElement(oNode, oDoc, "UseLocation", oConfiguration.UseLocation, False)
        UpdateElement(oNode, oDoc, "LocationText", oConfiguration.LocationText, False)

        UpdateElement(oNode, oDoc, "VelriRenSite", oConfiguration.VelriRenSite, False)
        UpdateElement(oNode, oDoc, "VelriRenCompanyID", oConfiguration.VelriRenCompanyID, False)
        UpdateElement(oNode, oDoc, "VelriRenUserName", oConfiguration.VelriRenUserName, False)
        ' The passwords, the private API key and the cloud tokens are passed True.
        ' LoadConfiguration decrypts exactly these keys, so a change to this flag must be
        ' made on both sides together.
        UpdateElement(oNode, oDoc, "VelriRenPassword", oConfiguration.VelriRenPassword, True)
        UpdateElement(oNode, oDoc, "VelriRenPublicAPIKey", oConfiguration.VelriRenPublicAPIKey, False)
        UpdateElement(oNode, oDoc, "VelriRenPrivateAPIKey", oConfiguration.VelriRenPrivateAPIKey, True)
        UpdateElement(oNode, oDoc, "VelriRenAPIVersion", oConfiguration.VelriRenAPIVersion, False)

        ' Export choices default to enum member names stored as text: ItemSales, ServicePurchases
        ' and ItemPurchases.
        If String.IsNullOrEmpty(oConfiguration.ExportInvoiceAs) Then
            oConfiguration.ExportInvoiceAs = Enums.InvoiceExportOptions.ItemSales.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportInvoiceAs", oConfiguration.ExportInvoiceAs, False)

        If String.IsNullOrEmpty(oConfiguration.ExportExpenseAs) Then
            oConfiguration.ExportExpenseAs = Enums.ExpenseExportOptions.ServicePurchases.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportExpenseAs", oConfiguration.ExportExpenseAs, False)

        If String.IsNullOrEmpty(oConfiguration.ExportInventoryAS) Then
            oConfiguration.ExportInventoryAS = Enums.PurchaseExportOptions.ItemPurchases.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportInventoryAS", oConfiguration.ExportInventoryAS, False)

        UpdateElement(oNode, oDoc, "IsIncludeInvoice", oConfiguration.IsIncludeInvoice.ToString, False)
        UpdateElement(oNode, oDoc, "IsIncludeExpense", oConfiguration.IsIncludeExpense.ToString, False)
        UpdateElement(oNode, oDoc, "IsIncludeInventory", oConfiguration.IsIncludeInventory.ToString, False)

        ' Saved as yyyy-MM-dd, which LoadConfiguration parses back with Convert.ToDateTime. An
        ' unparseable value there falls back to yesterday.
        UpdateElement(oNode, oDoc, "InvoiceUpdateDateTo", oConfiguration.InvoiceUpdateDateTo.ToString("yyyy-MM-dd"), False)

        ' PurchaseOrderDateOption defaults to "podate" and the supplier invoice option to
        ' "Vendor", matching LoadConfiguration's fallbacks. The second is stored under the key
        ' PurchaseOrderSupplierInvoiceOption.
        If String.IsNullOrEmpty(oConfiguration.PurchaseOrderDateOption) Then
            oConfiguration.PurchaseOrderDateOption = "podate"
        End If
        UpdateElement(oNode, oDoc, "PurchaseOrderDateOption", oConfiguration.PurchaseOrderDateOption.ToString, False)

        If String.IsNullOrEmpty(oConfiguration.PurchaseSupplierInvoiceNumberOption) Then
            oConfiguration.PurchaseSupplierInvoiceNumberOption = "Vendor"
        End If
        UpdateElement(oNode, oDoc, "PurchaseOrderSupplierInvoiceOption", oConfiguration.PurchaseSupplierInvoiceNumberOption.ToString, False)

        ' When payment terms are off, stored keys PaymentTerm_1, PaymentTerm_2 and so on are
        ' deleted, counting up from 1 and stopping at the first missing index. With PaymentTerm_1,
        ' PaymentTerm_2 and PaymentTerm_4 present, the first two are removed and PaymentTerm_4
        ' stays. When terms are on, this method writes none of them; ReadPaymentTermsFromConfig
        ' only reads them.
        If oConfiguration.IsUsePaymentTerm = False Then
            Dim iIndex As Integer
            Dim sKey As String
            Dim sValue As String = String.Empty
            iIndex = 1
            sKey = "PaymentTerm_" & iIndex
            ' RetrieveElement returns Nothing only for an absent key, so an entry with an empty
            ' value still counts as present and is removed.
            sValue = RetrieveElement(oNode, sKey, False)
            While IsNothing(sValue) = False
                Dim oChildNodes As Xml.XmlNodeList = oNode.ChildNodes
                sKey = "PaymentTerm_" & iIndex
                For Each oChild As Xml.XmlNode In oChildNodes
                    ' A child without a "key" attribute, such as a comment, is skipped.
                    If oChild.Attributes IsNot Nothing AndAlso oChild.Attributes("key") IsNot Nothing AndAlso oChild.Attributes("key").Value.Trim = sKey.Trim Then
                        oNode.RemoveChild(oChild)
                    End If
                Next
                iIndex = iIndex + 1
                sValue = RetrieveElement(oNode, "PaymentTerm_" & iIndex, False)
            End While
        End If
        ' CompanyFileId and MyobLiveVersion are read back with CInt, so the stored text must be an
        ' integer or the load fails.
        UpdateElement(oNode, oDoc, "CompanyFileId", oConfiguration.CompanyFileId, False)
        UpdateElement(oNode, oDoc, "CompanyName", oConfiguration.CompanyName, False)
        UpdateElement(oNode, oDoc, "SelectedCompanyID", oConfiguration.SelectedCompanyID, False)
        UpdateElement(oNode, oDoc, "MyobCompanyFilePath", oConfiguration.MyobCompanyFilePath, False)
        UpdateElement(oNode, oDoc, "MyobApplicationPath", oConfiguration.MyobApplicationPath, False)
        UpdateElement(oNode, oDoc, "MyobLiveVersion", oConfiguration.MyobLiveVersion, False)
        UpdateElement(oNode, oDoc, "MyobLiveUsername", oConfiguration.MyobLiveUsername, False)
        UpdateElement(oNode, oDoc, "MyobLivePassword", oConfiguration.MyobLivePassword, True)
        UpdateElement(oNode, oDoc, "Scheme", oConfiguration.Scheme, False)
        UpdateElement(oNode, oDoc, "LibraryServer", oConfiguration.LibraryServer, False)
        UpdateElement(oNode, oDoc, "LibraryServerPort", oConfiguration.LibraryServerPort, False)
        UpdateElement(oNode, oDoc, "AccountRightLiveCompanyFileId", oConfiguration.AccountRightLiveCompanyFileId, False)
        UpdateElement(oNode, oDoc, "UsingCloud", oConfiguration.UsingCloud.ToString, False)
        ' Cloud related
        UpdateElement(oNode, oDoc, "CloudAccessToken", oConfiguration.CloudAccessToken, True)
        UpdateElement(oNode, oDoc, "CloudTokenExpiresIn", oConfiguration.CloudTokenExpiresIn.ToString, False)
        UpdateElement(oNode, oDoc, "CloudTokenHasExpired", oConfiguration.CloudTokenHasExpired.ToString, False)
        UpdateElement(oNode, oDoc, "CloudTokenReceivedTime", oConfiguration.CloudTokenReceivedTime, False)
        UpdateElement(oNode, oDoc, "CloudRefreshToken", oConfiguration.CloudRefreshToken, True)
        UpdateElement(oNode, oDoc, "CloudTokenScope", oConfiguration.CloudTokenScope, False)
        UpdateElement(oNode, oDoc, "CloudTokenType", oConfiguration.CloudTokenType, False)

        UpdateElement(oNode, oDoc, "TimerRunInterval", oConfiguration.TimerRunInterval.ToString, False)
        UpdateElement(oNode, oDoc, "TimerEmailCheck", oConfiguration.TimerEmailCheck.ToString, False)
        UpdateElement(oNode, oDoc, "EmailSMTP", oConfiguration.EmailSMTP, False)
        UpdateElement(oNode, oDoc, "EmailUsername", oConfiguration.EmailUsername, False)
        ' EmailPassword is encrypted as well and is decrypted on load along with the other secret
        ' keys.
        UpdateElement(oNode, oDoc, "EmailPassword", oConfiguration.EmailPassword, True)
        UpdateElement(oNode, oDoc, "EmailFromEmail", oConfiguration.EmailFromEmail, False)
        UpdateElement(oNode, oDoc, "EmailFromName", oConfiguration.EmailFromName, False)
        UpdateElement(oNode, oDoc, "EmailToEmail", oConfiguration.EmailToEmail, False)
        UpdateElement(oNode, oDoc, "EmailToName", oConfiguration.EmailToName, False)
        UpdateElement(oNode, oDoc, "EmailTemplate", oConfiguration.EmailTemplate, False)
        UpdateElement(oNode, oDoc, "EmailSubject", oConfiguration.EmailSubject, False)
        UpdateElement(oNode, oDoc, "EmailPort", oConfiguration.EmailPort, False)
    End Sub

    ''' <summary>
    ''' Makes sure a MultiConfig element exists under the document element and that it holds a
    ''' Config child whose Name equals configname, then writes the settings into that Config. The
    ''' file is saved after each structural change and again at the end. Every save goes to
    ''' GetConfigurationFileName() without an application name, whatever file oDoc was loaded from.
    ''' </summary>
    Public Shared Sub CreateConfig(oConfiguration As Configuration, oDoc As Xml.XmlDocument, configname As String)
        'Save Multi Config
        Dim multi As Xml.XmlNode = oDoc.SelectSingleNode(".//MultiConfig")
        If multi Is Nothing Then
            multi = oDoc.CreateNode(Xml.XmlNodeType.Element, "MultiConfig", "")
            multi.InnerText = ""
            oDoc.DocumentElement.AppendChild(multi)
            oDoc.Save(GetConfigurationFileName)
        End If

        ' The name is embedded in an XPath literal, so the lookup matches the Name attribute
        ' exactly. An existing Config is found and reused, so saving the same name twice never
        ' creates a duplicate.
        Dim configNode As Xml.XmlNode = multi.SelectSingleNode(String.Format(".//Config[@Name='{0}']", configname))
        If configNode Is Nothing Then
            Dim cfg As Xml.XmlElement = oDoc.CreateElement("Config")
            cfg.SetAttribute("Name", configname)
            cfg.InnerText = ""
            multi.AppendChild(cfg)
            oDoc.Save(GetConfigurationFileName)
        End If

        ' Selected again so that a newly appended element and an existing one are both reached the
        ' same way.
        configNode = multi.SelectSingleNode(String.Format(".//Config[@Name='{0}']", configname))
        AddConfigurationToNode(oConfiguration, oDoc, configNode)

        oDoc.Save(GetConfigurationFileName)

    End Sub


    ''' <summary>
    ''' Removes the named Config element from MultiConfig and saves. It never touches appSettings,
    ''' so the Default profile cannot be removed this way. A name with no Config element, or a file
    ''' without MultiConfig, ends in an exception rather than being ignored.
    ''' </summary>
    Public Shared Sub DeleteConfig(configname As String)
        Dim xmlDoc As New Xml.XmlDocument()
        xmlDoc.Load(GetConfigurationFileName)
        Dim configNode As Xml.XmlNode
        Dim multi As Xml.XmlNode = xmlDoc.SelectSingleNode(".//MultiConfig")

        configNode = multi.SelectSingleNode(String.Format(".//Config[@Name='{0}']", configname))
        multi.RemoveChild(configNode)

        xmlDoc.Save(GetConfigurationFileName)
    End Sub


    ''' <summary>
    ''' "Default" is always first, followed by named profiles in document order. Any failure, such
    ''' as a missing file, is swallowed and the function then returns a list holding only
    ''' "Default".
    ''' </summary>
    Public Shared Function GetConfigNameList() As List(Of String)
        Try
            Dim oDoc As New Xml.XmlDocument()
            oDoc.Load(GetConfigurationFileName)

            Dim multi As Xml.XmlNode = oDoc.SelectSingleNode(".//MultiConfig")
            Dim list As New List(Of String)
            list.Add("Default")
            If Not multi Is Nothing Then


                ' Lists Config elements anywhere below MultiConfig. One without a Name attribute
                ' makes GetNamedItem return Nothing, and the catch then returns just "Default".
                Dim i As Xml.XmlNodeList = multi.SelectNodes(".//Config")
                For Each c As Xml.XmlNode In i
                    Dim configName As String = c.Attributes.GetNamedItem("Name").Value
                    list.Add(configName)
                Next
            End If
            Return list

        Catch ex As Exception
            Return New List(Of String) From {"Default"}
        End Try
    End Function


    ''' <summary>
    ''' Write half of the licensing delegate pair. The license validator's configuration is always
    ''' persisted as the Default profile, so licensing state lands in appSettings.
    ''' </summary>
    Private Shared Sub SaveConfigForLicensing(config As ILicenseConfiguration)
        SaveConfiguration(config, "Default")
    End Sub

    ''' <summary>
    ''' Upserts one add element keyed by key. An existing element anywhere below oNode is reused;
    ''' otherwise a new one is appended directly to oNode. With IsEncryptRequired, a non-Nothing
    ''' value is encrypted with the configuration key from Constants. Nothing is stored as an empty
    ''' string.
    ''' </summary>
    Public Shared Sub UpdateElement(oNode As Xml.XmlNode, oDoc As Xml.XmlDocument, key As String, value As String, IsEncryptRequired As Boolean, Optional xElement As Xml.XmlElement = Nothing)
        Dim oElement As Xml.XmlElement = oNode.SelectSingleNode(String.Format(".//add[@key='{0}']", key))
        If oElement Is Nothing Then
            oElement = oDoc.CreateElement("add")
            oElement.SetAttribute("key", key)
            oNode.AppendChild(oElement)
        End If
        If IsEncryptRequired Then
            Dim oSimpleCryptography As New Cyvorix.Framework.Crypto.SimpleCryptography(Constants.KeyAndIvForConfig)
            ' A Nothing value skips encryption and is then written as an empty string, so the
            ' stored value is empty and unencrypted.
            If Not IsNothing(value) Then
                value = oSimpleCryptography.Encrypt(value)
            End If
        End If

        If IsNothing(value) Then
            value = String.Empty
        End If
        oElement.SetAttribute("value", value)

    End Sub

    ''' <summary>
    ''' Returns Nothing when the key is absent and an empty string when the element has no value
    ''' attribute. Decryption is applied only to a value that was found; a value that does not
    ''' decrypt, as one saved in clear text before its key was encrypted, is returned as stored.
    ''' </summary>
    Public Shared Function RetrieveElement(oNode As Xml.XmlNode, key As String, IsDecryptRequired As Boolean) As String
        Dim value As String
        Dim oElement As Xml.XmlElement = oNode.SelectSingleNode(String.Format(".//add[@key='{0}']", key))
        If oElement Is Nothing Then
            value = Nothing
        Else
            value = oElement.GetAttribute("value")
        End If
        If IsDecryptRequired And value IsNot Nothing Then
            Dim oSimpleCryptography As New Cyvorix.Framework.Crypto.SimpleCryptography(Constants.KeyAndIvForConfig)
            Try
                value = oSimpleCryptography.Decrypt(value)
            Catch ex As System.Security.Cryptography.CryptographicException
            End Try
        End If

        Return value
    End Function

    ''' <summary>
    ''' Builds a Configuration from one profile of the settings file. If the file is missing, the
    ''' new object is returned untouched with its constructor defaults. "Default" reads appSettings,
    ''' and any other name reads the matching Config under MultiConfig. A name with no such element
    ''' leaves appnode Nothing, so the first RetrieveElement throws. Keys absent from the file get
    ''' the per-field fallbacks below.
    ''' </summary>
    Public Shared Function LoadConfiguration(configname As String, Optional ByVal pApplicationName As String = "") As Configuration

        Dim oConfiguration As New Configuration

        If Not CheckMYOBConfigurationFile(pApplicationName) Then
            Return oConfiguration
        End If

        Dim oXmlDoc As New Xml.XmlDocument()
            ' The file is resolved with pApplicationName here. PaymentTermLists below comes from
            ' ReadPaymentTermsFromConfig, which always uses the file for the default application
            ' name.
            oXmlDoc.Load(GetConfigurationFileName(pApplicationName))

        Dim appnode As Xml.XmlNode = Nothing

            If configname = "Default" Then
                appnode = oXmlDoc.SelectSingleNode(".//appSettings")
            Else
                Dim multi As Xml.XmlNode = oXmlDoc.SelectSingleNode(".//MultiConfig")
                appnode = multi.SelectSingleNode(String.Format(".//Config[@Name='{0}']", configname))
            End If

            oConfiguration.ConfigName = RetrieveElement(appnode, "ConfigName", False)
            oConfiguration.LastLoadedConfigName = RetrieveElement(appnode, "LastLoadedConfigName", False)
            ' Convert.ToBoolean returns False for a Nothing string, so an absent key reads as
            ' False. An empty value attribute throws FormatException, but booleans saved by
            ' AddConfigurationToNode are always "True" or "False".
            oConfiguration.InvoiceLookup = Convert.ToBoolean(RetrieveElement(appnode, "InvoiceLookup", False))
            oConfiguration.PurchaseOrderLookup = Convert.ToBoolean(RetrieveElement(appnode, "PurchaseOrderLookup", False))
            oConfiguration.CombineInvoices = Convert.ToBoolean(RetrieveElement(appnode, "CombineInvoices", False))
            ' BillIsReportable defaults to True when its key is absent, unlike the lookup flags
            ' above.
            Dim billReportable As String = RetrieveElement(appnode, "BillIsReportable", False)
            If IsNothing(billReportable) Then
                oConfiguration.BillIsReportable = True
            Else
                oConfiguration.BillIsReportable = Convert.ToBoolean(billReportable)
            End If
            oConfiguration.LookupPeriod = Convert.ToDouble(RetrieveElement(appnode, "LookupPeriod", False))
            oConfiguration.RemoveTrailingZeroes = Convert.ToBoolean(RetrieveElement(appnode, "RemoveTrailingZeroes", False))
            oConfiguration.LicenseValue = RetrieveElement(appnode, "MyobLicenseValue", False)
            oConfiguration.MYOBTaxExemptCode = RetrieveElement(appnode, "MYOBTaxExemptCode", False)
            oConfiguration.GSTTaxRate = RetrieveElement(appnode, "GSTTaxRate", False)
            oConfiguration.MYOBGSTTaxCode = RetrieveElement(appnode, "MYOBGSTTaxCode", False)
            oConfiguration.MYOBTaxCodeWhenBought = RetrieveElement(appnode, "MYOBTaxCodeWhenBought", False)
            oConfiguration.MYOBTaxCodeWhenSold = RetrieveElement(appnode, "MYOBTaxCodeWhenSold", False)

            oConfiguration.ExportSalesAS = RetrieveElement(appnode, "ExportSalesAS", False)
            Dim truncateInvoice As String = RetrieveElement(appnode, "TruncateInvoiceNumber", False)
            If IsNothing(truncateInvoice) = True Then
                oConfiguration.TruncateInvoiceNumber = False
            Else
                oConfiguration.TruncateInvoiceNumber = Convert.ToBoolean(truncateInvoice)
            End If

            ' Here an empty string also maps to False, whereas the neighbouring flags test only
            ' for Nothing.
            Dim truncateItem As String = RetrieveElement(appnode, "TruncateItemDescription", False)
            If String.IsNullOrEmpty(truncateItem) Then
                oConfiguration.TruncateItemDescription = False
            Else
                oConfiguration.TruncateItemDescription = Convert.ToBoolean(truncateItem)
            End If

            oConfiguration.InvoiceDeliveryStatus = RetrieveElement(appnode, "InvoiceDeliveryStatus", False)
            oConfiguration.IsUpdatedMYOBCustomerCards = Convert.ToBoolean(RetrieveElement(appnode, "IsUpdatedMYOBCustomerCards", False))
            oConfiguration.IsUpdateMYOBEmployeeAsSupplierCards = Convert.ToBoolean(RetrieveElement(appnode, "IsUpdateMYOBEmployeeAsSupplierCards", False))
            oConfiguration.IsUpdateMYOBSupplierCards = Convert.ToBoolean(RetrieveElement(appnode, "IsUpdateMYOBSupplierCards", False))
            oConfiguration.IsUpdateMYOBItems = Convert.ToBoolean(RetrieveElement(appnode, "IsUpdateMYOBItems", False))

            oConfiguration.IsAddMYOBCustomerCards = Convert.ToBoolean(RetrieveElement(appnode, "IsAddMYOBCustomerCards", False))
            oConfiguration.IsAddMYOBSupplierCards = Convert.ToBoolean(RetrieveElement(appnode, "IsAddMYOBSupplierCards", False))
            oConfiguration.IsAddMYOBEmployeeAsSupplierCards = Convert.ToBoolean(RetrieveElement(appnode, "IsAddMYOBEmployeeAsSupplierCards", False))
            oConfiguration.IsAddMYOBItemCard = Convert.ToBoolean(RetrieveElement(appnode, "IsAddMYOBItems", False))

            oConfiguration.SupplierCardPrefix = RetrieveElement(appnode, "SupplierCardPrefix", False)
            ' Boolean.Parse, unlike Convert.ToBoolean, throws on Nothing, which is why the absent
            ' case is checked first.
            Dim truncateCard As String = RetrieveElement(appnode, "IsTruncateCardId", False)
            If IsNothing(truncateCard) = True Then
                oConfiguration.IsTruncateCardId = False
            Else
                oConfiguration.IsTruncateCardId = Boolean.Parse(truncateCard)
            End If

            ' Maps stored text to the codes held in InvoiceSummaryOnly. Absent, empty or "True"
            ' gives "1", "False" gives "2", and any other text, such as "2" written by a later
            ' save, is kept as is. A file holding "True" therefore loads as "1" and is written
            ' back as "1" on the next save.
            Dim invoicesummaryOnlyText As String = RetrieveElement(appnode, "IsInvoiceSummaryOnly", False)
            If String.IsNullOrEmpty(invoicesummaryOnlyText) Then
                oConfiguration.InvoiceSummaryOnly = "1"
            Else
                Select Case invoicesummaryOnlyText
                    Case "True"
                        oConfiguration.InvoiceSummaryOnly = "1"
                    Case "False"
                        oConfiguration.InvoiceSummaryOnly = "2"
                    Case Else
                        oConfiguration.InvoiceSummaryOnly = invoicesummaryOnlyText

                End Select
            End If
            oConfiguration.ProjectNameDelimiter = RetrieveElement(appnode, "ProjectNameDelimiter", False)

            oConfiguration.JobNumberFormat = RetrieveElement(appnode, "JobNumberFormat", False)

            ' ItemID falls back to "ProductIDOnly" when absent or empty. In Visual Basic, Nothing
            ' compared with String.Empty is True, so both cases reach this branch.
            oConfiguration.ItemID = RetrieveElement(appnode, "ItemID", False)
            If oConfiguration.ItemID = String.Empty Then
                oConfiguration.ItemID = "ProductIDOnly"
            End If

            Dim isUseLocation As String = RetrieveElement(appnode, "IsUseLocation", False)
            If IsNothing(isUseLocation) = True Then
                oConfiguration.IsUseLocation = False
            Else
                oConfiguration.IsUseLocation = Convert.ToBoolean(isUseLocation)
            End If
            oConfiguration.SaleLocationID = RetrieveElement(appnode, "SaleLocationID", False)

            Dim isLog As String = RetrieveElement(appnode, "IsLoggingEnabled", False)
            If IsNothing(isLog) = True Then
                oConfiguration.IsLoggingEnabled = False
            Else
                oConfiguration.IsLoggingEnabled = Convert.ToBoolean(isLog)
            End If

            Dim isJSONLog As String = RetrieveElement(appnode, "IsJSONLoggingEnabled", False)
            If IsNothing(isJSONLog) = True Then
                oConfiguration.IsJSONLoggingEnabled = False
            Else
                oConfiguration.IsJSONLoggingEnabled = Convert.ToBoolean(isJSONLog)
            End If

            Dim isTaxIncluded As String = RetrieveElement(appnode, "IsTaxIncluded", False)
            If IsNothing(isTaxIncluded) = True Then
                oConfiguration.IsTaxIncluded = False
            Else
                oConfiguration.IsTaxIncluded = Convert.ToBoolean(isTaxIncluded)
            End If

            Dim isTaxIncludedPurchase As String = RetrieveElement(appnode, "IsTaxIncludedPurchase", False)
            If IsNothing(isTaxIncludedPurchase) = True Then
                oConfiguration.IsTaxIncludedPurchase = False
            Else
                oConfiguration.IsTaxIncludedPurchase = Convert.ToBoolean(isTaxIncludedPurchase)
            End If

            ' IsTaxIncludedExpense defaults to True when absent, while the sale and purchase
            ' variants default to False.
            Dim isTaxIncludedExpense As String = RetrieveElement(appnode, "IsTaxIncludedExpense", False)
            If IsNothing(isTaxIncludedExpense) = True Then
                oConfiguration.IsTaxIncludedExpense = True
            Else
                oConfiguration.IsTaxIncludedExpense = Convert.ToBoolean(isTaxIncludedExpense)
            End If

            ' An empty purchase tax option is derived from its flag: IsTaxIncludedPurchase True
            ' gives "TaxInclusive" and False gives "TaxExclusive".
            oConfiguration.TaxPurchaseOption = RetrieveElement(appnode, "TaxPurchaseOption", False)
            If String.IsNullOrEmpty(oConfiguration.TaxPurchaseOption) Then
                If oConfiguration.IsTaxIncludedPurchase = True Then
                    oConfiguration.TaxPurchaseOption = "TaxInclusive"
                Else
                    oConfiguration.TaxPurchaseOption = "TaxExclusive"
                End If
            End If

            ' Same derivation for expenses. A file with neither TaxExpenseOption nor
            ' IsTaxIncludedExpense loads as "TaxInclusive", because that flag defaulted to True
            ' above.
            oConfiguration.TaxExpenseOption = RetrieveElement(appnode, "TaxExpenseOption", False)
            If String.IsNullOrEmpty(oConfiguration.TaxExpenseOption) Then
                If oConfiguration.IsTaxIncludedExpense = True Then
                    oConfiguration.TaxExpenseOption = "TaxInclusive"
                Else
                    oConfiguration.TaxExpenseOption = "TaxExclusive"
                End If
            End If
            oConfiguration.ExportPurchasesAS = RetrieveElement(appnode, "ExportPurchasesAS", False)
            oConfiguration.PurchaseDeliveryStatus = RetrieveElement(appnode, "PurchaseDeliveryStatus", False)
            oConfiguration.PurchaseLocationID = RetrieveElement(appnode, "PurchaseLocationID", False)
            Dim truncatePurchase As String = RetrieveElement(appnode, "TruncatePurchaseNumber", False)
            If IsNothing(truncatePurchase) = True Then
                oConfiguration.TruncatePurchaseNumber = False
            Else
                oConfiguration.TruncatePurchaseNumber = Convert.ToBoolean(truncatePurchase)
            End If

            Dim taxfreight As String = RetrieveElement(appnode, "IsTaxProcurementFreight", False)
            If IsNothing(taxfreight) = True Then
                oConfiguration.IsTaxableProcurementFreight = False
            Else
                oConfiguration.IsTaxableProcurementFreight = Convert.ToBoolean(taxfreight)
            End If

            oConfiguration.ExportServicePurchaseExpensesAs = RetrieveElement(appnode, "ExportServicePurchaseExpensesAs", False)
            oConfiguration.ExpenseServicePurchaseDeliveryStatus = RetrieveElement(appnode, "ExpenseServicePurchaseDeliveryStatus", False)
            ' PaymentTermLists is filled only when the IsUsePaymentTerm key exists, whether its
            ' value is True or False. When the key is absent, the list keeps the Configuration's
            ' own initial value.
            Dim usePaymentTerm As String = RetrieveElement(appnode, "IsUsePaymentTerm", False)
            If IsNothing(usePaymentTerm) = True Then
                oConfiguration.IsUsePaymentTerm = False
            Else
                oConfiguration.IsUsePaymentTerm = Convert.ToBoolean(usePaymentTerm)
                oConfiguration.PaymentTermLists = ReadPaymentTermsFromConfig()
            End If

            ' Both UseCategory and UseLocation fall back to "DoNotUse", and in that case their
            ' text is forced empty, ignoring any stored CategoryText or LocationText.
            oConfiguration.UseCategory = RetrieveElement(appnode, "UseCategory", False)
            If String.IsNullOrEmpty(oConfiguration.UseCategory) Then
                oConfiguration.UseCategory = "DoNotUse"
                oConfiguration.CategoryText = String.Empty
            Else
                oConfiguration.CategoryText = RetrieveElement(appnode, "CategoryText", False)
            End If

            oConfiguration.UseLocation = RetrieveElement(appnode, "UseLocation", False)
            If String.IsNullOrEmpty(oConfiguration.UseLocation) Then
                oConfiguration.UseLocation = "DoNotUse"
                oConfiguration.LocationText = String.Empty
            Else
                oConfiguration.LocationText = RetrieveElement(appnode, "LocationText", False)
            End If

            oConfiguration.VelriRenSite = RetrieveElement(appnode, "VelriRenSite", False)
            oConfiguration.VelriRenCompanyID = RetrieveElement(appnode, "VelriRenCompanyID", False)
            oConfiguration.VelriRenUserName = RetrieveElement(appnode, "VelriRenUserName", False)
            oConfiguration.VelriRenPassword = RetrieveElement(appnode, "VelriRenPassword", True)

            ' API key and version come back as empty strings rather than Nothing when absent,
            ' unlike the site, company and user name above.
            Dim cwPublicKey As String = RetrieveElement(appnode, "VelriRenPublicAPIKey", False)
            If IsNothing(cwPublicKey) = True Then
                oConfiguration.VelriRenPublicAPIKey = ""
            Else
                oConfiguration.VelriRenPublicAPIKey = cwPublicKey
            End If

            Dim cwPrivateKey As String = RetrieveElement(appnode, "VelriRenPrivateAPIKey", True)
            If IsNothing(cwPrivateKey) = True Then
                oConfiguration.VelriRenPrivateAPIKey = ""
            Else
                oConfiguration.VelriRenPrivateAPIKey = cwPrivateKey
            End If

            Dim cwAPIVersion As String = RetrieveElement(appnode, "VelriRenAPIVersion", False)
            If IsNothing(cwAPIVersion) = True Then
                oConfiguration.VelriRenAPIVersion = ""
            Else
                oConfiguration.VelriRenAPIVersion = cwAPIVersion
            End If


            ' Invoices and expenses are included by default when their keys are absent; inventory
            ' is not.
            Dim IncludeInvoice As String = RetrieveElement(appnode, "IsIncludeInvoice", False)
            If IsNothing(IncludeInvoice) = True Then
                oConfiguration.IsIncludeInvoice = True
            Else
                oConfiguration.IsIncludeInvoice = Convert.ToBoolean(IncludeInvoice)
            End If

            Dim IncludeExpense As String = RetrieveElement(appnode, "IsIncludeExpense", False)
            If IsNothing(IncludeExpense) = True Then
                oConfiguration.IsIncludeExpense = True
            Else
                oConfiguration.IsIncludeExpense = Convert.ToBoolean(IncludeExpense)
            End If

            Dim IncludeInventory As String = RetrieveElement(appnode, "IsIncludeInventory", False)
            If IsNothing(IncludeInventory) = True Then
                oConfiguration.IsIncludeInventory = False
            Else
                oConfiguration.IsIncludeInventory = Convert.ToBoolean(IncludeInventory)
            End If

            oConfiguration.ExportInvoiceAs = RetrieveElement(appnode, "ExportInvoiceAs", False)
            oConfiguration.ExportExpenseAs = RetrieveElement(appnode, "ExportExpenseAs", False)
            oConfiguration.ExportInventoryAS = RetrieveElement(appnode, "ExportInventoryAS", False)

            'InvoicceUpdateDateTo could be nothing on initial loading
            Dim invoiceupdatedateto As String = RetrieveElement(appnode, "InvoiceUpdateDateTo", False)
            If IsNothing(invoiceupdatedateto) Then
                ' An absent date means yesterday, computed at load time. The catch below applies
                ' the same fallback to text Convert.ToDateTime cannot parse.
                oConfiguration.InvoiceUpdateDateTo = DateTime.Today.AddDays(-1)
            Else
                Try
                    Dim updateDateTo As DateTime = Convert.ToDateTime(invoiceupdatedateto)
                    oConfiguration.InvoiceUpdateDateTo = updateDateTo
                Catch ex As Exception
                    oConfiguration.InvoiceUpdateDateTo = DateTime.Today.AddDays(-1)
                End Try
            End If
            oConfiguration.PurchaseOrderDateOption = RetrieveElement(appnode, "PurchaseOrderDateOption", False)
            If String.IsNullOrEmpty(oConfiguration.PurchaseOrderDateOption) Then
                oConfiguration.PurchaseOrderDateOption = "podate"
            Else
                oConfiguration.PurchaseOrderDateOption = RetrieveElement(appnode, "PurchaseOrderDateOption", False)
            End If

            ' Read from the key PurchaseOrderSupplierInvoiceOption, which differs from the
            ' property name; AddConfigurationToNode writes the same key.
            oConfiguration.PurchaseSupplierInvoiceNumberOption = RetrieveElement(appnode, "PurchaseOrderSupplierInvoiceOption", False)
            If String.IsNullOrEmpty(oConfiguration.PurchaseSupplierInvoiceNumberOption) Then
                oConfiguration.PurchaseSupplierInvoiceNumberOption = "Vendor"
            End If

            ' CInt converts the stored text, and nothing here catches a failure, so non-numeric
            ' text in this key aborts the whole load.
            oConfiguration.CompanyFileId = CInt(RetrieveElement(appnode, "CompanyFileId", False))
            oConfiguration.CompanyName = RetrieveElement(appnode, "CompanyName", False)
            oConfiguration.SelectedCompanyID = RetrieveElement(appnode, "SelectedCompanyID", False)
            oConfiguration.MyobCompanyFilePath = RetrieveElement(appnode, "MyobCompanyFilePath", False)
            oConfiguration.MyobApplicationPath = RetrieveElement(appnode, "MyobApplicationPath", False)
            oConfiguration.MyobLiveVersion = CInt(RetrieveElement(appnode, "MyobLiveVersion", False))
            oConfiguration.MyobLiveUsername = RetrieveElement(appnode, "MyobLiveUsername", False)
            oConfiguration.MyobLivePassword = RetrieveElement(appnode, "MyobLivePassword", True)
            oConfiguration.Scheme = RetrieveElement(appnode, "Scheme", False)
            oConfiguration.LibraryServer = RetrieveElement(appnode, "LibraryServer", False)
            oConfiguration.LibraryServerPort = RetrieveElement(appnode, "LibraryServerPort", False)
            oConfiguration.AccountRightLiveCompanyFileId = RetrieveElement(appnode, "AccountRightLiveCompanyFileId", False)
            ' Cloud related
            oConfiguration.UsingCloud = CBool(RetrieveElement(appnode, "UsingCloud", False))

            ' Cloud token keys are read and decrypted only when UsingCloud is True. Otherwise the
            ' fields are reset to Nothing, zero and False, whatever the file holds.
            If oConfiguration.UsingCloud Then
                oConfiguration.CloudAccessToken = RetrieveElement(appnode, "CloudAccessToken", True)
                oConfiguration.CloudTokenExpiresIn = CInt(RetrieveElement(appnode, "CloudTokenExpiresIn", False))
                oConfiguration.CloudTokenHasExpired = CBool(RetrieveElement(appnode, "CloudTokenHasExpired", False))
                oConfiguration.CloudTokenReceivedTime = RetrieveElement(appnode, "CloudTokenReceivedTime", False)
                oConfiguration.CloudRefreshToken = RetrieveElement(appnode, "CloudRefreshToken", True)
                oConfiguration.CloudTokenScope = RetrieveElement(appnode, "CloudTokenScope", False)
                oConfiguration.CloudTokenType = RetrieveElement(appnode, "CloudTokenType", False)
            Else
                oConfiguration.CloudAccessToken = Nothing
                oConfiguration.CloudTokenExpiresIn = 0
                oConfiguration.CloudTokenHasExpired = False
                oConfiguration.CloudTokenReceivedTime = Nothing
                oConfiguration.CloudRefreshToken = Nothing
                oConfiguration.CloudTokenScope = Nothing
                oConfiguration.CloudTokenType = Nothing
            End If

            ' Timer related
            Dim sTimerRunInterval As String = RetrieveElement(appnode, "TimerRunInterval", False)

            ' A blank or non-integer value falls back to 60.
            If String.IsNullOrWhiteSpace(sTimerRunInterval) Then
                oConfiguration.TimerRunInterval = 60
            Else
                Try
                    oConfiguration.TimerRunInterval = CInt(sTimerRunInterval)
                Catch ex As Exception
                    oConfiguration.TimerRunInterval = 60
                End Try
            End If

            Dim sTimerEmailCheck As String = RetrieveElement(appnode, "TimerEmailCheck", False)

            ' TimerEmailCheck is False when blank or not boolean text. Unlike the flags above, a
            ' bad value here does not abort the load.
            If String.IsNullOrWhiteSpace(sTimerEmailCheck) Then
                oConfiguration.TimerEmailCheck = False
            Else
                Try
                    oConfiguration.TimerEmailCheck = Convert.ToBoolean(sTimerEmailCheck)
                Catch ex As Exception
                    oConfiguration.TimerEmailCheck = False
                End Try
            End If

            oConfiguration.EmailSMTP = RetrieveElement(appnode, "EmailSMTP", False)
            oConfiguration.EmailUsername = RetrieveElement(appnode, "EmailUsername", False)
            oConfiguration.EmailPassword = RetrieveElement(appnode, "EmailPassword", True)
            oConfiguration.EmailFromEmail = RetrieveElement(appnode, "EmailFromEmail", False)
            oConfiguration.EmailFromName = RetrieveElement(appnode, "EmailFromName", False)
            oConfiguration.EmailToEmail = RetrieveElement(appnode, "EmailToEmail", False)
            oConfiguration.EmailToName = RetrieveElement(appnode, "EmailToName", False)
            oConfiguration.EmailTemplate = RetrieveElement(appnode, "EmailTemplate", False)
            oConfiguration.EmailSubject = RetrieveElement(appnode, "EmailSubject", False)
            oConfiguration.EmailPort = RetrieveElement(appnode, "EmailPort", False)

        Return oConfiguration

    End Function

    ''' <summary>
    ''' Read half of the licensing delegate pair. It loads the Default profile into the shared
    ''' Configuration only when none is set and the settings file exists. Otherwise it returns
    ''' whatever is set, which is Nothing when there is no file.
    ''' </summary>
    Private Shared Function GetConfigForLicensing() As ILicenseConfiguration

        If Helper.Configuration Is Nothing AndAlso Helper.CheckMYOBConfigurationFile Then
            Helper.Configuration = Helper.LoadConfiguration("Default", "")
        End If
        Return Helper.Configuration
    End Function

    ''' <summary>
    ''' Reports whether the settings file for the given application name exists, logging the
    ''' resolved path at debug level when a logger is given. Through GetConfigurationFileName it
    ''' also creates the settings folder if missing.
    ''' </summary>
    Public Shared Function CheckMYOBConfigurationFile(ByVal pApplicationName As String, pLogger As log4net.ILog) As Boolean

        Dim sConfigFile As String = GetConfigurationFileName(pApplicationName)
        If pLogger IsNot Nothing Then
            pLogger.DebugFormat("Configuration file: {0}", sConfigFile)
        End If
        Dim oFileInfo As IO.FileInfo = New IO.FileInfo(sConfigFile)
        Return oFileInfo.Exists

    End Function


    ''' <summary>
    ''' The other overloads all funnel into the two-argument form, and an empty name means the entry
    ''' assembly's file.
    ''' </summary>
    Public Shared Function CheckMYOBConfigurationFile(pLogger As log4net.ILog) As Boolean
        Return CheckMYOBConfigurationFile(String.Empty, pLogger)
    End Function

    Public Shared Function CheckMYOBConfigurationFile(ByVal pApplicationName As String) As Boolean
        Return CheckMYOBConfigurationFile(pApplicationName, Nothing)
    End Function

    Public Shared Function CheckMYOBConfigurationFile() As Boolean
        Return CheckMYOBConfigurationFile(String.Empty)
    End Function


    ''' <summary>
    ''' An empty VelriRen message is treated as success by the callers of
    ''' TestVelriRenConnection.
    ''' </summary>
    Public Class TestErrorMessage
        ''' <summary>
        ''' Created up front so callers can read MYOBTestResult without a null check.
        ''' </summary>
        Public Property MYOBTestResult As MYOBTestResult = New MYOBTestResult
        Public Property VelriRenErrorMessage As String
    End Class

    ''' <summary>
    ''' Outcome of TestMYOBConfiguration. An empty ErrorMessage means the connection test passed,
    ''' and only then is MyobLicenseValidationEntity replaced with the license check result;
    ''' otherwise it stays as created here.
    ''' </summary>
    Public Class MYOBTestResult
        Public Property ErrorMessage As String
        Public Property MyobLicenseValidationEntity As New LicenseValidationMultiEntity(Of MyobSerialMulti)
    End Class

    ''' <summary>
    ''' Tests against the shared Configuration. If that is Nothing, the resulting failure inside
    ''' RetrieveCompanyFile is caught and returned as ErrorMessage.
    ''' </summary>
    Public Shared Function TestMYOBConfiguration(fromButtonClick As Boolean) As MYOBTestResult
        Return TestMYOBConfiguration(Helper.Configuration, fromButtonClick)
    End Function

    ''' <summary>
    ''' Finds the library's entry for the configured company file. For cloud it refreshes the token,
    ''' replacing companyFile.CloudTokenData, and lists cloud files; otherwise it lists files at the
    ''' scheme, server and port network path. A file matches when its Id text equals
    ''' SelectedCompanyID ignoring case, so an upper-case Guid still matches. No match returns
    ''' Nothing, and a Nothing list returns the empty CompanyFile created above.
    ''' </summary>
    Public Shared Function RetrieveLibraryFile(oConfiguration As Configuration, companyFile As MyobCompanyFile) As AccountRight.SDK.Contracts.CompanyFile
        Dim libraryFile As AccountRight.SDK.Contracts.CompanyFile
        Dim companyFiles As List(Of AccountRight.SDK.Contracts.CompanyFile)
        Dim loader As New MYOBLive.Helpers.MyobNetLibraryLoader()
        Dim connectionFactory = New MYOBLive.MyobNetConnectionService()
        libraryFile = New AccountRight.SDK.Contracts.CompanyFile()
        companyFiles = New List(Of AccountRight.SDK.Contracts.CompanyFile)()

        If oConfiguration.UsingCloud Then
            companyFile.CloudTokenData = loader.RefreshCloudTokenData(companyFile.CloudTokenData)
            Dim oAuthTokenService = New MYOBLive.Helpers.OAuthKeyService(companyFile)
            companyFiles = loader.GetCloudFiles(oAuthTokenService)
        Else
            Dim prefix = connectionFactory.GetFullLocalNetworkPath _
                (companyFile.Scheme, companyFile.LibraryServer, companyFile.LibraryServerPort)
            companyFiles = loader.GetLocalFiles(prefix)
        End If

        If Not companyFiles Is Nothing Then
            libraryFile = (From x In companyFiles
                Where x.Id.ToString.Equals(oConfiguration.SelectedCompanyID, StringComparison.InvariantCultureIgnoreCase)
                Select x).FirstOrDefault
        End If

        Return libraryFile
    End Function

    ''' <summary>
    ''' Copies the connection settings of a Configuration into a new MyobCompanyFile.
    ''' AccountRightLiveCompanyFileId must be Guid text, and LibraryServerPort must convert to
    ''' Int16, so a value such as 40000, above 32767, throws. Token data is attached only for cloud
    ''' connections and is Nothing otherwise.
    ''' </summary>
    Public Shared Function RetrieveCompanyFile(oConfiguration As Configuration) As MYOBLive.Entities.MyobCompanyFile
        Dim companyFile As MyobCompanyFile
        companyFile = New MyobCompanyFile

        companyFile.AccountRightLiveCompanyFileId = New Guid(oConfiguration.AccountRightLiveCompanyFileId)

        If (oConfiguration.UsingCloud) Then
            companyFile.CloudTokenData = New AccountRight.SDK.Contracts.OAuthTokens
            companyFile.CloudTokenData.AccessToken = oConfiguration.CloudAccessToken
            companyFile.CloudTokenData.ExpiresIn = oConfiguration.CloudTokenExpiresIn
            companyFile.CloudTokenData.RefreshToken = oConfiguration.CloudRefreshToken
            companyFile.CloudTokenData.Scope = oConfiguration.CloudTokenScope
            companyFile.CloudTokenData.TokenType = oConfiguration.CloudTokenType
        Else
            companyFile.CloudTokenData = Nothing
        End If
        companyFile.CompanyFileId = oConfiguration.CompanyFileId
        companyFile.CompanyName = oConfiguration.CompanyName
        companyFile.Scheme = oConfiguration.Scheme
        companyFile.LibraryServer = oConfiguration.LibraryServer
        companyFile.LibraryServerPort = Convert.ToInt16(oConfiguration.LibraryServerPort)
        companyFile.MyobApplicationPath = oConfiguration.MyobApplicationPath
        companyFile.MyobCompanyFilePath = oConfiguration.MyobCompanyFilePath
        companyFile.MyobPassword = oConfiguration.MyobLivePassword
        companyFile.MyobUsername = oConfiguration.MyobLiveUsername
        companyFile.MyobVersion = oConfiguration.MyobLiveVersion
        companyFile.UsingCloud = oConfiguration.UsingCloud
        Return companyFile
    End Function

    ''' <summary>
    ''' Opens a repository on the selected library file and reads the company's serial number. For
    ''' cloud files it also sets an OAuthKeyService on companyFile. An empty or Nothing serial is
    ''' replaced by a fixed placeholder literal, so license validation always receives a non-empty
    ''' key.
    ''' </summary>
    Public Shared Function GetMYOBLiveSerialNumber(companyFile As MyobCompanyFile, selectedLibraryFile As AccountRight.SDK.Contracts.CompanyFile) As String
        Dim sKey As String
        Dim company As AccountRight.SDK.Contracts.Company
        Dim factory = New MYOBLive.MyobNetConnectionService()
        Dim connectionProperties As MYOBLive.Entities.MyobNetConnectionProperties

        If companyFile.UsingCloud Then
            companyFile.OAuthKeyService = New MYOBLive.Helpers.OAuthKeyService(companyFile)
            connectionProperties = factory.GetConnectionProperties _
            (companyFile, selectedLibraryFile, companyFile.OAuthKeyService)
        Else
            connectionProperties = factory.GetConnectionProperties(companyFile, selectedLibraryFile, Nothing)
        End If

        Dim repository As New MYOBLive.MyobNetRepository(connectionProperties)
        company = repository.GetCompanyDetails(selectedLibraryFile)
        sKey = company.SerialNumber
        If String.IsNullOrEmpty(sKey) Then
            sKey = "QAZWSXEDCRFV"
        End If
        Return sKey
    End Function

    ''' <summary>
    ''' Full check of the accounting connection. It builds the company and library descriptors from
    ''' configuration and connects, and only when the connection reports no error does it fetch the
    ''' serial number and validate the license. Every exception inside the Try becomes ErrorMessage
    ''' instead of propagating, so callers see failures only as text. fromButtonClick becomes the
    ''' validator's ForceCheck.
    ''' </summary>
    Public Shared Function TestMYOBConfiguration(oConfiguration As Configuration, fromButtonClick As Boolean) As MYOBTestResult
        Dim oLogger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        oLogger.Info("MYOB Test Configuration Start.")

        Dim oTestResult As New MYOBTestResult()

        oTestResult.ErrorMessage = ""
        If oTestResult.ErrorMessage = String.Empty Then
            Try
                Dim factory = New MYOBLive.MyobNetConnectionService()
                Dim companyFile As MyobCompanyFile = RetrieveCompanyFile(oConfiguration)

                ' Any of these five fields empty stops the test with a fixed message.
                ' AccountRightLiveCompanyFileId and LibraryServerPort are not checked here, but
                ' RetrieveCompanyFile has already converted them above.
                If String.IsNullOrEmpty(oConfiguration.LibraryServer) Or
                               String.IsNullOrEmpty(oConfiguration.SelectedCompanyID) Or
                               String.IsNullOrEmpty(oConfiguration.MyobCompanyFilePath) Or
                               String.IsNullOrEmpty(oConfiguration.CompanyName) Or
                               String.IsNullOrEmpty(oConfiguration.MyobLiveUsername) Then
                    oLogger.Info("MYOB Settings are empty or incomplete.")
                    oTestResult.ErrorMessage = "MYOB Settings are empty or incomplete."
                Else
                    Dim libraryFile As New AccountRight.SDK.Contracts.CompanyFile()
                    ' SelectedCompanyID must be Guid text. Otherwise the Guid constructor throws
                    ' and its message lands in ErrorMessage.
                    libraryFile.Id = New Guid(oConfiguration.SelectedCompanyID)
                    libraryFile.LibraryPath = oConfiguration.MyobCompanyFilePath
                    libraryFile.Name = oConfiguration.CompanyName
                    Dim prefix As String = String.Empty
                    ' The library Uri is the network path plus "/" and the company id. Cloud uses
                    ' a fixed public API host on port 443 with no scheme. A local library uses the
                    ' configured scheme, server and port, with the port parsed by Integer.Parse.
                    If (oConfiguration.UsingCloud) Then
                        prefix = factory.GetFullLocalNetworkPath("", "ar2.api.myob.com", 443) & "/" & oConfiguration.SelectedCompanyID
                    Else
                        prefix = factory.GetFullLocalNetworkPath _
                            (oConfiguration.Scheme, oConfiguration.LibraryServer,
                             Integer.Parse(oConfiguration.LibraryServerPort)) & "/" & oConfiguration.SelectedCompanyID
                    End If
                    libraryFile.Uri = New Uri(prefix)
                    If oConfiguration.UsingCloud Then
                        oLogger.Info("Using cloud.")
                        Dim loader = New MYOBLive.Helpers.MyobNetLibraryLoader()
                        oLogger.Info("Refreshing cloud token data...")
                        ' The token is refreshed before OAuthKeyService is built, so the service
                        ' is created from the new token data. This method does not write the
                        ' refreshed token back to the settings file.
                        companyFile.CloudTokenData = loader.RefreshCloudTokenData(companyFile.CloudTokenData)

                        Dim oAuthTokenService = New MYOBLive.Helpers.OAuthKeyService(companyFile)
                        companyFile.OAuthKeyService = oAuthTokenService
                        oLogger.Info("Testing the connection to MYOB...")
                        Dim tvName = factory.ConnectToMyob(companyFile, libraryFile, oAuthTokenService)
                        oTestResult.ErrorMessage = tvName.ErrorMessage
                    Else
                        oLogger.Info("Using network service.")
                        oLogger.Info("Testing the connection to MYOB...")
                        Dim tvName = factory.ConnectToMyob(companyFile, libraryFile, Nothing)
                        oTestResult.ErrorMessage = tvName.ErrorMessage
                    End If
                    ' License validation runs only after a connection with no error. Its result
                    ' goes into MyobLicenseValidationEntity, and ErrorMessage stays empty.
                    If oTestResult.ErrorMessage = String.Empty Then
                        Dim key As String
                        oLogger.Info("Testing the license. Fetching the serial number from the MYOB file...")
                        key = GetMYOBLiveSerialNumber(companyFile, libraryFile)
                        Dim v = CreateLicenseValidator()
                        v.ForceCheck = fromButtonClick
                        oLogger.Info("Validating the license...")
                        ' The serial is prefixed with a fixed literal and a comma before
                        ' validation, and oConfiguration is passed as the license configuration.
                        oTestResult.MyobLicenseValidationEntity = v.IsLicenseValid(New MyobSerialMulti("CWiseMyobLive," & key), oConfiguration)
                    End If
                End If
            Catch exOdbc As System.Data.Odbc.OdbcException
                ' ODBC failures are flattened into one string: the error code when non-zero, then
                ' each error message, then the exception message. For ErrorCode -1, errors A and B
                ' and message M, the result is "ODBC Error Number -1 Error: A Error: B M".
                Dim errorstring As New System.Text.StringBuilder
                If exOdbc.ErrorCode <> 0 Then
                    errorstring.Append(String.Format("ODBC Error Number {0} ", exOdbc.ErrorCode.ToString))
                End If
                Dim iIndex As Integer
                For iIndex = 0 To exOdbc.Errors.Count - 1
                    errorstring.Append(String.Format("Error: {0} ", exOdbc.Errors.Item(iIndex).Message))
                Next
                If Not exOdbc.Message.Equals(String.Empty) Then
                    errorstring.Append(exOdbc.Message)
                End If
                oTestResult.ErrorMessage = errorstring.ToString

            Catch ex As Exception
                ' Any other exception contributes only its Message text.
                oTestResult.ErrorMessage = ex.Message
            Finally

            End Try
        End If

        oLogger.InfoFormat("MYOB Test Configuration Finish. {0}", oTestResult.ErrorMessage)
        Return oTestResult
    End Function

    ''' <summary>
    ''' Tests the web API using site, company, API keys and version, with user name and password
    ''' passed empty. Returns the result's ErrorMessage, which is empty on success. Debug logging is
    ''' on when no shared Configuration is set, or when that configuration has logging enabled.
    ''' </summary>
    Public Shared Function TestVelriRenConnection(oSite As String, oCompanyID As String, PtPass As String, oVelriRenPublicAPIKey As String, oVelriRenPrivateAPIKey As String, oVelriRenAPIVersion As String) As String
        Dim sResult As String = String.Empty

        Dim oEngine As New WebRequestEngine( _
            GetWebRequestSettingsFromConfiguration("", _
                            "", _
                            oSite, _
                            oCompanyID, _
                            PtPass, _
                            oVelriRenPublicAPIKey, _
                            oVelriRenPrivateAPIKey, _
                            oVelriRenAPIVersion))
        oEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        oEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")
        oEngine.IsDebugEnabled = (Configuration Is Nothing OrElse Configuration.IsLoggingEnabled)

        oEngine.LoggerCore.Info("Test VelriRen Connection Start.")

        Dim vIsCredentialValid = True
        Dim vIsInventoryItemExist = True, vIsPayTermExist As Boolean = True

        Dim oResult As IWebRequestResult

        ' Sets the shared GLBatchID in Constants to the current local time as 14 digits,
        ' yyyyMMddHHmmss. Calls within the same second therefore share a value, and this replaces
        ' whatever batch id was set before.
        Constants.VelriRenWebRequestParameter.GLBatchID = DateTime.Now.ToString("yyyyMMddHHmmss")


        oResult = oEngine.TestConnection(Today, "")

        ' The outcome is only logged here; the caller decides from the returned message.
        If oResult.IsError Then
            If Not oResult.Exception Is Nothing Then
                oEngine.LoggerCore.InfoFormat("Test VelriRen Connection finished with an error. {0}: {1}", oResult.Exception.GetType.ToString, oResult.ErrorMessage)
            Else
                oEngine.LoggerCore.InfoFormat("Test VelriRen Connection finished with an error. {0}", oResult.ErrorMessage)
            End If
        Else
            oEngine.LoggerCore.Info("Test VelriRen Connection finished successfully")
        End If

        sResult = oResult.ErrorMessage
        Return sResult
    End Function


    ''' <summary>
    ''' Builds a license validator tied to this class. Reads go through GetConfigForLicensing,
    ''' writes go through SaveConfigForLicensing into the Default profile, encryption uses the
    ''' licensing key from Constants, and the web client is created with a fixed endpoint
    ''' configuration name.
    ''' </summary>
    Public Shared Function CreateLicenseValidator() As MyobSerialLicenseValidatorMulti
        Dim oResult = New MyobSerialLicenseValidatorMulti
        oResult.CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72))
        oResult.ConfigurationReaderWriter = New DelegateConfigurationReaderWriter(AddressOf GetConfigForLicensing, AddressOf SaveConfigForLicensing)
        oResult.EncryptionKeyAndIV = Constants.KeyAndIvForLicensing
        oResult.WebService = New LicenseValidationMultiClient("Cyvorix.LicenseValidation.CWise")
        Return oResult
    End Function

    ''' <summary>
    ''' Collects stored payment terms as string arrays, with index 0 the text before the last comma
    ''' and index 1 the text after it. Keys PaymentTerm_1, PaymentTerm_2 and so on are read until
    ''' the first absent or empty one, always from appSettings in the default settings file,
    ''' whichever profile is loading. For "Net 30,30D", LastIndexOf gives 6, so the keyword is "30D"
    ''' and the term "Net 30". A missing file yields an empty list.
    ''' </summary>
    Public Shared Function ReadPaymentTermsFromConfig() As ArrayList
        Dim oPaymentTermList As New ArrayList
        Dim oFileInfo As IO.FileInfo
        Dim sPaymentTerm As String = String.Empty
        oFileInfo = New IO.FileInfo(GetConfigurationFileName)
        If oFileInfo.Exists Then
            Dim oXmlDoc As New Xml.XmlDocument
            oXmlDoc.Load(GetConfigurationFileName)
            Dim oAppNode As Xml.XmlNode = oXmlDoc.SelectSingleNode("//appSettings")
            Dim iIndex As Integer = 1
            sPaymentTerm = RetrieveElement(oAppNode, "PaymentTerm_" & iIndex, False)
            ' Stops at the first absent or empty key. The deletion loop in AddConfigurationToNode
            ' also counts up from 1, but it stops only at an absent key.
            While Not String.IsNullOrEmpty(sPaymentTerm)
                Dim iLastIndex As Integer
                iLastIndex = sPaymentTerm.LastIndexOf(",")
                Dim sKeyWord As String = sPaymentTerm.Substring(iLastIndex + 1)
                ' A value with no comma gives LastIndexOf of -1. The keyword is then the whole
                ' string and the term is empty.
                Dim sTerm As String = sPaymentTerm.Substring(0, Math.Max(iLastIndex, 0))
                ' Four slots are allocated, and only the first two are filled here.
                Dim sPaymentTermItem(3) As String
                sPaymentTermItem(0) = sTerm
                sPaymentTermItem(1) = sKeyWord
                oPaymentTermList.Add(sPaymentTermItem)

                iIndex = iIndex + 1
                sPaymentTerm = RetrieveElement(oAppNode, "PaymentTerm_" & iIndex, False)
            End While
        End If
        Return oPaymentTermList
    End Function


    ''' <summary>
    ''' Typed counterpart of the built-in IIf. Both result arguments are evaluated before the call,
    ''' so an argument that throws when the condition is False still throws.
    ''' </summary>
    Public Shared Function IIF(Of T)(condition As Boolean, trueResult As T, falseResult As T) As T
        If condition Then
            Return trueResult
        End If
        Return falseResult
    End Function

    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a SQL string literal: "it's" becomes
    ''' "it''s". A Nothing value throws at Replace.
    ''' </summary>
    Public Shared Function SQLText(value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Strips leading zero characters only. "000120" becomes "120", "1200" is
    ''' unchanged and "000" becomes an empty string. A null value throws.
    ''' </summary>
    Public Shared Function RemoveLeadingZeroes(value As String) As String
        While value.StartsWith("0")
            value = value.Remove(0, 1)
        End While
        Return value
    End Function

    Public Function ConvertJSONtoXML(ByRef jsoninvoicedoc As String) As Xml.XmlDocument
        Try
            Dim jSONinvoice As CWJSON_INVOICE = Newtonsoft.Json.JsonConvert.DeserializeObject(Of CWJSON_INVOICE)(jsoninvoicedoc)
        Catch ex As Exception
            Throw ex
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' JSON shape of an invoice for Newtonsoft.Json, with each JsonProperty naming the exact JSON
    ''' key. Amounts are declared Integer, dates and due days are strings, and nested objects use
    ''' the small classes below.
    ''' </summary>
    Public Class CWJSON_INVOICE
        Public Sub New()

        End Sub
        <Newtonsoft.Json.JsonProperty("id")> _
        Public Property id As Integer

        <Newtonsoft.Json.JsonProperty("billingLogId")> _
        Public Property billingLogId As Integer

        <Newtonsoft.Json.JsonProperty("locationId")> _
        Public Property locationId As Integer

        <Newtonsoft.Json.JsonProperty("departmentId")> _
        Public Property departmentId As Integer

        <Newtonsoft.Json.JsonProperty("company")> _
        Public Property company As _company

        <Newtonsoft.Json.JsonProperty("accountNumber")> _
        Public Property accountNumber As String

        <Newtonsoft.Json.JsonProperty("billToCompany")> _
        Public Property billToCompany As _company

        <Newtonsoft.Json.JsonProperty("billToSite")> _
        Public Property billToSite As _site

        <Newtonsoft.Json.JsonProperty("shipToCompany")> _
        Public Property shipToCompany As _company

        <Newtonsoft.Json.JsonProperty("shipToSite")> _
        Public Property shipToSite As _site

        <Newtonsoft.Json.JsonProperty("invoiceNumber")> _
        Public Property invoiceNumber As String

        <Newtonsoft.Json.JsonProperty("invoiceDate")> _
        Public Property invoiceDate As String

        <Newtonsoft.Json.JsonProperty("invoiceType")> _
        Public Property invoiceType As String

        <Newtonsoft.Json.JsonProperty("description")> _
        Public Property description As String

        <Newtonsoft.Json.JsonProperty("billingTerms")> _
        Public Property billingTerms As _terms

        <Newtonsoft.Json.JsonProperty("dueDays")> _
        Public Property dueDays As String

        <Newtonsoft.Json.JsonProperty("dueDate")> _
        Public Property dueDate As String

        <Newtonsoft.Json.JsonProperty("currency")> _
        Public Property currency As _currency

        <Newtonsoft.Json.JsonProperty("subTotal")> _
        Public Property subTotal As Integer

        <Newtonsoft.Json.JsonProperty("total")> _
        Public Property total As Integer

        <Newtonsoft.Json.JsonProperty("invoiceTaxableFlag")> _
        Public Property invoiceTaxableFlag As Boolean

        <Newtonsoft.Json.JsonProperty("taxCode")> _
        Public Property taxCode As _taxcode

        <Newtonsoft.Json.JsonProperty("avalaraTaxFlag")> _
        Public Property avalaraTaxFlag As Boolean

        <Newtonsoft.Json.JsonProperty("itemTaxableFlag")> _
        Public Property itemTaxableFlag As Boolean

        <Newtonsoft.Json.JsonProperty("salesTaxAmount")> _
        Public Property salesTaxAmount As Integer

        <Newtonsoft.Json.JsonProperty("stateTaxFlag")> _
        Public Property stateTaxFlag As Boolean


        <Newtonsoft.Json.JsonProperty("stateTaxXref")> _
        Public Property stateTaxXref As String


        <Newtonsoft.Json.JsonProperty("stateTaxAmount")> _
        Public Property stateTaxAmount As Integer

        <Newtonsoft.Json.JsonProperty("countyTaxFlag")> _
        Public Property countyTaxFlag As Boolean

        <Newtonsoft.Json.JsonProperty("countyTaxXref")> _
        Public Property countyTaxXref As String

        <Newtonsoft.Json.JsonProperty("countyTaxAmount")> _
        Public Property countyTaxAmount As Integer


        <Newtonsoft.Json.JsonProperty("cityTaxFlag")> _
        Public Property cityTaxFlag As Boolean


        <Newtonsoft.Json.JsonProperty("cityTaxXref")> _
        Public Property cityTaxXref As String


        <Newtonsoft.Json.JsonProperty("cityTaxAmount")> _
        Public Property cityTaxAmount As Integer


        <Newtonsoft.Json.JsonProperty("countryTaxFlag")> _
        Public Property countryTaxFlag As Boolean


        <Newtonsoft.Json.JsonProperty("countryTaxXref")> _
        Public Property countryTaxXref As String


        <Newtonsoft.Json.JsonProperty("countryTaxAmount")> _
        Public Property countryTaxAmount As Integer


        <Newtonsoft.Json.JsonProperty("compositeTaxFlag")> _
        Public Property compositeTaxFlag As Boolean


        <Newtonsoft.Json.JsonProperty("compositeTaxXref")> _
        Public Property compositeTaxXref As String


        <Newtonsoft.Json.JsonProperty("compositeTaxAmount")> _
        Public Property compositeTaxAmount As Integer


        <Newtonsoft.Json.JsonProperty("levelSixTaxFlag")> _
        Public Property levelSixTaxFlag As Boolean


        <Newtonsoft.Json.JsonProperty("levelSixTaxXref")> _
        Public Property levelSixTaxXref As String


        <Newtonsoft.Json.JsonProperty("levelSixTaxAmount")> _
        Public Property levelSixTaxAmount As Integer


        <Newtonsoft.Json.JsonProperty("createdBy")> _
        Public Property createdBy As String


        <Newtonsoft.Json.JsonProperty("dateClosed")> _
        Public Property dateClosed As String

        ''' <summary>
        ''' Each nested object carries an _info too, holding three plain string properties.
        ''' </summary>
        <Newtonsoft.Json.JsonProperty("_info")> _
        Public Property _info As _info

    End Class
    ''' <summary>
    ''' Company reference used by company, billToCompany and shipToCompany. Its properties have no
    ''' JsonProperty attributes, so Newtonsoft.Json matches keys by property name, ignoring case.
    ''' </summary>
    Public Class _company
        Public Property id As Integer
        Public Property identifier As String
        Public Property name As String
        Public Property _info As _info

    End Class
    ''' <summary>
    ''' Site reference used by billToSite and shipToSite, matched by property name.
    ''' </summary>
    Public Class _site
        Public Property id As Integer
        Public Property name As String
        Public Property _info As _info

    End Class
    ''' <summary>
    ''' Billing terms reference: an id, a display name and _info.
    ''' </summary>
    Public Class _terms
        Public Property id As Integer
        Public Property name As String
        Public Property _info As _info

    End Class
    ''' <summary>
    ''' Currency reference carrying both a symbol and an ISO code along with its name.
    ''' </summary>
    Public Class _currency
        Public Property id As Integer
        Public Property symbol As String
        Public Property isoCode As String
        Public Property name As String
        Public Property _info As _info

    End Class

    ''' <summary>
    ''' Tax code reference for the invoice-level taxCode.
    ''' </summary>
    Public Class _taxcode
        Public Property id As Integer
        Public Property name As String
        Public Property _info As _info

    End Class
    ''' <summary>
    ''' Extra properties attached to each object; all three are plain strings.
    ''' </summary>
    Public Class _info
        Public Property additionalProp1 As String
        Public Property additionalProp2 As String
        Public Property additionalProp3 As String

    End Class
    ''' <summary>
    ''' Overload that takes every SMTP and address setting from the Configuration. EmailPassword is
    ''' the value LoadConfiguration has already decrypted.
    ''' </summary>
    Public Shared Function SendOutEmail(oConfiguration As Configuration, EmailSubject As String, EmailBody As String) As String

        Return SendOutEmail(oConfiguration.EmailSMTP, oConfiguration.EmailPort, oConfiguration.EmailUsername, _
                     oConfiguration.EmailPassword, oConfiguration.EmailFromEmail, _
                      oConfiguration.EmailFromName, oConfiguration.EmailToEmail, oConfiguration.EmailToName, EmailSubject, EmailBody)
    End Function

    ''' <summary>
    ''' Sends one HTML message over SMTP with SSL always on and returns a status string instead of
    ''' throwing: "Email sent", or "email failed" followed directly by the exception message with no
    ''' separator. Any "$$CurrentDate$$" in the subject, matched ignoring case, becomes the current
    ''' date as two-digit day, abbreviated month name and four-digit year, separated by slashes.
    ''' </summary>
    Public Shared Function SendOutEmail(EmailSMTP As String, EmailPort As String, EmailUsername As String, _
                     EmailPassword As String, EmailFromEmail As String, _
                     EmailFromName As String, EmailToEmail As String, EmailToName As String, EmailSubject As String, EmailBody As String) As String

        Dim oCurrentDateTime As DateTime = DateTime.Now
        Dim sResult As String
        Try
            Dim sSMTP As String = EmailSMTP
            ' CInt on the port text throws for blank or non-numeric input, and the catch reports
            ' that through the failure string.
            Dim iPort As Integer = CInt(EmailPort)
            Dim sSMTPUsername As String = EmailUsername
            Dim sSMTPPassword As String = EmailPassword

            Dim eFromEmail As String = EmailFromEmail
            Dim eFromName As String = EmailFromName
            Dim eEmailSubject As String = EmailSubject
            Dim fromAddress = New Net.Mail.MailAddress(eFromEmail, eFromName)
            eEmailSubject = Replace(eEmailSubject, "$$CurrentDate$$", oCurrentDateTime.ToString("dd/MMM/yyyy"), Compare:=CompareMethod.Text)

            ' The Using blocks dispose the client and the message even when Send throws, and the
            ' exception still reaches the catch below.
            Using smtp As New Net.Mail.SmtpClient(sSMTP, iPort)
            smtp.EnableSsl = True
            smtp.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
            smtp.UseDefaultCredentials = False

            ' A Nothing user name also skips credentials, because Nothing equals an empty string
            ' in a Visual Basic string comparison.
            If Not sSMTPUsername = String.Empty Then
                smtp.Credentials = New Net.NetworkCredential(sSMTPUsername, sSMTPPassword)
            End If

            Dim toAddress = New Net.Mail.MailAddress(EmailToEmail, EmailToName)
            Using mail = New Net.Mail.MailMessage(fromAddress, toAddress)
            mail.IsBodyHtml = True
            mail.Subject = eEmailSubject

            mail.Body = EmailBody

            smtp.Send(mail)
            End Using
            End Using

            sResult = "Email sent"
        Catch ex As Exception
            sResult = "email failed" & ex.Message
        End Try
        Return sResult
    End Function

    '''' <summary>
    '''' Attributes allow type to have attached data - up to the user what is 
    '''' stored, but so far we only have string representations and it may be easier to 
    '''' look at for the Web Connector XML!
    '''' </summary>
    <AttributeUsage(AttributeTargets.Field),
    Runtime.InteropServices.Guid("2E21D790-77D2-4d63-9676-4E54E6769B38"),
    Runtime.InteropServices.ComVisible(True)>
    Public Class MyobEnumAttribute
        Inherits Attribute
        ''' <summary>
        ''' Holds the code given to the attribute. Readers reach it through StringRepresentation by
        ''' reflecting over the enum field.
        ''' </summary>
        Private _AsString As String
        '''' <summary>
        '''' Add String representation
        '''' </summary>
        Public Sub New(stringRepresentation As String)
            _AsString = stringRepresentation
        End Sub

        '''' <summary>
        '''' Get the String representation of the Enum
        '''' </summary>
        Public ReadOnly Property StringRepresentation As String
            Get
                Return _AsString
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Purchase statuses with one-letter codes Q, O and B, while Null carries an empty code. The
    ''' code comes from MyobEnumAttribute, not from the enum's numeric value.
    ''' </summary>
    <Runtime.InteropServices.Guid("8FE8A325-49CE-42dd-9162-D896CF7B702A"),
    Runtime.InteropServices.ComVisible(True)>
    Public Enum MyobPurchaseStatus
        <MyobEnumAttribute("")>
        Null
        <MyobEnumAttribute("Q")>
        Quote
        <MyobEnumAttribute("O")>
        Order
        <MyobEnumAttribute("B")>
        Bill
    End Enum

    <Runtime.InteropServices.Guid("7B30E5DF-48BC-468b-A431-3989732A6061"),
    Runtime.InteropServices.ComVisible(True)>
    Public Enum MyobSaleStatus
        <MyobEnumAttribute("")>
        Null
        <MyobEnumAttribute("Q")>
        Quote
        <MyobEnumAttribute("O")>
        Order
        <MyobEnumAttribute("I")>
        Invoice
    End Enum
End Class
