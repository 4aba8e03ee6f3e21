' Holds one company file's settings and opens its MYOB connection, producing the repository used
' for data access. The constructor only stores its inputs and creates a connection service.
' OpenMyobConnection must run before the repository exists, since that is where connection
' properties are fetched and the repository is built.
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports MYOB.AccountRight.SDK.Contracts

Public Class MyobNetService
    Private _myobConnectionService As MyobNetConnectionService
    Private _myobConnectionProperties As MyobNetConnectionProperties

    Private _myobRepository As MyobNetRepository

    Private _systemSetting As SystemSetting
    Private _suppliersLookupTable As DataTable
    Private _accountsLookupTable As DataTable
    Private _jobsLookupTable As DataTable
    Private _companyFile As MyobCompanyFile
    Private _apiUrl As String

    Public Sub New(companyFile As MyobCompanyFile, systemSetting As SystemSetting, _libraryFile as CompanyFile)

        _systemSetting = systemSetting
        _companyFile = companyFile
        _myobConnectionService = New MyobNetConnectionService()
        Me.LibraryFile = _libraryFile

    End Sub

    Public Property LibraryFile As CompanyFile

    Public Sub OpenMyobConnection()

        ' Only cloud files pass the company file's OAuthKeyService; local libraries get Nothing.
        If _companyFile.UsingCloud Then
            'Open Connection
            _myobConnectionProperties = _myobConnectionService.GetConnectionProperties(_companyFile, LibraryFile, _companyFile.OAuthKeyService)

        Else
            _myobConnectionProperties = _myobConnectionService.GetConnectionProperties(_companyFile, LibraryFile, Nothing)
        End If

        _myobRepository = New MyobNetRepository(_myobConnectionProperties)

    End Sub

End Class
