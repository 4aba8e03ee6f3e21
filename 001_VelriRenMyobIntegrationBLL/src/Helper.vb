' Serves as the shared helper for the integration: it keeps the active Configuration and the
' parsed mapping XML in Shared fields, reads and writes the per-user XML configuration file,
' builds MYOB connection properties and web request settings from a configuration, and runs
' connection and licence tests. For mappings, a caller loads the XML and passes it to
' SetMyobMapping, which parses it into a MyobMappingList; the getters, GetMyobMapping and
' FindMappingDatasource only work after that call. For configuration, LoadConfiguration reads
' appSettings "add" elements through RetrieveElement and SaveConfiguration writes them back
' through UpdateElement, encrypting three keys on write and decrypting them on read.
' CreateLicenseValidator connects the licence validator to this same configuration store through
' GetConfigForLicensing and SaveConfigForLicensing.
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.MyobDb.Connection
Imports System.Reflection
Imports System.Text
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.Crypto
Imports log4net


''' <summary>
''' Every member is Shared, so one configuration and one mapping set are visible to all callers in
''' the process.
''' </summary>
Public Class Helper
    ''' <summary>
    ''' Filled only by SetMyobMapping from _MyobMappingXML. Until then it is Nothing, and the
    ''' MyobMappingList getter throws instead of returning it.
    ''' </summary>
    Private Shared _MyobMappingList As MyobMappingList
    ''' <summary>
    ''' Assigned through the Configuration property, or lazily by GetConfigForLicensing when the
    ''' licence validator first asks for it. It has no guard, so readers can receive Nothing.
    ''' </summary>
    Private Shared _Configuration As Configuration
    ''' <summary>
    ''' Stays Nothing until SetMyobMapping runs. The MyobMappingXML getter uses this to tell "not
    ''' loaded" apart from a real document.
    ''' </summary>
    Private Shared _MyobMappingXML As System.Xml.XmlDocument = Nothing

    ''' <summary>
    ''' Reads every value from the shared Configuration, which must be assigned first or the first
    ''' property access throws NullReferenceException. The fifth constructor argument is the fixed
    ''' literal "1" and does not come from the configuration.
    ''' </summary>
    Public Shared Function GetWebRequestSettingsFromConfiguration() As WebRequestSettings
        Dim config As Configuration = Configuration
        Dim webReqSettings As New WebRequestSettings(config.VelriRenUserName, config.VelriRenPassword, config.VelriRenSite,
                                  config.VelriRenCompanyID, "1", config.VelriRenPublicAPIKey, config.VelriRenPrivateAPIKey,
                                  config.VelriRenAPIVersion)
        Return webReqSettings
    End Function

    ''' <summary>
    ''' Builds the same settings from explicit values, so input can be tested before it is saved;
    ''' TestVelriRenConnection uses it this way. As in the parameterless overload, the fifth
    ''' constructor argument is the literal "1".
    ''' </summary>
    Public Shared Function GetWebRequestSettingsFromConfiguration(ByVal VelriRenUserName As String, ByVal VelriRenPassword As String,
                                                           ByVal VelriRenSite As String, ByVal VelriRenCompanyID As String,
                                                           ByVal PtPass As String, ByVal VelriRenPublicAPIKey As String,
                                                           ByVal VelriRenPrivateAPIKey As String, ByVal VelriRenAPIVersion As String) As WebRequestSettings
        Dim webReqSettings As New WebRequestSettings(VelriRenUserName, VelriRenPassword, VelriRenSite,
                                  VelriRenCompanyID, "1", VelriRenPublicAPIKey, VelriRenPrivateAPIKey,
                                  VelriRenAPIVersion)
        Return webReqSettings
    End Function

    ''' <summary>
    ''' Throws InvalidOperationException until SetMyobMapping has stored a document, so a missing
    ''' setup step fails with a clear message rather than a null reference further on.
    ''' </summary>
    Public Shared ReadOnly Property MyobMappingXML As System.Xml.XmlDocument
        Get
            If IsNothing(_MyobMappingXML) Then _
                Throw New InvalidOperationException("Helper._MyobMappingXML is not set.")
            Return _MyobMappingXML
        End Get
    End Property

    ''' <summary>
    ''' Guarded like MyobMappingXML. GetMyobMapping iterates this property, so it inherits the same
    ''' precondition.
    ''' </summary>
    Public Shared ReadOnly Property MyobMappingList As MyobMappingList
        Get
            If IsNothing(_MyobMappingList) Then _
                Throw New InvalidOperationException("Helper._MyobMappingList is not set.")
            Return _MyobMappingList
        End Get
    End Property

    ''' <summary>
    ''' Rejects Nothing up front. A malformed document still gets past this check and fails later,
    ''' during parsing.
    ''' </summary>
    Public Shared Sub SetMyobMapping(ByVal oXmlDoc As System.Xml.XmlDocument)
        If IsNothing(oXmlDoc) Then _
            Throw New ArgumentNullException("oXmlDoc")

        ' The document is stored before it is parsed. If GetMyobMappingList throws,
        ' _MyobMappingXML already holds the new document while _MyobMappingList keeps its previous
        ' value, or stays Nothing.
        _MyobMappingXML = oXmlDoc
        _MyobMappingList = GetMyobMappingList(_MyobMappingXML)
    End Sub

    ''' <summary>
    ''' A plain shared property with no null check, unlike the mapping getters. LoadConfiguration
    ''' returns a configuration without assigning it here, so callers must assign the result
    ''' themselves.
    ''' </summary>
    Public Shared Property Configuration As Configuration
        Get
            Return _Configuration
        End Get
        Set(value As Configuration)
            _Configuration = value
        End Set
    End Property

    ''' <summary>
    ''' Scans the list in document order and matches the name exactly and case-sensitively. If two
    ''' tables share a name, the first one wins. A miss throws InvalidOperationException instead of
    ''' returning Nothing, so callers never need to test the result.
    ''' </summary>
    Public Shared Function GetMyobMapping(ByVal oMyobTableName As String) As MyobMapping
        Dim oMyobMapping As MyobMapping = Nothing

        For Each aMyobMapping As MyobMapping In MyobMappingList
            If aMyobMapping.MyobTableName = oMyobTableName Then
                oMyobMapping = aMyobMapping
                Exit For
            End If
        Next

        If IsNothing(oMyobMapping) Then
            Throw New InvalidOperationException(String.Format("Cannot find MyobMapping with name '{0}'.", oMyobTableName))
        End If

        Return oMyobMapping
    End Function


    ''' <summary>
    ''' Uppercases both the input and each enum member name, so "customer", "Customer" and
    ''' "CUSTOMER" all give Customer. An input of Nothing throws NullReferenceException at ToUpper.
    ''' </summary>
    Private Shared Function ConvertStringToDatasourceName(ByVal oString As String) As Enums.DatasourceNameEnum
        Dim oReturnValue As Enums.DatasourceNameEnum = Enums.DatasourceNameEnum.NotSet

        Select Case oString.ToUpper
            Case Enums.DatasourceNameEnum.Customer.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.Customer
            Case Enums.DatasourceNameEnum.ItemPurchasesFromInventory.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ItemPurchasesFromInventory
            Case Enums.DatasourceNameEnum.ItemSalesFromInvoices.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ItemSalesFromInvoices
            Case Enums.DatasourceNameEnum.ItemsFromInventory.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ItemsFromInventory
            Case Enums.DatasourceNameEnum.ItemsFromInvoices.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ItemsFromInvoices
            Case Enums.DatasourceNameEnum.ServicePurchasesFromInventory.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ServicePurchasesFromInventory
            Case Enums.DatasourceNameEnum.ServiceSalesFromInvoices.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ServiceSalesFromInvoices
            Case Enums.DatasourceNameEnum.ServicePurchasesFromExpenses.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.ServicePurchasesFromExpenses
            Case Enums.DatasourceNameEnum.Vendor.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.Vendor
            Case Enums.DatasourceNameEnum.VendorFromExpenses.ToString.ToUpper
                oReturnValue = Enums.DatasourceNameEnum.VendorFromExpenses
            ' Any name outside the ten listed members throws, so NotSet is never returned even
            ' though it is the initial value. The exception ends the whole mapping parse.
            Case Else
                Throw New ArgumentException(String.Format("Cannot convert string '{0}' to DatasourceNameEnum.", oString))
        End Select

        Return oReturnValue
    End Function

    ''' <summary>
    ''' Expects a root "Mapping" element whose children are table elements with a MyobTableName
    ''' attribute. Each table holds datasource elements with Name, PSADatasetName and LowTableName
    ''' attributes and with PSARelations and FieldMappings children. A required attribute or child
    ''' that is absent causes a NullReferenceException when .Value or ChildNodes is read on Nothing.
    ''' </summary>
    Private Shared Function GetMyobMappingList(ByVal oXmlDoc As System.Xml.XmlDocument) As MyobMappingList
        Dim oMyobMappingList As New MyobMappingList
        Dim oMappingNode As System.Xml.XmlNode

        ' The path is relative to the document node, so "Mapping" must be the root element itself.
        ' If it is not, oMappingNode is Nothing and the loop below throws.
        oMappingNode = oXmlDoc.SelectSingleNode("Mapping")

        For Each oMyobTableNode As System.Xml.XmlNode In oMappingNode.ChildNodes
            ' XmlNode.Name returns "#comment" for comment nodes, which have no attributes;
            ' skipping them keeps the MyobTableName lookup from failing.
            If oMyobTableNode.Name = "#comment" Then _
                Continue For

            Dim oMyobMapping As New MyobMapping
            oMyobMapping.MyobTableName = oMyobTableNode.Attributes("MyobTableName").Value


            ' This is the one loop here that does not skip comment nodes. Every child of a table
            ' element must therefore be a datasource element, because a comment would have no Name
            ' attribute to read.
            For Each oDatasourceNode As System.Xml.XmlNode In oMyobTableNode.ChildNodes
                Dim oMappingDatasource As New MappingDatasource

                ' Datasource Name
                Dim oDatasourceNameValue As String = oDatasourceNode.Attributes("Name").Value
                ' The Name attribute must match a DatasourceNameEnum member, ignoring case, or
                ' ConvertStringToDatasourceName throws ArgumentException and the whole parse
                ' stops.
                oMappingDatasource.DatasourceNameEnum = ConvertStringToDatasourceName(oDatasourceNameValue)

                ' PSA Dataset Name
                oMappingDatasource.PSADatasetName = oDatasourceNode.Attributes("PSADatasetName").Value
                ' LowTableName is required just like PSADatasetName; an absent attribute throws
                ' rather than leaving the property empty.
                oMappingDatasource.LowTableName = oDatasourceNode.Attributes("LowTableName").Value


                ' PSA Relations
                Dim oPSARelationList As New PSARelationList
                ' The PSARelations element must be present even if it has no relations; if it is
                ' absent, SelectSingleNode returns Nothing and ChildNodes throws.
                Dim oPSARelationsNode As System.Xml.XmlNode = oDatasourceNode.SelectSingleNode("PSARelations")

                For Each oPSARelationNode As System.Xml.XmlNode In oPSARelationsNode.ChildNodes
                    If oPSARelationNode.Name = "#comment" Then
                        Continue For
                    End If

                    Dim oPSARelation As New PSARelation
                    ' All three relation attributes are required; each is copied as text with no
                    ' check that the named tables exist in the dataset.
                    oPSARelation.RelationName = oPSARelationNode.Attributes("RelationName").Value
                    oPSARelation.ParentTableName = oPSARelationNode.Attributes("ParentTableName").Value
                    oPSARelation.ChildTableName = oPSARelationNode.Attributes("ChildTableName").Value

                    oPSARelationList.Add(oPSARelation)
                Next
                ' An empty PSARelations element produces an empty list, not Nothing.
                oMappingDatasource.PSARelationList = oPSARelationList


                ' Field Mappings
                Dim oFieldMappingList As New List(Of FieldMapping)
                ' Like PSARelations, FieldMappings must be present even if it is empty.
                Dim oFieldMappingsNode As System.Xml.XmlNode = oDatasourceNode.SelectSingleNode("FieldMappings")
                For Each oFieldMappingNode As System.Xml.XmlNode In oFieldMappingsNode.ChildNodes
                    If oFieldMappingNode.Name = "#comment" Then
                        Continue For
                    End If

                    Dim oFieldMapping As New FieldMapping
                    ' MyobFieldName, PSATableName and PSAFieldName are required on every field
                    ' mapping. The attributes handled below are optional and get defaults.
                    oFieldMapping.MyobFieldName = oFieldMappingNode.Attributes("MyobFieldName").Value
                    oFieldMapping.PSATableName = oFieldMappingNode.Attributes("PSATableName").Value
                    oFieldMapping.PSAFieldName = oFieldMappingNode.Attributes("PSAFieldName").Value

                    'Optional fields
                    If Not IsNothing(oFieldMappingNode.Attributes("Truncate")) Then
                        Dim truncateString As String = oFieldMappingNode.Attributes("Truncate").Value
                        ' VB passes the property ByRef through a temporary and writes the parsed
                        ' value back after the call, so IsTruncate receives the result directly.
                        Dim success As Boolean = Boolean.TryParse(truncateString, oFieldMapping.IsTruncate)
                        If Not success Then
                            Throw New InvalidOperationException($"Cannot convert 'Truncate' field as it is not in a boolean format. Value was '{truncateString}'.")
                        End If
                    Else
                        oFieldMapping.IsTruncate = True
                    End If

                    ' Identifier defaults to False when absent and follows the same strict
                    ' true/false parsing as Truncate.
                    If Not IsNothing(oFieldMappingNode.Attributes("Identifier")) Then
                        Dim identifierString As String = oFieldMappingNode.Attributes("Identifier").Value
                        Dim success As Boolean = Boolean.TryParse(identifierString, oFieldMapping.IsIdentifier)
                        If Not success Then
                            Throw New InvalidOperationException($"Cannot convert 'Identifier' field as it is not in a boolean format. Value was '{identifierString}'.")
                        End If
                    Else
                        oFieldMapping.IsIdentifier = False
                    End If

                    ' IsMyobAccountNumber also defaults to False and fails the parse on any value
                    ' other than a boolean word.
                    If Not IsNothing(oFieldMappingNode.Attributes("IsMyobAccountNumber")) Then
                        Dim isMyobAccountNumberString As String = oFieldMappingNode.Attributes("IsMyobAccountNumber").Value
                        Dim success As Boolean = Boolean.TryParse(isMyobAccountNumberString, oFieldMapping.IsMyobAccountNumber)
                        If Not success Then
                            Throw New InvalidOperationException($"Cannot convert 'IsMyobAccountNumber' field as it is not in a boolean format. Value was '{isMyobAccountNumberString}'.")
                        End If
                    Else
                        oFieldMapping.IsMyobAccountNumber = False
                    End If

                    oFieldMappingList.Add(oFieldMapping)
                Next
                ' The field mappings keep their document order, comments excluded.
                oMappingDatasource.FieldMappingList = oFieldMappingList

                ' Datasources are appended in document order within their table, so
                ' FindMappingDatasource returns the first one with a given enum value.
                oMyobMapping.MappingDatasourceList.Add(oMappingDatasource)
            Next

            ' Tables are added in document order, and GetMyobMapping's first-match search relies
            ' on that order when names repeat.
            oMyobMappingList.Add(oMyobMapping)
        Next

        Return oMyobMappingList
    End Function


    ''' <summary>
    ''' Returns the first datasource whose enum equals the requested value. A null list always
    ''' throws ArgumentNullException, whatever the flag. When nothing matches and
    ''' throwExceptionIfNotFound is False, the result is Nothing, so such callers must check for it.
    ''' </summary>
    Public Shared Function FindMappingDatasource(ByVal oDataSourceNameEnum As Enums.DatasourceNameEnum,
                                                 ByVal oDatasourceList As IList(Of MappingDatasource),
                                                 Optional throwExceptionIfNotFound As Boolean = True) As MappingDatasource
        If IsNothing(oDatasourceList) Then _
            Throw New ArgumentNullException("oDatasourceList")

        Dim oReturnValue As MappingDatasource = Nothing
        ' Tracks the match separately from oReturnValue, so only the flag decides whether the
        ' not-found path runs.
        Dim foundMyobMapping As Boolean = False
        For Each aMyobMappingDatasource As MappingDatasource In oDatasourceList
            If aMyobMappingDatasource.DatasourceNameEnum = oDataSourceNameEnum Then
                oReturnValue = aMyobMappingDatasource
                foundMyobMapping = True
                Exit For
            End If
        Next

        ' With the default True a miss throws InvalidOperationException naming the enum value;
        ' with False the loop's Nothing result is returned unchanged.
        If foundMyobMapping = False Then
            If throwExceptionIfNotFound Then _
                Throw New InvalidOperationException(String.Format("Cannot find MappingDatasource with DatasourceNameEnum '{0}'", oDataSourceNameEnum.ToString))
        End If

        Return oReturnValue
    End Function


#Region " Configuration Connection Assistance "

    ''' <summary>
    ''' Starts from the write-access template and copies the path, user, password, application path
    ''' and driver from the configuration. It does not set ExpectedApplicationType, unlike
    ''' GetConnectionProperties.
    ''' </summary>
    Public Shared Function GetMyobConnectionPropertiesFromConfiguration(ByVal oConfiguration As Configuration) As MyobFileConnectionProperties
        If IsNothing(oConfiguration) Then _
            Throw New ArgumentNullException("oConfiguration")

        Dim oMyobFileConnectionProperties As MyobFileConnectionProperties = Helper.GetTemplateMyobConnectionProperties
        oMyobFileConnectionProperties.DatafilePathAndFilename = oConfiguration.MYOBFileLocation
        oMyobFileConnectionProperties.Username = oConfiguration.MYOBUserName
        Dim sValue As String = oConfiguration.MYOBPassword
        ' MAy not be required to decrypt if the configuration has been already decrypted.

        Dim myobPassword As String = String.Empty

        ' Copied as held in the configuration. LoadConfiguration has already decrypted it, so no
        ' decryption happens here.
        oMyobFileConnectionProperties.Password = oConfiguration.MYOBPassword
        oMyobFileConnectionProperties.ApplicationPathAndFilename = oConfiguration.ApplicationLocation
        ' GetMyobDriver returns an empty string for an unknown version or country pair.
        ' IsValidMyobControlsString later reports that as "Please select Myob Version".
        oMyobFileConnectionProperties.Driver = GetMyobDriver(oConfiguration.MYOBVersion, oConfiguration.MYOBCountry)

        Return oMyobFileConnectionProperties
    End Function

    ''' <summary>
    ''' Starts from the read-only template and fills only the path, user and password. It sets no
    ''' application path and no driver, so IsValidMyobControlsString would flag these properties.
    ''' </summary>
    Public Shared Function GetMyobReadConnectionPropertiesFromConfiguration(ByVal oConfiguration As Configuration) As MyobFileConnectionProperties
        If IsNothing(oConfiguration) Then _
            Throw New ArgumentNullException("oConfiguration")

        Dim oMyobFileConnectionProperties As MyobFileConnectionProperties = Helper.GetTemplateMyobReadConnectionProperties
        oMyobFileConnectionProperties.DatafilePathAndFilename = oConfiguration.MYOBFileLocation
        oMyobFileConnectionProperties.Username = oConfiguration.MYOBUserName
        Dim sValue As String = oConfiguration.MYOBPassword
        ' MAy not be required to decrypt if the configuration has been already decrypted.

        Dim myobPassword As String = String.Empty

        oMyobFileConnectionProperties.Password = oConfiguration.MYOBPassword

        Return oMyobFileConnectionProperties
    End Function

    ''' <summary>
    ''' Looks for the mapping file beside the executable. For example, "C:\App\Tool.exe" gives
    ''' "C:\App\MyobMapping.xml". If the file is absent, it throws FileNotFoundException with the
    ''' full path as the message.
    ''' </summary>
    Public Shared Function GetMyboMappingFileName(ByVal ApplicationExecutablePath As String) As String
        Dim oFileName As String = System.IO.Path.GetDirectoryName(ApplicationExecutablePath)
        ' GetDirectoryName leaves a trailing separator only for a drive root. "C:\Tool.exe" gives
        ' "C:\", so this check avoids a doubled backslash.
        If Not oFileName.EndsWith("\") Then oFileName = String.Concat(oFileName, "\")
        oFileName = String.Concat(oFileName, "MyobMapping.xml")

        If Not System.IO.File.Exists(oFileName) Then
            Throw New System.IO.FileNotFoundException(oFileName)
        End If

        Return oFileName
    End Function

#End Region

#Region " Configuration Persistence Methods "

    'Gets the name of the current config file.
    Public Shared Function GetConfigurationFileName(Optional ByVal pApplicationName As String = "") As String
        ' Builds the path under the roaming application-data folder and creates the subfolder if
        ' it is missing. Even a call that only asks for the name can therefore create a directory.
        Dim direc As String
        direc = System.Environment.
                    GetFolderPath(Environment.SpecialFolder.ApplicationData)
        direc &= "\Cyvorix"

        Dim objDirectory As New System.IO.DirectoryInfo(direc)
        If Not objDirectory.Exists Then
            objDirectory.Create()
        End If

        Dim ApplicationName As String = String.Empty
        ' GetEntryAssembly returns Nothing when the process was entered from unmanaged code. In
        ' that case the name falls back to the assembly containing this class.
        If Reflection.Assembly.GetEntryAssembly Is Nothing Then
            ApplicationName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Else
            ApplicationName = Reflection.Assembly.GetEntryAssembly.GetName.Name
        End If
        ' A non-empty argument overrides both assembly names; for example, "Sync" gives
        ' "...\Sync.config" in the same folder.
        If pApplicationName <> "" Then ApplicationName = pApplicationName

        Return direc & "\" & ApplicationName & ".config"
    End Function


    ''' <summary>
    ''' Seeds the default-name file with the ConnectStringXML setting only when no file exists, so
    ''' an existing configuration is never overwritten.
    ''' </summary>
    Public Shared Sub CreateEmptyConfigurationFile()
        Dim finfo As New IO.FileInfo(Helper.GetConfigurationFileName(""))

        If Not finfo.Exists Then
            Dim writer As IO.StreamWriter = finfo.CreateText
            writer.Write(My.Settings.ConnectStringXML)
            writer.Flush()
            writer.Close()
            writer.Dispose()
        End If

    End Sub


    'Saves the config to disk.
    Public Shared Sub SaveConfiguration(ByVal oConfiguration As Configuration)
        ' Always targets the default-name file, whatever application name the configuration was
        ' loaded with.
        Dim finfo As New IO.FileInfo(Helper.GetConfigurationFileName(""))

        ' Writes the template first so the Load below succeeds on the first save, when no file
        ' exists yet.
        If Not finfo.Exists Then
            Dim writer As IO.StreamWriter = finfo.CreateText
            writer.Write(My.Settings.ConnectStringXML)
            writer.Flush()
            writer.Close()
            writer.Dispose()
        End If

        Dim oDoc As New System.Xml.XmlDocument

        oDoc.Load(Helper.GetConfigurationFileName(""))

        ' Retrieve the <appSettings> node (assumes it exists)
        Dim oNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//appSettings")

        ' Each call changes only the in-memory document. Nothing reaches disk until the Save at
        ' the end, so an exception part way through leaves the file as it was.
        UpdateElement(oNode, oDoc, "MYOBFileLocation", oConfiguration.MYOBFileLocation, False)
        UpdateElement(oNode, oDoc, "MYOBUserName", oConfiguration.MYOBUserName, False)
        ' MYOBPassword, VelriRenPassword and VelriRenPrivateAPIKey are the only
        ' encrypted keys. LoadConfiguration decrypts exactly these three, so both lists must
        ' change together.
        UpdateElement(oNode, oDoc, "MYOBPassword", oConfiguration.MYOBPassword, True)
        UpdateElement(oNode, oDoc, "ApplicationLocation", oConfiguration.ApplicationLocation, False)
        UpdateElement(oNode, oDoc, "MYOBCountry", oConfiguration.MYOBCountry, False)
        UpdateElement(oNode, oDoc, "MYOBVersion", oConfiguration.MYOBVersion, False)
        ' The LicenseValue property is stored under the key "MyobLicenseValue". LoadConfiguration
        ' reads the same key, so both places must change together.
        UpdateElement(oNode, oDoc, "MyobLicenseValue", oConfiguration.LicenseValue, False)

        UpdateElement(oNode, oDoc, "VelriRenSite", oConfiguration.VelriRenSite, False)
        UpdateElement(oNode, oDoc, "VelriRenCompanyID", oConfiguration.VelriRenCompanyID, False)
        UpdateElement(oNode, oDoc, "VelriRenUserName", oConfiguration.VelriRenUserName, False)
        UpdateElement(oNode, oDoc, "VelriRenPassword", oConfiguration.VelriRenPassword, True)

        UpdateElement(oNode, oDoc, "VelriRenPublicAPIKey", oConfiguration.VelriRenPublicAPIKey, False)
        UpdateElement(oNode, oDoc, "VelriRenPrivateAPIKey", oConfiguration.VelriRenPrivateAPIKey, True)
        UpdateElement(oNode, oDoc, "VelriRenAPIVersion", oConfiguration.VelriRenAPIVersion, False)

        'Update Option

        UpdateElement(oNode, oDoc, "MYOBTaxExemptCode", oConfiguration.MYOBTaxExemptCode, False)
        UpdateElement(oNode, oDoc, "GSTTaxRate", oConfiguration.GSTTaxRate, False)
        UpdateElement(oNode, oDoc, "MYOBGSTTaxCode", oConfiguration.MYOBGSTTaxCode, False)
        UpdateElement(oNode, oDoc, "MYOBTaxCodeWhenBought", oConfiguration.MYOBTaxCodeWhenBought, False)
        UpdateElement(oNode, oDoc, "MYOBTaxCodeWhenSold", oConfiguration.MYOBTaxCodeWhenSold, False)
        ' Booleans are written with ToString as "True" or "False", which Convert.ToBoolean in
        ' LoadConfiguration parses back.
        UpdateElement(oNode, oDoc, "IsUpdatedMYOBCustomerCards", oConfiguration.IsUpdatedMYOBCustomerCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBEmployeeAsSupplierCards", oConfiguration.IsUpdateMYOBEmployeeAsSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBSupplierCards", oConfiguration.IsUpdateMYOBSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsUpdateMYOBItems", oConfiguration.IsUpdateMYOBItems.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBCustomerCards", oConfiguration.IsAddMYOBCustomerCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBSupplierCards", oConfiguration.IsAddMYOBSupplierCards.ToString, False)
        UpdateElement(oNode, oDoc, "IsAddMYOBEmployeeAsSupplierCards", oConfiguration.IsAddMYOBEmployeeAsSupplierCards.ToString, False)
        ' The IsAddMYOBItemCard property is stored under the key "IsAddMYOBItems", the same key
        ' LoadConfiguration reads.
        UpdateElement(oNode, oDoc, "IsAddMYOBItems", oConfiguration.IsAddMYOBItemCard.ToString, False)
        UpdateElement(oNode, oDoc, "SupplierCardPrefix", oConfiguration.SupplierCardPrefix, False)
        UpdateElement(oNode, oDoc, "IsTruncateCardId", oConfiguration.IsTruncateCardId.ToString, False)

        ' Written as the string held in InvoiceSummaryOnly. LoadConfiguration maps older "True"
        ' and "False" values to "1" and "2".
        UpdateElement(oNode, oDoc, "IsInvoiceSummaryOnly", oConfiguration.InvoiceSummaryOnly, False)
        UpdateElement(oNode, oDoc, "ProjectNameDelimiter", oConfiguration.ProjectNameDelimiter, False)
        UpdateElement(oNode, oDoc, "JobNumberFormat", oConfiguration.JobNumberFormat, False)

        ' Defaults are written back into the configuration object passed in, so the caller's
        ' instance changes as well as the file. The same holds for each defaulted value below.
        If String.IsNullOrEmpty(oConfiguration.ItemID) Then
            oConfiguration.ItemID = "ProductIDOnly"
        End If 'Prevent itemid saving empty string
        UpdateElement(oNode, oDoc, "ItemID", oConfiguration.ItemID, False)
        UpdateElement(oNode, oDoc, "IsUseLocation", oConfiguration.IsUseLocation.ToString, False)
        UpdateElement(oNode, oDoc, "SaleLocationID", oConfiguration.SaleLocationID, False)
        UpdateElement(oNode, oDoc, "IsLoggingEnabled", oConfiguration.IsLoggingEnabled.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncluded", oConfiguration.IsTaxIncluded.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncludedPurchase", oConfiguration.IsTaxIncludedPurchase.ToString, False)
        UpdateElement(oNode, oDoc, "IsTaxIncludedExpense", oConfiguration.IsTaxIncludedExpense.ToString, False)

        'Force data in order for data to be updated.
        If String.IsNullOrEmpty(oConfiguration.ExportSalesAS) Then
            oConfiguration.ExportSalesAS = Constants.SaleStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportSalesAS", oConfiguration.ExportSalesAS, False)


        ' In VB, comparing a string with String.Empty also matches Nothing, so this behaves like
        ' the IsNullOrEmpty checks around it.
        If (oConfiguration.InvoiceDeliveryStatus = String.Empty) Then
            oConfiguration.InvoiceDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "InvoiceDeliveryStatus", oConfiguration.InvoiceDeliveryStatus, False)

        UpdateElement(oNode, oDoc, "TruncateInvoiceNumber", oConfiguration.TruncateInvoiceNumber.ToString, False)
        UpdateElement(oNode, oDoc, "CreditsFromCW", oConfiguration.CreditsFromCW.ToString, False)
        UpdateElement(oNode, oDoc, "TruncateItemDescription", oConfiguration.TruncateItemDescription.ToString, False)

        'Force data in order for data to be updated.
        If String.IsNullOrEmpty(oConfiguration.ExportServicePurchaseExpensesAs) Then
            oConfiguration.ExportServicePurchaseExpensesAs = Constants.PurchaseStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportServicePurchaseExpensesAs", oConfiguration.ExportServicePurchaseExpensesAs, False)

        'Force data in order for data to be updated.
        If String.IsNullOrEmpty(oConfiguration.ExpenseServicePurchaseDeliveryStatus) Then
            oConfiguration.ExpenseServicePurchaseDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "ExpenseServicePurchaseDeliveryStatus", oConfiguration.ExpenseServicePurchaseDeliveryStatus, False)
        'Force data in order for data to be updated.
        If String.IsNullOrEmpty(oConfiguration.ExportPurchasesAS) Then
            oConfiguration.ExportPurchasesAS = Constants.PurchaseStatus.OrderValue
        End If
        UpdateElement(oNode, oDoc, "ExportPurchasesAS", oConfiguration.ExportPurchasesAS, False)


        If String.IsNullOrEmpty(oConfiguration.PurchaseDeliveryStatus) Then
            oConfiguration.PurchaseDeliveryStatus = Constants.DeliveryStatus.TobeprintedValue
        End If
        UpdateElement(oNode, oDoc, "PurchaseDeliveryStatus", oConfiguration.PurchaseDeliveryStatus, False)

        UpdateElement(oNode, oDoc, "TruncatePurchaseNumber", oConfiguration.TruncatePurchaseNumber.ToString, False)

        ' The IsTaxableProcurementFreight property is stored under the key
        ' "IsTaxProcurementFreight", matching what LoadConfiguration reads.
        UpdateElement(oNode, oDoc, "IsTaxProcurementFreight", oConfiguration.IsTaxableProcurementFreight.ToString,
                      False)
        UpdateElement(oNode, oDoc, "PurchaseLocationID", oConfiguration.PurchaseLocationID, False)
        UpdateElement(oNode, oDoc, "IsUsePaymentTerm", oConfiguration.IsUsePaymentTerm.ToString, False)
        UpdateElement(oNode, oDoc, "UseCategory", oConfiguration.UseCategory, False)
        UpdateElement(oNode, oDoc, "CategoryText", oConfiguration.CategoryText, False)

        If String.IsNullOrEmpty(oConfiguration.ExportInvoiceAs) Then
            ' The default is the enum member's name as text, not its number, so LoadConfiguration
            ' receives a string such as "ItemSales".
            oConfiguration.ExportInvoiceAs = WebRequests.Enums.InvoiceExportOptions.ItemSales.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportInvoiceAs", oConfiguration.ExportInvoiceAs, False)

        If String.IsNullOrEmpty(oConfiguration.ExportExpenseAs) Then
            oConfiguration.ExportExpenseAs = WebRequests.Enums.ExpenseExportOptions.ServicePurchases.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportExpenseAs", oConfiguration.ExportExpenseAs, False)

        If String.IsNullOrEmpty(oConfiguration.ExportInventoryAS) Then
            oConfiguration.ExportInventoryAS = WebRequests.Enums.PurchaseExportOptions.ItemPurchases.ToString
        End If
        UpdateElement(oNode, oDoc, "ExportInventoryAS", oConfiguration.ExportInventoryAS, False)
        UpdateElement(oNode, oDoc, "IsIncludeInvoice", oConfiguration.IsIncludeInvoice.ToString, False)
        UpdateElement(oNode, oDoc, "IsIncludeExpense", oConfiguration.IsIncludeExpense.ToString, False)
        UpdateElement(oNode, oDoc, "IsIncludeInventory", oConfiguration.IsIncludeInventory.ToString, False)

        ' The fixed "yyyy-MM-dd" format keeps the stored date free of culture-specific separators
        ' and order, and Convert.ToDateTime in LoadConfiguration parses it back.
        UpdateElement(oNode, oDoc, "InvoiceUpdateDateTo", oConfiguration.InvoiceUpdateDateTo.ToString("yyyy-MM-dd"), False)

        If String.IsNullOrEmpty(oConfiguration.PurchaseOrderDateOption) Then
            oConfiguration.PurchaseOrderDateOption = "podate"
        End If
        UpdateElement(oNode, oDoc, "PurchaseOrderDateOption", oConfiguration.PurchaseOrderDateOption.ToString, False)


        If String.IsNullOrEmpty(oConfiguration.PurchaseSupplierInvoiceNumberOption) Then
            oConfiguration.PurchaseSupplierInvoiceNumberOption = "Vendor"
        End If
        ' The PurchaseSupplierInvoiceNumberOption property is stored under the key
        ' "PurchaseOrderSupplierInvoiceOption".
        UpdateElement(oNode, oDoc, "PurchaseOrderSupplierInvoiceOption", oConfiguration.PurchaseSupplierInvoiceNumberOption.ToString, False)

        ' When payment terms are off, this removes PaymentTerm_1, PaymentTerm_2 and so on in
        ' sequence, stopping at the first missing index; a term after a gap is left in place. This
        ' method never adds PaymentTerm entries.
        If Not oConfiguration.IsUsePaymentTerm Then
            Dim oAttribute As String = String.Empty
            Dim termIndex As Integer = 1
            Dim KeyString As String = "PaymentTerm_" & termIndex

            ' RetrieveElement serves only as an existence probe here; its result is non-Nothing
            ' whenever the key exists, even with an empty value.
            oAttribute = RetrieveElement(oNode, KeyString, False)
            Do While Not IsNothing(oAttribute)
                Dim oXmlNodeList As System.Xml.XmlNodeList
                oXmlNodeList = oNode.ChildNodes
                KeyString = "PaymentTerm_" & termIndex
                For Each oXmlNode As System.Xml.XmlNode In oXmlNodeList
                    ' Keys are compared after trimming, so an entry whose key has surrounding
                    ' spaces is also removed.
                    If oXmlNode.Attributes IsNot Nothing AndAlso oXmlNode.Attributes("key") IsNot Nothing AndAlso oXmlNode.Attributes("key").Value.Trim = KeyString.Trim Then
                        oNode.RemoveChild(oXmlNode)
                    End If
                Next
                termIndex = termIndex + 1
                oAttribute = RetrieveElement(oNode, "PaymentTerm_" & termIndex, False)
            Loop
        End If

        ' Save to disk
        oDoc.Save(Helper.GetConfigurationFileName(""))

    End Sub

    ''' <summary>
    ''' Adapter for the licence validator's writer delegate. DirectCast throws InvalidCastException
    ''' if the validator passes back an ILicenseConfiguration that is not a Configuration.
    ''' </summary>
    Private Shared Sub SaveConfigForLicensing(config As ILicenseConfiguration)
        SaveConfiguration(DirectCast(config, Configuration))
    End Sub

    ''' <summary>
    ''' Upserts an add element with the given key and a value attribute. The XPath begins with "//",
    ''' so it searches the whole document rather than only oNode. A key containing a single quote
    ''' would break the XPath expression.
    ''' </summary>
    Public Shared Sub UpdateElement(ByVal oNode As System.Xml.XmlNode, ByVal oDoc As System.Xml.XmlDocument, ByVal key As String, ByVal value As String, ByVal IsEncryptRequired As Boolean)
        ' An XmlNode result is narrowed to XmlElement implicitly; "add" matches are always
        ' elements, so the conversion holds.
        Dim oElement As System.Xml.XmlElement = oNode.SelectSingleNode(String.Format("//add[@key='{0}']", key))


        ' Add element if not exist
        If (oElement Is Nothing) Then
            ' A new key is appended as the last child of the appSettings node and is given its
            ' value below.
            oElement = oDoc.CreateElement("add")
            oElement.SetAttribute("key", key)
            oNode.AppendChild(oElement)
        End If


        'Encryption for password(s) stored in Config
        If (IsEncryptRequired = True) Then
            ' get the encrypted form of the password
            Dim sc As New SimpleCryptography(Constants.KeyAndIvForConfig)
            If Not IsNothing(value) Then
                value = sc.Encrypt(value)
            End If
            ' Encryption ends
        End If

        If (IsNothing(value)) Then
            value = String.Empty
        End If

        ' SetAttribute replaces any existing value, so repeated saves leave one value per key
        ' element.
        oElement.SetAttribute("value", value)

    End Sub

    ''' <summary>
    ''' Returns Nothing when the key is absent. When the element exists but has no value attribute,
    ''' GetAttribute returns an empty string. Callers in LoadConfiguration rely on this difference
    ''' between Nothing and "".
    ''' </summary>
    Public Shared Function RetrieveElement(ByVal oNode As System.Xml.XmlNode, ByVal key As String, ByVal IsDecryptRequired As Boolean) As String
        Dim oElement As System.Xml.XmlElement = oNode.SelectSingleNode(String.Format("//add[@key='{0}']", key))
        Dim result As String

        If (oElement Is Nothing) Then
            result = Nothing
        Else
            result = oElement.GetAttribute("value")
        End If

        'Variable result here represents the encrypted string
        If (IsDecryptRequired = True) AndAlso result IsNot Nothing Then

            ' Decryption starts for configurations settings that should need to be encrypted.

            Dim sc As New SimpleCryptography(Constants.KeyAndIvForConfig)
            result = sc.Decrypt(result)

            ' Decryption ends
        End If

        Return result
    End Function
#End Region

#Region " Configuration Handling Methods "

    ''' <summary>
    ''' Returns a fresh Configuration. If the file does not exist, no key is read and the object
    ''' keeps its constructor defaults, with no exception thrown. The result is not stored in the
    ''' shared Configuration property.
    ''' </summary>
    Public Shared Function LoadConfiguration(Optional ByVal pApplicationName As String = "") As Configuration
        Dim oConfig As New Configuration

        If CheckMYOBConfigurationFile(pApplicationName) Then

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.Load(Helper.GetConfigurationFileName(pApplicationName))

            ' Retrieve the <appSettings> node (assumes it exists)
            Dim oNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//appSettings")

            ' Retrieve key
            oConfig.MYOBFileLocation = RetrieveElement(oNode, "MYOBFileLocation", False)
            oConfig.MYOBUserName = RetrieveElement(oNode, "MYOBUserName", False)
            oConfig.MYOBPassword = RetrieveElement(oNode, "MYOBPassword", True)
            oConfig.ApplicationLocation = RetrieveElement(oNode, "ApplicationLocation", False)
            oConfig.MYOBCountry = RetrieveElement(oNode, "MYOBCountry", False)
            ' VB string comparison treats Nothing as equal to String.Empty, so both a missing key
            ' and an empty value become "AUS".
            If oConfig.MYOBCountry = String.Empty Then
                oConfig.MYOBCountry = "AUS"
            End If

            oConfig.MYOBVersion = RetrieveElement(oNode, "MYOBVersion", False)
            oConfig.LicenseValue = RetrieveElement(oNode, "MyobLicenseValue", False)

            oConfig.MYOBTaxExemptCode = RetrieveElement(oNode, "MYOBTaxExemptCode", False)
            oConfig.GSTTaxRate = RetrieveElement(oNode, "GSTTaxRate", False)
            oConfig.MYOBGSTTaxCode = RetrieveElement(oNode, "MYOBGSTTaxCode", False)
            oConfig.MYOBTaxCodeWhenBought = RetrieveElement(oNode, "MYOBTaxCodeWhenBought", False)
            oConfig.MYOBTaxCodeWhenSold = RetrieveElement(oNode, "MYOBTaxCodeWhenSold", False)

            oConfig.ExportSalesAS = RetrieveElement(oNode, "ExportSalesAS", False)
            ' Nothing means the key is missing and gives False. An empty string reaches
            ' Convert.ToBoolean and throws FormatException, unlike the IsNullOrEmpty check used
            ' for TruncateItemDescription below.
            Dim oReturnValue As String = RetrieveElement(oNode, "TruncateInvoiceNumber", False)
            If IsNothing(oReturnValue) Then
                oConfig.TruncateInvoiceNumber = False
            Else
                oConfig.TruncateInvoiceNumber = Convert.ToBoolean(oReturnValue)
            End If

            Dim oReturnValueCreditsFromCw As String = RetrieveElement(oNode, "CreditsFromCW", False)
            If IsNothing(oReturnValueCreditsFromCw) Then
                oConfig.CreditsFromCW = False
            Else
                oConfig.CreditsFromCW = Convert.ToBoolean(oReturnValueCreditsFromCw)
            End If

            Dim oItemDescriptionTruncation As String = RetrieveElement(oNode, "TruncateItemDescription", False)
            If String.IsNullOrEmpty(oItemDescriptionTruncation) Then
                oConfig.TruncateItemDescription = False
            Else
                oConfig.TruncateItemDescription = Convert.ToBoolean(oItemDescriptionTruncation)
            End If

            oConfig.InvoiceDeliveryStatus = RetrieveElement(oNode, "InvoiceDeliveryStatus", False)
            ' Convert.ToBoolean returns False for a Nothing string, so a missing key yields False,
            ' but an empty value throws FormatException. The same applies to the next seven flags.
            oConfig.IsUpdatedMYOBCustomerCards = Convert.ToBoolean(RetrieveElement(oNode, "IsUpdatedMYOBCustomerCards", False))
            oConfig.IsUpdateMYOBEmployeeAsSupplierCards = Convert.ToBoolean(RetrieveElement(oNode, "IsUpdateMYOBEmployeeAsSupplierCards", False))
            oConfig.IsUpdateMYOBSupplierCards = Convert.ToBoolean(RetrieveElement(oNode, "IsUpdateMYOBSupplierCards", False))
            oConfig.IsUpdateMYOBItems = Convert.ToBoolean(RetrieveElement(oNode, "IsUpdateMYOBItems", False))
            oConfig.IsAddMYOBCustomerCards = Convert.ToBoolean(RetrieveElement(oNode, "IsAddMYOBCustomerCards", False))
            oConfig.IsAddMYOBSupplierCards = Convert.ToBoolean(RetrieveElement(oNode, "IsAddMYOBSupplierCards", False))
            oConfig.IsAddMYOBEmployeeAsSupplierCards = Convert.ToBoolean(RetrieveElement(oNode, "IsAddMYOBEmployeeAsSupplierCards", False))
            oConfig.IsAddMYOBItemCard = Convert.ToBoolean(RetrieveElement(oNode, "IsAddMYOBItems", False))
            oConfig.SupplierCardPrefix = RetrieveElement(oNode, "SupplierCardPrefix", False)
            Dim oIsTruncateCardId As String = RetrieveElement(oNode, "IsTruncateCardId", False)
            If IsNothing(oIsTruncateCardId) Then
                oConfig.IsTruncateCardId = False
            Else
                ' Boolean.Parse behaves like Convert.ToBoolean on present values: "True" or
                ' "false" in any case parses, and anything else, including "", throws.
                oConfig.IsTruncateCardId = Boolean.Parse(oIsTruncateCardId)
            End If


            Dim tmpStr As String = RetrieveElement(oNode, "IsInvoiceSummaryOnly", False)

            ' A missing or empty value defaults to "1". Older files stored a boolean, so "True"
            ' becomes "1" and "False" becomes "2". Any other text, such as "2", passes through
            ' unchanged.
            If String.IsNullOrEmpty(tmpStr) Then
                oConfig.InvoiceSummaryOnly = "1" ' 1 = Summarised
            Else
                Select Case tmpStr
                    Case "True" 'we were storing a boolean. This catches true/false values and converts them to the number equivalent
                        oConfig.InvoiceSummaryOnly = "1" ' 1 = Summarised
                    Case "False"
                        oConfig.InvoiceSummaryOnly = "2" ' 2 = Expanded
                    Case Else
                        oConfig.InvoiceSummaryOnly = tmpStr
                End Select
            End If
            oConfig.ProjectNameDelimiter = RetrieveElement(oNode, "ProjectNameDelimiter", False)
            oConfig.JobNumberFormat = RetrieveElement(oNode, "JobNumberFormat", False)

            oConfig.ItemID = RetrieveElement(oNode, "ItemID", False)
            ' An empty or missing ItemID becomes "ProductIDOnly", the same default
            ' SaveConfiguration applies before writing.
            If oConfig.ItemID = String.Empty Then
                oConfig.ItemID = "ProductIDOnly"
            End If 'Prevent itemid saving empty string

            Dim oIsUseLocation As String = RetrieveElement(oNode, "IsUseLocation", False)
            If IsNothing(oIsUseLocation) Then
                oConfig.IsUseLocation = False
            Else
                oConfig.IsUseLocation = Convert.ToBoolean(oIsUseLocation)
            End If
            oConfig.SaleLocationID = RetrieveElement(oNode, "SaleLocationID", False)
            Dim oReturnValue2 As String = RetrieveElement(oNode, "IsLoggingEnabled", False)
            If IsNothing(oReturnValue2) Then
                oConfig.IsLoggingEnabled = False
            Else
                oConfig.IsLoggingEnabled = Convert.ToBoolean(oReturnValue2)
            End If

            Dim oIsTaxIncluded As String = RetrieveElement(oNode, "IsTaxIncluded", False)
            If IsNothing(oIsTaxIncluded) Then
                oConfig.IsTaxIncluded = False
            Else
                oConfig.IsTaxIncluded = Convert.ToBoolean(oIsTaxIncluded)
            End If


            Dim oIsTaxIncludedPurchase As String = RetrieveElement(oNode, "IsTaxIncludedPurchase", False)
            If IsNothing(oIsTaxIncludedPurchase) Then
                oConfig.IsTaxIncludedPurchase = False
            Else
                oConfig.IsTaxIncludedPurchase = Convert.ToBoolean(oIsTaxIncludedPurchase)
            End If

            ' When absent, expense prices default to tax-inclusive (True), while the sale and
            ' purchase flags above default to False.
            Dim oIsTaxIncludedExpense As String = RetrieveElement(oNode, "IsTaxIncludedExpense", False)
            If IsNothing(oIsTaxIncludedExpense) Then
                oConfig.IsTaxIncludedExpense = True
            Else
                oConfig.IsTaxIncludedExpense = Convert.ToBoolean(oIsTaxIncludedExpense)
            End If

            oConfig.ExportPurchasesAS = RetrieveElement(oNode, "ExportPurchasesAS", False)
            oConfig.PurchaseDeliveryStatus = RetrieveElement(oNode, "PurchaseDeliveryStatus", False)
            oConfig.PurchaseLocationID = RetrieveElement(oNode, "PurchaseLocationID", False)

            Dim purchaseInvoiceTruncation As String = RetrieveElement(oNode, "TruncatePurchaseNumber", False)
            If IsNothing(purchaseInvoiceTruncation) Then
                oConfig.TruncatePurchaseNumber = False
            Else
                oConfig.TruncatePurchaseNumber = Convert.ToBoolean(purchaseInvoiceTruncation)
            End If

            Dim oIsTaxProcurementFreight As String = RetrieveElement(oNode, "IsTaxProcurementFreight", False)
            If IsNothing(oIsTaxProcurementFreight) Then
                oConfig.IsTaxableProcurementFreight = False
            Else
                oConfig.IsTaxableProcurementFreight = Convert.ToBoolean(oIsTaxProcurementFreight)
            End If

            oConfig.ExportServicePurchaseExpensesAs = RetrieveElement(oNode, "ExportServicePurchaseExpensesAs", False)
            oConfig.ExpenseServicePurchaseDeliveryStatus = RetrieveElement(oNode, "ExpenseServicePurchaseDeliveryStatus", False)

            ' The payment term list is read only when the key exists, even if its value is
            ' "False". ReadPaymentTermsFromConfig reads the default-name file, not the one chosen
            ' by pApplicationName.
            Dim oIsUsePaymentTerm As String = RetrieveElement(oNode, "IsUsePaymentTerm", False)
            If IsNothing(oIsUsePaymentTerm) Then
                oConfig.IsUsePaymentTerm = False
            Else
                oConfig.IsUsePaymentTerm = Convert.ToBoolean(oIsUsePaymentTerm)
                oConfig.PaymentTermLists = ReadPaymentTermsFromConfig()
            End If

            oConfig.UseCategory = RetrieveElement(oNode, "UseCategory", False)
            ' An empty UseCategory becomes "DoNotUse", and CategoryText is then cleared regardless
            ' of what the file holds.
            If String.IsNullOrEmpty(oConfig.UseCategory) Then
                oConfig.UseCategory = "DoNotUse"
                oConfig.CategoryText = String.Empty
            Else
                oConfig.CategoryText = RetrieveElement(oNode, "CategoryText", False)
            End If


            'Load wholesale Parameter Config
            oConfig.VelriRenSite = RetrieveElement(oNode, "VelriRenSite", False)
            oConfig.VelriRenCompanyID = RetrieveElement(oNode, "VelriRenCompanyID", False)
            oConfig.VelriRenUserName = RetrieveElement(oNode, "VelriRenUserName", False)
            ' VelriRenPassword and VelriRenPrivateAPIKey are decrypted here, while the public key
            ' stays plain text, matching the flags in SaveConfiguration.
            oConfig.VelriRenPassword = RetrieveElement(oNode, "VelriRenPassword", True)

            ' A missing API key or version becomes "" rather than Nothing, whereas VelriRenSite,
            ' VelriRenCompanyID and VelriRenUserName stay Nothing when absent.
            Dim oVelriRenPublicAPIKey As String = RetrieveElement(oNode, "VelriRenPublicAPIKey", False)
            If IsNothing(oVelriRenPublicAPIKey) Then
                oConfig.VelriRenPublicAPIKey = ""
            Else
                oConfig.VelriRenPublicAPIKey = oVelriRenPublicAPIKey
            End If
            Dim oVelriRenPrivateKey As String = RetrieveElement(oNode, "VelriRenPrivateAPIKey", True)
            If IsNothing(oVelriRenPrivateKey) Then
                oConfig.VelriRenPrivateAPIKey = ""
            Else
                oConfig.VelriRenPrivateAPIKey = oVelriRenPrivateKey
            End If

            Dim oVelriRenAPIVersion As String = RetrieveElement(oNode, "VelriRenAPIVersion", False)
            If IsNothing(oVelriRenAPIVersion) Then
                oConfig.VelriRenAPIVersion = ""
            Else
                oConfig.VelriRenAPIVersion = oVelriRenAPIVersion
            End If

            ' When absent, invoices and expenses are included by default (True), and inventory is
            ' excluded (False).
            Dim oIsIncludeInvoice As String = RetrieveElement(oNode, "IsIncludeInvoice", False)
            If IsNothing(oIsIncludeInvoice) Then
                oConfig.IsIncludeInvoice = True
            Else
                oConfig.IsIncludeInvoice = Convert.ToBoolean(oIsIncludeInvoice)
            End If

            Dim oIsIncludeExpense As String = RetrieveElement(oNode, "IsIncludeExpense", False)
            If IsNothing(oIsIncludeExpense) Then
                oConfig.IsIncludeExpense = True
            Else
                oConfig.IsIncludeExpense = Convert.ToBoolean(oIsIncludeExpense)
            End If
            Dim oIsIncludeInventory As String = RetrieveElement(oNode, "IsIncludeInventory", False)
            If IsNothing(oIsIncludeInventory) Then
                oConfig.IsIncludeInventory = False
            Else
                oConfig.IsIncludeInventory = Convert.ToBoolean(oIsIncludeInventory)
            End If
            oConfig.ExportInvoiceAs = RetrieveElement(oNode, "ExportInvoiceAs", False)
            oConfig.ExportExpenseAs = RetrieveElement(oNode, "ExportExpenseAs", False)
            oConfig.ExportInventoryAS = RetrieveElement(oNode, "ExportInventoryAS", False)
            ' A missing or unparseable date falls back to yesterday, Date.Today.AddDays(-1).
            ' Convert.ToDateTime uses the current culture, and the "yyyy-MM-dd" text written by
            ' SaveConfiguration parses under it.
            Dim oInvoicedateTo As String = RetrieveElement(oNode, "InvoiceUpdateDateTo", False)
            If IsNothing(oInvoicedateTo) Then
                oConfig.InvoiceUpdateDateTo = Date.Today.AddDays(-1)
            Else
                Try
                    Dim tmpConvert As Date = Convert.ToDateTime(oInvoicedateTo)
                    oConfig.InvoiceUpdateDateTo = tmpConvert
                Catch ex As Exception
                    oConfig.InvoiceUpdateDateTo = Date.Today.AddDays(-1)
                End Try
            End If

            ' An empty or missing value becomes "podate", the same default SaveConfiguration
            ' writes.
            oConfig.PurchaseOrderDateOption = RetrieveElement(oNode, "PurchaseOrderDateOption", False)
            If String.IsNullOrEmpty(oConfig.PurchaseOrderDateOption) Then
                oConfig.PurchaseOrderDateOption = "podate"
            End If

            oConfig.PurchaseSupplierInvoiceNumberOption = RetrieveElement(oNode, "PurchaseOrderSupplierInvoiceOption", False)
            If String.IsNullOrEmpty(oConfig.PurchaseSupplierInvoiceNumberOption) Then
                oConfig.PurchaseSupplierInvoiceNumberOption = "Vendor"
            End If

        End If
        Return oConfig
    End Function


    ''' <summary>
    ''' Loads the default configuration file into the shared property on first use, so later licence
    ''' checks reuse the cached object. It returns Nothing when nothing is cached and no file
    ''' exists.
    ''' </summary>
    Private Shared Function GetConfigForLicensing() As ILicenseConfiguration
        If Configuration Is Nothing AndAlso CheckMYOBConfigurationFile() Then
            Configuration = LoadConfiguration()
        End If

        Return Configuration
    End Function

#End Region

#Region " Configuration Testing Methods "

    ''' <summary>
    ''' Resolves the file name, which can create the folder as a side effect, and logs the path at
    ''' debug level when a logger is given. It reports only whether the file exists, not whether its
    ''' contents are valid.
    ''' </summary>
    Public Shared Function CheckMYOBConfigurationFile(ByVal pApplicationName As String, ByVal pLogger As ILog) As Boolean
        Dim filePath As String = Helper.GetConfigurationFileName(pApplicationName)
        If pLogger IsNot Nothing Then
            pLogger.DebugFormat("Configuration file: {0}", filePath)
        End If

        Dim sInfo As New System.IO.FileInfo(filePath)
        Return sInfo.Exists
    End Function

    ''' <summary>
    ''' The shorter overloads pass an empty application name or no logger, so they all check the
    ''' default-name file unless a name is supplied.
    ''' </summary>
    Public Shared Function CheckMYOBConfigurationFile(ByVal pLogger As ILog) As Boolean
        Return CheckMYOBConfigurationFile(String.Empty, pLogger)
    End Function

    Public Shared Function CheckMYOBConfigurationFile(ByVal pApplicationName As String) As Boolean
        Return CheckMYOBConfigurationFile(pApplicationName, Nothing)
    End Function

    Public Shared Function CheckMYOBConfigurationFile() As Boolean
        Return CheckMYOBConfigurationFile(String.Empty)
    End Function

    ''' <summary>
    ''' Collects every problem found rather than stopping at the first. Each message ends with a
    ''' newline, and an empty string means valid. For example, an empty username and an empty driver
    ''' give two lines. The password is not checked.
    ''' </summary>
    Public Shared Function IsValidMyobControlsString(ByVal oMyobFileConnectionProperties As MyobFileConnectionProperties) As String
        Dim oReturnValue As String = String.Empty

        ' VB's = String.Empty also matches Nothing, and File.Exists runs only for non-empty paths,
        ' so a blank path gets the "Please enter" message rather than "does not exist".
        If oMyobFileConnectionProperties.DatafilePathAndFilename = String.Empty Then
            oReturnValue &= "Please enter a path to the Myob Company File." & System.Environment.NewLine
        ElseIf Not System.IO.File.Exists(oMyobFileConnectionProperties.DatafilePathAndFilename) Then
            oReturnValue &= String.Format("MYOB Company File '{0}' does not exist.", oMyobFileConnectionProperties.DatafilePathAndFilename) & System.Environment.NewLine
        End If

        If oMyobFileConnectionProperties.Username = String.Empty Then
            oReturnValue &= "Please enter an MYOB Username." & System.Environment.NewLine
        End If

        If oMyobFileConnectionProperties.ApplicationPathAndFilename = String.Empty Then
            oReturnValue &= "Please enter a path to the Myob Application File." & System.Environment.NewLine
        ElseIf Not System.IO.File.Exists(oMyobFileConnectionProperties.ApplicationPathAndFilename) Then
            oReturnValue &= String.Format("MYOB Application File '{0}' does not exist.", oMyobFileConnectionProperties.ApplicationPathAndFilename) & System.Environment.NewLine
        End If

        If oMyobFileConnectionProperties.Driver = String.Empty Then
            oReturnValue &= "Please select Myob Version." & System.Environment.NewLine
        End If


        Return oReturnValue
    End Function

    ''' <summary>
    ''' Same as GetMyobConnectionPropertiesFromConfiguration, plus ExpectedApplicationType. It has
    ''' no null check, so a Nothing configuration throws NullReferenceException.
    ''' </summary>
    Public Shared Function GetConnectionProperties(ByVal oConfiguration As Configuration) As MyobFileConnectionProperties
        Dim oMyobFileConnectionProperties As MyobFileConnectionProperties
        oMyobFileConnectionProperties = Helper.GetTemplateMyobConnectionProperties
        oMyobFileConnectionProperties.DatafilePathAndFilename = oConfiguration.MYOBFileLocation
        oMyobFileConnectionProperties.Username = oConfiguration.MYOBUserName
        oMyobFileConnectionProperties.Password = oConfiguration.MYOBPassword
        oMyobFileConnectionProperties.ApplicationPathAndFilename = oConfiguration.ApplicationLocation
        oMyobFileConnectionProperties.Driver = GetMyobDriver(oConfiguration.MYOBVersion, oConfiguration.MYOBCountry)
        ' For a version name GetMyobVersion does not list, this receives the enum's zero value.
        oMyobFileConnectionProperties.ExpectedApplicationType = GetMyobVersion(oConfiguration.MYOBVersion)
        Return oMyobFileConnectionProperties
    End Function

    'Used by methods where a configuration entity is not available.
    Public Shared Function TestMYOBConfiguration(ByVal fromButtonClick As Boolean) As MYOBTestResult
        Return TestMYOBConfiguration(Configuration, fromButtonClick)
    End Function

    'Used by methods where a configuration is available, usually a newly created configuration.
    Public Shared Function TestMYOBConfiguration(ByVal oConfiguration As Configuration, ByVal fromButtonClick As Boolean) As MYOBTestResult
        Return TestMYOBConfiguration(GetConnectionProperties(oConfiguration), fromButtonClick)
    End Function


    'Tests MYOB configuration via passing in what it expects as an IMyobFileConnectionProperties entity.
    Public Shared Function TestMYOBConfiguration(ByVal oMyobFileConnectionProperties As MyobFileConnectionProperties, ByVal fromButtonClick As Boolean) As MYOBTestResult

        Dim logger As ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        logger.Info("MYOB Test Configuration Start.")

        Dim oReturnValue As New MYOBTestResult
        oReturnValue.ErrorMessage = IsValidMyobControlsString(oMyobFileConnectionProperties)

        If (oReturnValue.ErrorMessage = String.Empty) Then

            Dim myobConnectionProperties As MyobFileConnectionProperties = oMyobFileConnectionProperties

            Dim oMYOBConnection As MyobFileConnection = Nothing
            Try
                oMYOBConnection = New MyobFileConnection(myobConnectionProperties)
                oMYOBConnection.Open()
                Dim validator = CreateLicenseValidator()
                validator.ForceCheck = fromButtonClick

                Dim strserialno As String = String.Empty

                ' The serial passed to the validator is "CWise," followed by the company file's
                ' serial number; when that serial is empty, a fixed fallback string is used
                ' instead.
                If String.IsNullOrEmpty(oMYOBConnection.CompanyFileInfo.SerialNumber) Then
                    strserialno = "CWise,QAZWSXEDCRFV"
                Else
                    strserialno = "CWise," + oMYOBConnection.CompanyFileInfo.SerialNumber
                End If
                oReturnValue.MyobLicenseValidationEntity = validator.IsLicenseValid(New MyobSerial(strserialno))
            Catch ex As Odbc.OdbcException

                ' Builds one message from the non-zero ODBC error code, each ODBC error's text and
                ' the exception's own message, in that order.
                Dim sb As New StringBuilder

                If ex.ErrorCode Then sb.Append(String.Format("ODBC Error Number {0} ", ex.ErrorCode.ToString))

                For i As Integer = 0 To ex.Errors.Count - 1
                    sb.Append(String.Format("Error: {0} ", ex.Errors(i).Message))
                Next

                If Not ex.Message.Equals(String.Empty) Then sb.Append(ex.Message)
                oReturnValue.ErrorMessage = sb.ToString

            Catch ex As Exception
                oReturnValue.ErrorMessage = ex.Message
            Finally
                ' Runs after success or failure. The connection may exist but not be open if Open
                ' threw, so Close is called only in the Open state, while Dispose is called
                ' whenever the object was created.
                If Not IsNothing(oMYOBConnection) Then
                    If oMYOBConnection.State = ConnectionState.Open Then oMYOBConnection.Close()
                    oMYOBConnection.Dispose()
                End If
            End Try

        End If
        logger.InfoFormat("MYOB Test Configuration Finish. {0}", oReturnValue.ErrorMessage)
        Return oReturnValue
    End Function

    ''' <summary>
    ''' Tests values passed in rather than the saved configuration, so unsaved input can be checked.
    ''' It returns the result's ErrorMessage as it is and logs the outcome, including the exception
    ''' type when one is attached.
    ''' </summary>
    Public Shared Function TestVelriRenConnection(ByVal oUserName As String, ByVal oPassword As String, ByVal oSite As String, ByVal oCompanyID As String,
                                                     ByVal PtPass As String, ByVal oPublicAPIKey As String, ByVal oPrivateAPIKey As String,
                                                     ByVal oAPIVersion As String) As String

        Dim ErrorMessage As String = String.Empty

        Dim oWebRequestSettings As WebRequestSettings = GetWebRequestSettingsFromConfiguration(oUserName, oPassword, oSite, oCompanyID, PtPass, oPublicAPIKey, oPrivateAPIKey, oAPIVersion)

        Dim oWebRequestEngine As New WebRequestEngine(oWebRequestSettings)
        oWebRequestEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        oWebRequestEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")
        oWebRequestEngine.LoggerCore.Info("Test VelriRen Connection Start.")

        Dim PublicClientSpecificKey As Boolean = True
        Dim ClientActive As Boolean = True
        Dim BillingAmountValid As Boolean = True

        ' Sets the shared GLBatchID from the current time before the test request. Other code
        ' reading Constants.VelriRenWebRequestParameter sees the new value too.
        Constants.VelriRenWebRequestParameter.GLBatchID = Date.Now.ToString(Constants.VelriRenWebRequestParameter.GLBatchFormat)

        Dim oWebRequestResult As IWebRequestResult = oWebRequestEngine.TestConnection(Date.Today, "")

        If oWebRequestResult.IsError Then
            If Not oWebRequestResult.Exception Is Nothing Then
                oWebRequestEngine.LoggerCore.InfoFormat("Test VelriRen Connection finished with an error. {0}: {1}", oWebRequestResult.Exception.GetType.ToString, oWebRequestResult.ErrorMessage)
            Else
                oWebRequestEngine.LoggerCore.InfoFormat("Test VelriRen Connection finished with an error. {0}", oWebRequestResult.ErrorMessage)
            End If
        Else
            oWebRequestEngine.LoggerCore.Info("Test VelriRen Connection finished successfully")
        End If
        ErrorMessage = oWebRequestResult.ErrorMessage

        Return ErrorMessage

    End Function

#End Region

#Region " Licensing Methods "

    ''' <summary>
    ''' Creates a new validator on each call. Its configuration reader and writer route to
    ''' GetConfigForLicensing and SaveConfigForLicensing, so anything the validator persists is
    ''' written through SaveConfiguration to the default-name file.
    ''' </summary>
    Public Shared Function CreateLicenseValidator() As MyobSerialLicenseValidator
        Dim validator As New MyobSerialLicenseValidator With {
            .CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72)),
            .ConfigurationReaderWriter = New DelegateConfigurationReaderWriter(AddressOf GetConfigForLicensing, AddressOf SaveConfigForLicensing),
            .EncryptionKeyAndIV = Constants.KeyAndIvForLicensing,
            .WebService = New LicenseValidationClient("Cyvorix.LicenseValidation.CWise")
        }
        Return validator
    End Function

#End Region

#Region " Custom Methods "

    ''' <summary>
    ''' Reads PaymentTerm_1, PaymentTerm_2 and so on from the default-name file until the first
    ''' missing index, and returns an empty list when the file is absent. Each value is split at its
    ''' last comma: "Net, days,30" gives values(0) = "Net, days" and values(1) = "30". A value
    ''' without a comma throws ArgumentOutOfRangeException from Substring.
    ''' </summary>
    Public Shared Function ReadPaymentTermsFromConfig() As ArrayList
        Dim paymentTermLists As ArrayList = New ArrayList()
        Dim xmlLine As String = String.Empty
        Dim finfo As New IO.FileInfo(Helper.GetConfigurationFileName(""))

        If finfo.Exists Then
            Dim oDoc As New System.Xml.XmlDocument
            oDoc.Load(Helper.GetConfigurationFileName(""))

            ' Retrieve the <appSettings> node (assumes it exists)
            Dim oNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//appSettings")
            Dim counter As Integer = 1
            xmlLine = RetrieveElement(oNode, "PaymentTerm_" & counter, False)
            While Not IsNothing(xmlLine)
                Dim indexOfLastComma As Integer = xmlLine.LastIndexOf(",")
                Dim value1 As String = xmlLine.Substring(indexOfLastComma + 1)
                Dim value2 As String = xmlLine.Substring(0, indexOfLastComma)
                ' New String(3) sets an upper bound of 3, so each array has four slots. Only the
                ' first two are filled, and slots 2 and 3 stay Nothing.
                Dim values As String() = New String(3) {}
                values(0) = value2
                values(1) = value1
                paymentTermLists.Add(values)
                counter += 1
                xmlLine = RetrieveElement(oNode, "PaymentTerm_" & counter, False)
            End While
        End If
        Return paymentTermLists
    End Function

    ''' <summary>
    ''' The connection template used by the write paths, with write access, user-id card
    ''' identification, TCP/IP, auto-commit on, duplicate inserts rejected and warnings suppressed.
    ''' Callers fill in the file, user and driver afterwards.
    ''' </summary>
    Public Shared Function GetTemplateMyobConnectionProperties() As MyobFileConnectionProperties
        Dim oMyobFileConnectionProperties As New MyobFileConnectionProperties
        oMyobFileConnectionProperties.AccessType = Cyvorix.Framework.MyobDb.Common.MyobConnectionAccessTypeEnum.Write
        oMyobFileConnectionProperties.CardIdentifyBy = Cyvorix.Framework.MyobDb.Common.MyobConnectionCardIdentifyByEnum.ConnectUserid
        oMyobFileConnectionProperties.NetworkProtocol = Cyvorix.Framework.MyobDb.Common.MyobConnectionNetworkProtocolEnum.TCPIP
        oMyobFileConnectionProperties.AutoCommit = Cyvorix.Framework.MyobDb.Common.MyobConnectionAutoCommitEnum.On
        oMyobFileConnectionProperties.DuplicateInserts = Cyvorix.Framework.MyobDb.Common.MyobConnectionDuplicateInsertEnum.Reject
        oMyobFileConnectionProperties.SuppressWarnings = Cyvorix.Framework.MyobDb.Common.MyobConnectionSuppressWarningEnum.True
        Return oMyobFileConnectionProperties
    End Function

    ''' <summary>
    ''' Only AccessType is set; every other property keeps the defaults given by
    ''' MyobFileConnectionProperties' constructor.
    ''' </summary>
    Public Shared Function GetTemplateMyobReadConnectionProperties() As MyobFileConnectionProperties
        Dim oMyobFileConnectionProperties As New MyobFileConnectionProperties
        oMyobFileConnectionProperties.AccessType = Cyvorix.Framework.MyobDb.Common.MyobConnectionAccessTypeEnum.Read
        Return oMyobFileConnectionProperties
    End Function

    ''' <summary>
    ''' Runs the query on an already open connection and returns the named column of each row as
    ''' text, in row order. A DBNull becomes "" through ToString, and a column name missing from the
    ''' result throws ArgumentException.
    ''' </summary>
    Public Shared Function RetrivingExistingMyobRecords(ByVal sqlCommand As String, ByVal identifier As String, ByVal oConn As Cyvorix.Framework.MyobDb.Connection.MyobFileConnection) As List(Of String)
        Dim oReturnValue As New List(Of String)
        Dim oDataTable As DataTable = oConn.ReadDataTable(sqlCommand)
        For Each oDataRow As DataRow In oDataTable.Rows
            oReturnValue.Add(oDataRow.Item(identifier).ToString)
        Next
        Return oReturnValue
    End Function


    ''' <summary>
    ''' Matches country and version names exactly and case-sensitively, and returns "" for any
    ''' unknown pair. Only "AUS" accepts the "65", "125", "185" and "1913" names; "NZ" accepts two
    ''' groups. A Nothing country throws NullReferenceException.
    ''' </summary>
    Public Shared Function GetMyobDriver(ByVal oMyobSchemaVersionAsString As String, ByVal oCountry As String) As String
        Dim oReturnValue As String = String.Empty
        If oCountry.Equals("AUS") Then
            If oMyobSchemaVersionAsString.Equals("Enterprise6") OrElse oMyobSchemaVersionAsString.Equals("Premier12") OrElse oMyobSchemaVersionAsString.Equals("Accounting18") Then
                oReturnValue = "MYOAU0801"
            ElseIf oMyobSchemaVersionAsString.Equals("Enterprise65") OrElse oMyobSchemaVersionAsString.Equals("Premier125") OrElse oMyobSchemaVersionAsString.Equals("Accounting185") Then
                oReturnValue = "MYOAU0901"
            ElseIf oMyobSchemaVersionAsString.Equals("Enterprise19") OrElse oMyobSchemaVersionAsString.Equals("Premier19") OrElse oMyobSchemaVersionAsString.Equals("Accounting19") OrElse
                   oMyobSchemaVersionAsString.Equals("Enterprise1913") OrElse oMyobSchemaVersionAsString.Equals("Premier1913") OrElse oMyobSchemaVersionAsString.Equals("Accounting1913") Then
                oReturnValue = "MYOAU1001"
            End If
        ElseIf oCountry.Equals("NZ") Then
            If oMyobSchemaVersionAsString.Equals("Enterprise6") OrElse oMyobSchemaVersionAsString.Equals("Premier12") OrElse oMyobSchemaVersionAsString.Equals("Accounting18") Then
                oReturnValue = "MYONZ0801"
            End If
            ' This is a separate If rather than ElseIf; the two NZ version groups do not overlap,
            ' so at most one assignment happens.
            If oMyobSchemaVersionAsString.Equals("Enterprise19") OrElse oMyobSchemaVersionAsString.Equals("Premier19") OrElse oMyobSchemaVersionAsString.Equals("Accounting19") Then
                oReturnValue = "MYONZ0901"
            End If
        End If

        Return oReturnValue
    End Function

    ''' <summary>
    ''' Maps a version name to its application family; for example, "Premier125" gives Premier. A
    ''' name not listed, including the "1913" and "185"-family variants beyond those shown, returns
    ''' no value explicitly, so the function yields the enum's zero value.
    ''' </summary>
    Public Shared Function GetMyobVersion(ByVal oMyobSchemaVersionAsString As String) As Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum


        Select Case oMyobSchemaVersionAsString
            Case "Enterprise6"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Enterprise
            Case "Premier12"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Premier
            Case "Enterprise65"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Enterprise
            Case "Premier125"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Premier
            Case "Accounting18"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Accounting
            Case "Accounting185"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Accounting
            Case "Enterprise19"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Enterprise
            Case "Premier19"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Premier
            Case "Accounting19"
                Return Cyvorix.Framework.MyobDb.Common.MyobApplicationEnum.Accounting
        End Select

    End Function

    ''' <summary>
    ''' Pairs a MYOB test result with the error text from the VelriRen connection test. The MYOB
    ''' part starts as a new object, so it is never Nothing unless replaced.
    ''' </summary>
    Public Class TestErrorMessage
        Public Property MYOBTestResult As New MYOBTestResult
        Public Property VelriRenErrorMessage As String
    End Class

    ''' <summary>
    ''' ErrorMessage is empty after a passing TestMYOBConfiguration. The licence entity starts as a
    ''' new, empty instance, so callers can read it even when the test stopped before licence
    ''' validation.
    ''' </summary>
    Public Class MYOBTestResult
        Public Property ErrorMessage As String
        Public Property MyobLicenseValidationEntity As New LicenseValidationEntity(Of MyobSerial)
    End Class

    ''' <summary>
    ''' Each status member carries its stored code in MyobEnumAttribute; Null carries an empty
    ''' string.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)> _
    <System.Runtime.InteropServices.Guid("7B30E5DF-48BC-468b-A431-3989732A6061")> _
    Public Enum MyobSaleStatus
        <Helper.MyobEnumAttribute("")> Null
        <Helper.MyobEnumAttribute("Q")> Quote
        <Helper.MyobEnumAttribute("O")> Order
        <Helper.MyobEnumAttribute("I")> Invoice
    End Enum

    ''' <summary>
    ''' Mirrors MyobSaleStatus, except that the last member is Bill with code "B".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)> _
     <System.Runtime.InteropServices.Guid("8FE8A325-49CE-42dd-9162-D896CF7B702A")> _
     Public Enum MyobPurchaseStatus
        <Helper.MyobEnumAttribute("")> Null
        <Helper.MyobEnumAttribute("Q")> Quote
        <Helper.MyobEnumAttribute("O")> Order
        <Helper.MyobEnumAttribute("B")> Bill
     End Enum

    ''' <summary>
    ''' Associates a string value with an enum  
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True), AttributeUsage(AttributeTargets.Field), System.Runtime.InteropServices.Guid("2E21D790-77D2-4d63-9676-4E54E6769B38")> Public Class MyobEnumAttribute
        Inherits Attribute
        ''' <summary>
        ''' Set once by the constructor and exposed read-only, so an attribute's code cannot change
        ''' after it is applied.
        ''' </summary>
        Private _AsString As String
        Public Sub New(ByVal stringRepresetation As String)
            _AsString = stringRepresetation
        End Sub
        Public ReadOnly Property StringRepresentation() As String
            Get
                Return _AsString
            End Get
        End Property
    End Class


#End Region

    ''' <summary>
    ''' A typed alternative to VB's IIf. Both result arguments are ordinary parameters, so both are
    ''' evaluated before the call, whichever one is returned.
    ''' </summary>
    Public Shared Function IIF(Of T)(ByVal condition As Boolean, ByVal trueResult As T, ByVal falseResult As T) As T
        Return If(condition, trueResult, falseResult)
    End Function


    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a single-quoted SQL literal; for
    ''' example, "it's" becomes "it''s". A Nothing value throws NullReferenceException.
    ''' </summary>
    Public Shared Function SQLText(ByVal value As String) As String
        SQLText = value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Remove non-significant leading zeroes  
    ''' </summary>
    ''' <param name="value">Must be a non-negative integer numerical string</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RemoveLeadingZeroes(ByVal value As String) As String
        ' Strips zeros one at a time from the front: "00120" gives "120", and "000" gives an empty
        ' string. A Nothing value throws at StartsWith.
        While value.StartsWith("0")
            value = value.Remove(0, 1)
        End While
        Return value
    End Function

End Class
