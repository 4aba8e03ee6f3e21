' Stand-in for the MYOB AccountRight API server: keeps the company files of the local library and of the cloud, and their records, as JSON files on disk.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK

    ''' <summary>
    ''' Data layout: &lt;root&gt;/Local/&lt;company file id&gt;/ for a library on this machine (any
    ''' http://localhost:port/accountright or 127.0.0.1 address), &lt;root&gt;/Cloud/&lt;id&gt;/ for the cloud address.
    ''' Each company file folder holds CompanyFile.json (name, users, company) and one &lt;Record type&gt;.json
    ''' array per record type. The root is the folder named by the environment variable
    ''' MYOB_ACCOUNTRIGHT_DATA, else AccountRightData beside this assembly.
    ''' </summary>
    Friend Class CompanyFileStore
        Public Const DataFolderVariable As String = "MYOB_ACCOUNTRIGHT_DATA"
        Private Const CompanyFileDocument As String = "CompanyFile.json"
        Private Shared ReadOnly FileLock As New Object

        Private ReadOnly _folder As String
        Private ReadOnly _address As String

        Private Sub New(folder As String, address As String)
            _folder = folder
            _address = address
        End Sub

        Public Shared Function DataRoot() As String
            Dim root As String = Environment.GetEnvironmentVariable(DataFolderVariable)
            If String.IsNullOrEmpty(root) Then
                root = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CompanyFileStore).Assembly.CodeBase).LocalPath), "AccountRightData")
            End If
            Return root
        End Function

        ''' <summary>
        ''' The library folder the configuration's address leads to. Another host is a server that cannot be reached.
        ''' Cloud requests need unexpired tokens.
        ''' </summary>
        Public Shared Function LibraryFolder(configuration As IApiConfiguration, keyService As IOAuthKeyService) As String
            Dim address As Uri = Nothing
            If configuration Is Nothing OrElse Not Uri.TryCreate(configuration.ApiBaseUrl, UriKind.Absolute, address) Then
                Throw New ApiCommunicationException("The API address is not valid.", HttpStatusCode.BadRequest)
            End If
            If Not address.AbsolutePath.TrimEnd("/"c).EndsWith("/accountright", StringComparison.OrdinalIgnoreCase) Then
                Throw New ApiCommunicationException("The remote server returned an error: (404) Not Found.", HttpStatusCode.NotFound)
            End If
            If IsThisMachine(address.Host) Then
                Return Path.Combine(DataRoot(), "Local")
            End If
            If address.Host.EndsWith("myob.com", StringComparison.OrdinalIgnoreCase) Then
                Dim tokens As OAuthTokens = If(keyService Is Nothing, Nothing, keyService.OAuthResponse)
                If tokens Is Nothing OrElse String.IsNullOrEmpty(tokens.AccessToken) OrElse tokens.HasExpired Then
                    Throw New ApiCommunicationException("The remote server returned an error: (401) Unauthorized.", HttpStatusCode.Unauthorized)
                End If
                Return Path.Combine(DataRoot(), "Cloud")
            End If
            Throw New ApiCommunicationException(String.Format("Unable to connect to the remote server {0}.", address.Host), HttpStatusCode.ServiceUnavailable)
        End Function

        Private Shared Function IsThisMachine(host As String) As Boolean
            Return host.Equals("localhost", StringComparison.OrdinalIgnoreCase) OrElse host = "127.0.0.1" OrElse host = "[::1]" OrElse
                host.Equals(Environment.MachineName, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function AddressOf_(configuration As IApiConfiguration, id As Guid) As String
            Return configuration.ApiBaseUrl.TrimEnd("/"c) & "/" & id.ToString()
        End Function

        ''' <summary>
        ''' Every company file in the library the configuration leads to.
        ''' </summary>
        Public Shared Function ListCompanyFiles(configuration As IApiConfiguration, keyService As IOAuthKeyService) As List(Of CompanyFile)
            Dim folder As String = LibraryFolder(configuration, keyService)
            Dim result As New List(Of CompanyFile)
            If Not Directory.Exists(folder) Then Return result
            For Each fileFolder As String In Directory.GetDirectories(folder).OrderBy(Function(f) f)
                Dim document As String = Path.Combine(fileFolder, CompanyFileDocument)
                If Not File.Exists(document) Then Continue For
                Dim companyFile As CompanyFile = ReadDocument(document).ToObject(Of CompanyFile)()
                companyFile.Uri = New Uri(AddressOf_(configuration, companyFile.Id))
                result.Add(companyFile)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Opens the company file for a request: it must be in the library and the credentials must be one of its users.
        ''' </summary>
        Public Shared Function Open(configuration As IApiConfiguration, keyService As IOAuthKeyService, companyFile As CompanyFile, credentials As ICompanyFileCredentials) As CompanyFileStore
            Dim library As String = LibraryFolder(configuration, keyService)
            If companyFile Is Nothing Then Throw New ApiOperationException("No company file was given.")
            Dim folder As String = Path.Combine(library, companyFile.Id.ToString())
            If Not File.Exists(Path.Combine(folder, CompanyFileDocument)) Then
                Throw New ApiCommunicationException("The remote server returned an error: (404) Not Found.", HttpStatusCode.NotFound,
                    New List(Of [Error]) From {New [Error] With {.Name = "CompanyFileNotFound", .Message = String.Format("The company file '{0}' was not found.", companyFile.Id), .ErrorCode = 404}})
            End If
            Dim store As New CompanyFileStore(folder, AddressOf_(configuration, companyFile.Id))
            Dim users = TryCast(store.Document()("Users"), JArray)
            Dim known As Boolean = credentials IsNot Nothing AndAlso users IsNot Nothing AndAlso users.Any(
                Function(u) String.Equals(CStr(u("Username")), credentials.Username, StringComparison.OrdinalIgnoreCase) AndAlso
                            String.Equals(If(CStr(u("Password")), ""), If(credentials.Password, ""), StringComparison.Ordinal))
            If Not known Then
                Throw New ApiCommunicationException("The remote server returned an error: (401) Unauthorized.", HttpStatusCode.Unauthorized,
                    New List(Of [Error]) From {New [Error] With {.Name = "InvalidCredentials", .Message = "The supplied company file credentials are not valid.", .ErrorCode = 401}})
            End If
            Return store
        End Function

        Private Shared Function ReadDocument(path As String) As JObject
            SyncLock FileLock
                Return JObject.Parse(File.ReadAllText(path))
            End SyncLock
        End Function

        Public Function Document() As JObject
            Return ReadDocument(Path.Combine(_folder, CompanyFileDocument))
        End Function

        Public Function ResourceAddress(resource As String) As String
            Return _address & "/" & resource
        End Function

        ''' <summary>
        ''' The records of one type, in the order they were stored.
        ''' </summary>
        Public Function Read(resource As String) As List(Of JObject)
            Dim file As String = Path.Combine(_folder, resource & ".json")
            SyncLock FileLock
                If Not IO.File.Exists(file) Then Return New List(Of JObject)
                Return JArray.Parse(IO.File.ReadAllText(file)).OfType(Of JObject)().ToList()
            End SyncLock
        End Function

        Private Sub Write(resource As String, records As List(Of JObject))
            Dim file As String = Path.Combine(_folder, resource & ".json")
            IO.File.WriteAllText(file, New JArray(records).ToString(Formatting.Indented))
        End Sub

        ''' <summary>
        ''' Stores a new record, or replaces the stored record with the same UID, after the checks the server makes:
        ''' every link must lead to a stored record and the unique field must not be taken by another record.
        ''' </summary>
        Public Function Save(resource As String, entity As BaseEntity, uniqueField As String, isNew As Boolean) As JObject
            If entity Is Nothing Then Throw New ApiOperationException("No record was given.")
            SyncLock FileLock
                Dim errors As New List(Of [Error])
                CollectLinkErrors(entity, errors)
                Dim records As List(Of JObject) = Read(resource)
                Dim record As JObject = JObject.FromObject(entity)
                Dim existing As JObject = Nothing
                If Not isNew Then
                    existing = records.FirstOrDefault(Function(r) SameGuid(r("UID"), entity.UID))
                    If existing Is Nothing Then
                        Throw New ApiCommunicationException("The remote server returned an error: (404) Not Found.", HttpStatusCode.NotFound,
                            New List(Of [Error]) From {New [Error] With {.Name = "RecordNotFound", .Message = String.Format("The {0} '{1}' was not found.", resource, entity.UID), .ErrorCode = 404}})
                    End If
                End If
                If uniqueField IsNot Nothing Then
                    Dim value As String = CStr(record(uniqueField))
                    If String.IsNullOrWhiteSpace(value) Then
                        errors.Add(New [Error] With {.Name = "ValidationError", .Message = String.Format("The {0} {1} is required.", resource, uniqueField), .ErrorCode = 4001})
                    ElseIf records.Any(Function(r) r IsNot existing AndAlso String.Equals(CStr(r(uniqueField)), value, StringComparison.OrdinalIgnoreCase)) Then
                        errors.Add(New [Error] With {.Name = "ValidationError", .Message = String.Format("The {0} {1} '{2}' is already in use.", resource, uniqueField, value), .ErrorCode = 4002})
                    End If
                End If
                If errors.Count > 0 Then
                    Throw New ApiCommunicationException("The remote server returned an error: (400) Bad Request.", HttpStatusCode.BadRequest, errors)
                End If

                Dim uid As Guid = If(isNew, Guid.NewGuid(), entity.UID)
                record("UID") = uid.ToString()
                record("URI") = ResourceAddress(resource) & "/" & uid.ToString()
                If isNew Then
                    record("RowVersion") = "1"
                    records.Add(record)
                Else
                    ' The RowVersion sent with the record is never compared, so an update here
                    ' never fails on a concurrency conflict, unlike the AccountRight API, which
                    ' refuses an update whose RowVersion differs from the stored one; instead the
                    ' stored version is raised by one, so "3" becomes "4", and an unreadable
                    ' stored version counts as 0 and becomes "1".
                    Dim version As Long = 0
                    Long.TryParse(CStr(existing("RowVersion")), version)
                    record("RowVersion") = (version + 1).ToString()
                    records(records.IndexOf(existing)) = record
                End If
                Write(resource, records)
                Return record
            End SyncLock
        End Function

        Private Shared Function SameGuid(token As JToken, uid As Guid) As Boolean
            Dim stored As Guid
            Return token IsNot Nothing AndAlso Guid.TryParse(CStr(token), stored) AndAlso stored = uid
        End Function

        ''' <summary>
        ''' A link names its record type (CustomerLink leads to Customer); a link without a stored UID is refused.
        ''' Lines are checked the same way.
        ''' </summary>
        Private Sub CollectLinkErrors(value As Object, errors As List(Of [Error]))
            For Each field As PropertyInfo In value.GetType().GetProperties()
                If field.GetIndexParameters().Length > 0 Then Continue For
                Dim fieldValue As Object = field.GetValue(value, Nothing)
                If TypeOf fieldValue Is BaseLink Then
                    Dim link As BaseLink = DirectCast(fieldValue, BaseLink)
                    Dim resource As String = link.GetType().Name.Substring(0, link.GetType().Name.Length - "Link".Length)
                    If Not Read(resource).Any(Function(r) SameGuid(r("UID"), link.UID)) Then
                        Dim shown As JObject = JObject.FromObject(link)
                        Dim name As String = New String() {"DisplayID", "Number", "Code"}.Select(Function(n) CStr(shown(n))).FirstOrDefault(Function(n) Not String.IsNullOrEmpty(n))
                        errors.Add(New [Error] With {.Name = "ValidationError", .ErrorCode = 4003,
                            .Message = String.Format("{0} '{1}' was not found in the company file.", resource, If(name, link.UID.ToString()))})
                    End If
                ElseIf TypeOf fieldValue Is IEnumerable AndAlso Not TypeOf fieldValue Is String Then
                    For Each line As Object In DirectCast(fieldValue, IEnumerable)
                        If line IsNot Nothing AndAlso Not line.GetType().IsPrimitive Then CollectLinkErrors(line, errors)
                    Next
                End If
            Next
        End Sub

    End Class

End Namespace
