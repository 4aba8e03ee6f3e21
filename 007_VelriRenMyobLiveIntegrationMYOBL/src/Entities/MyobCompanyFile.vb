' Holds the settings for one company file connection: local or cloud mode, library server scheme,
' host and port, the AccountRight Live file id, user name and password. It also holds a queue of
' pending CompanyFileTask items and cloud token data. Most settable properties compare the new
' value with the stored one and call NotifyPropertyChanged from DomainObjectBase only when it
' differs, so bound views refresh once per real change. The constructor calls ResetValues first
' and then sets the connection defaults, which ResetValues leaves alone.
' MyobNetConnectionProperties later reads the credentials, UsingCloud, LibraryServer and
' LibraryServerPort to build its API configuration.
Imports System.Runtime.CompilerServices
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Namespace Entities
''' <summary>
''' A myob company file configuration tool.
''' </summary>
Public Class MyobCompanyFile
    Inherits DomainObjectBase

    Private _companyName As String
    Private _myobApplicationPath As String
    Private _myobVersion As Integer
    Private _myobCompanyFilePath As String
    Private _myobUsername As String
    Private _myobPassword As String
    Private _scheme As String
    Private _libraryServer As String
    Private _libraryServerPort As Integer
    Private _usingCloud As Boolean
    Private _accountRightLiveCompanyFileId As Guid
    Private m_IsNew As Boolean
    ''' <summary>
    ''' ResetValues swaps in a new empty queue, so tasks queued before a reset are no longer
    ''' reachable through this object.
    ''' </summary>
    Private m_Tasks As Queue(Of CompanyFileTask)
    Private m_ApplicationType As MyobApplicationType

    Private m_CompanyFileId As Integer
    Private m_CloudTokenData As OAuthTokens

    Private m_OAuthKeyService As IOAuthKeyService

    ''' <summary>
    ''' Names passed to NotifyPropertyChanged; each matches its property's name, so a listener can
    ''' compare the event's property name with these constants.
    ''' </summary>
    Public Class Properties
        Public Const CompanyName As String = "CompanyName"
        Public Const MyobApplicationPath As String = "MyobApplicationPath"
        Public Const MyobVersion As String = "MyobVersion"
        Public Const MyobCompanyFilePath As String = "MyobCompanyFilePath"
        Public Const MyobUsername As String = "MyobUsername"
        Public Const MyobPassword As String = "MyobPassword"
        Public Const Scheme As String = "Scheme"
        Public Const LibraryServer As String = "LibraryServer"
        Public Const LibraryServerPort As String = "LibraryServerPort"
        Public Const AccountRightLiveCompanyFileId As String = "AccountRightLiveCompanyFileId"
        Public Const UsingCloud As String = "UsingCloud"
    End Class

    Public Property IsNew As Boolean
        Get
            Return m_IsNew
        End Get
        Private Set(ByVal value As Boolean)
            m_IsNew = value
        End Set
    End Property

    Public Property Tasks As Queue(Of CompanyFileTask)
        Get
            Return m_Tasks
        End Get
        Set(ByVal value As Queue(Of CompanyFileTask))
            m_Tasks = value
        End Set
    End Property
    Public Property ApplicationType As MyobApplicationType
        Get
            Return m_ApplicationType
        End Get
        Set(ByVal value As MyobApplicationType)
            m_ApplicationType = value
        End Set
    End Property

    ''' <summary>
    ''' The three connection defaults come after ResetValues because it does not set them. They are
    ''' written to the fields directly, so building an object raises no PropertyChanged.
    ''' </summary>
    Public Sub New()
        ResetValues()
        _scheme = "http"
        _libraryServer = Constants.DefaultLocalAccountRightLiveUrl
        _libraryServerPort = Constants.DefaultLocalAccountRightLivePort
    End Sub
    ''' <summary>
    ''' Fields are set directly, so a reset raises no PropertyChanged. Strings start empty rather
    ''' than Nothing.
    ''' </summary>
    Public Sub ResetValues()
        ' UsingCloud, Scheme, LibraryServer, LibraryServerPort, CloudTokenData and OAuthKeyService
        ' keep their values across a reset.
        m_CompanyFileId = 0
        _myobVersion = 0
        _companyName = String.Empty
        _myobApplicationPath = String.Empty
        _myobCompanyFilePath = String.Empty
        _companyName = String.Empty
        _accountRightLiveCompanyFileId = Guid.Empty
        _myobUsername = String.Empty
        _myobPassword = String.Empty
        Tasks = New Queue(Of CompanyFileTask)
    End Sub

    ''' <summary>
    ''' No change check and no event, so bound views are not told when this id changes.
    ''' </summary>
    Public Property CompanyFileId As Integer
        Get
            Return m_CompanyFileId
        End Get
        Set(ByVal value As Integer)
            m_CompanyFileId = value
        End Set
    End Property

    Public Property CompanyName As String
        Get
            Return _companyName
        End Get
        Set(ByVal value As String)
            ' The comparison ignores case, so a change only in letter case is not stored and
            ' raises no event. Nothing is stored and compared like any other value.
            If Not String.Equals(_companyName, value, StringComparison.OrdinalIgnoreCase) Then
                _companyName = value
                NotifyPropertyChanged(Properties.CompanyName)
            End If
        End Set
    End Property

    Public Property MyobApplicationPath As String
        Get
            Return _myobApplicationPath
        End Get
        Set(ByVal value As String)
            ' The same case-insensitive check as CompanyName: setting "c:\myob" over a stored
            ' "C:\MYOB" keeps "C:\MYOB" and raises nothing.
            If Not String.Equals(_myobApplicationPath, value, StringComparison.OrdinalIgnoreCase) Then
                _myobApplicationPath = value
                NotifyPropertyChanged(Properties.MyobApplicationPath)
            End If
        End Set
    End Property
    Public Property MyobVersion As Integer
        Get
            Return _MyobVersion
        End Get
        Set(ByVal value As Integer)
            ' Plain integer comparison; setting the current number again raises nothing.
            If _MyobVersion <> value Then
                _myobVersion = value
                NotifyPropertyChanged(Properties.MyobVersion)
            End If
        End Set
    End Property

    Public Property MyobCompanyFilePath As String
        Get
            Return _myobCompanyFilePath
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_myobCompanyFilePath, value, StringComparison.OrdinalIgnoreCase) Then
                _myobCompanyFilePath = value
                NotifyPropertyChanged(Properties.MyobCompanyFilePath)
            End If
        End Set
    End Property

    Public Property MyobUsername As String
        Get
            Return _myobUsername
        End Get
        Set(ByVal value As String)
            ' Because the check ignores case, setting "Admin" over a stored "admin" keeps "admin".
            ' That stored text is what MyobNetConnectionProperties passes as the user name.
            If Not String.Equals(_myobUsername, value, StringComparison.OrdinalIgnoreCase) Then
                _myobUsername = value
                NotifyPropertyChanged(Properties.MyobUsername)
            End If
        End Set
    End Property

    Public Property MyobPassword As String
        Get
            Return _myobPassword
        End Get
        Set(ByVal value As String)
            ' Unlike the other text properties, a new password that differs only in letter case
            ' is stored.
            If Not String.Equals(_myobPassword, value, StringComparison.Ordinal) Then
                _myobPassword = value
                NotifyPropertyChanged(Properties.MyobPassword)
            End If
        End Set
    End Property

    Public Property Scheme As String
        Get
            Return _scheme
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_scheme, value, StringComparison.OrdinalIgnoreCase) Then
                _scheme = value
                NotifyPropertyChanged(Properties.Scheme)
            End If
        End Set
    End Property

    Public Property LibraryServer As String
        Get
            Return _libraryServer
        End Get
        Set(ByVal value As String)
            ' MyobNetConnectionProperties reads this as the UriBuilder host when UsingCloud is
            ' False.
            If Not String.Equals(_libraryServer, value, StringComparison.OrdinalIgnoreCase) Then
                _libraryServer = value
                NotifyPropertyChanged(Properties.LibraryServer)
            End If
        End Set
    End Property

    Public Property LibraryServerPort As Integer
        Get
            Return _libraryServerPort
        End Get
        Set(ByVal value As Integer)
            ' There is no range check here; the value is later given to UriBuilder.Port, which
            ' throws for numbers below -1 or above 65535.
            If _libraryServerPort <> value Then
                _libraryServerPort = value
                NotifyPropertyChanged(Properties.LibraryServerPort)
            End If
        End Set
    End Property

    Public Property AccountRightLiveCompanyFileId As Guid
        Get
            Return _accountRightLiveCompanyFileId
        End Get
        Set(ByVal value As Guid)
            ' Guid.Equals compares the values, so assigning an equal Guid raises nothing.
            If Not _accountRightLiveCompanyFileId.Equals(value) Then
                _accountRightLiveCompanyFileId = value
                NotifyPropertyChanged(Properties.AccountRightLiveCompanyFileId)
            End If
        End Set
    End Property

    Public Property UsingCloud As Boolean
        Get
            Return _usingCloud
        End Get
        Set(value As Boolean)
            ' Chooses the branch in MyobNetConnectionProperties. True uses the hosted API with
            ' OAuthKeyService; False builds a local URL from LibraryServer and LibraryServerPort.
            If _usingCloud <> value Then
                _usingCloud = value
                NotifyPropertyChanged(Properties.UsingCloud)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like OAuthKeyService below, this is stored with no change check and no event.
    ''' </summary>
    Public Property CloudTokenData As OAuthTokens
        Get
            Return m_CloudTokenData
        End Get
        Set(ByVal value As OAuthTokens)
            m_CloudTokenData = value
        End Set
    End Property

    Public Property OAuthKeyService As IOAuthKeyService
        Get
            Return m_OAuthKeyService
        End Get
        Set(ByVal value As IOAuthKeyService)
            m_OAuthKeyService = value
        End Set
    End Property

End Class

End Namespace
