Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports VelriRen.MyobLiveIntegration.CW

''' <summary>
''' Starts the PSA stand-in (stubs/PsaServer, copied beside the tests) on a free port with fresh
''' sample data, and gives an engine signed in to it. Dispose stops the process it started.
''' </summary>
Public NotInheritable Class PsaStandIn
    Implements IDisposable

    ''' <summary>
    ''' The only key pair the server process is started with. Engine and GetJson sign requests with
    ''' it, and configurations in other tests copy it.
    ''' </summary>
    Public Const PublicKey As String = "pubkey123"
    Public Const PrivateKey As String = "privkey456"

    Private ReadOnly _Process As Process
    Public ReadOnly Url As String

    Public Sub New()
        ' Binding to port 0 makes the OS choose a free loopback port. The listener is stopped
        ' right after its port is read, so the server process can bind that port.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Url = $"http://127.0.0.1:{port}"
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        ' PsaServer.exe runs under mono, with the port and the data folder beside the test
        ' binaries as arguments. Both paths are quoted so spaces in them survive, and the output
        ' is redirected away from the test runner's console.
        _Process = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(folder, "PsaServer.exe")}"" {port} ""{Path.Combine(folder, "data")}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' The loop polls up to 100 times with a 100 ms pause, about ten seconds in all. The first
        ' TCP connect that succeeds returns from the constructor, and each refused connect throws
        ' SocketException and waits.
        For i = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' This line is reached only when none of the connection attempts succeeded.
        Throw New InvalidOperationException("The PSA stand-in did not start.")
    End Sub

    ''' <summary>
    ''' By default the engine uses the right private key and REST 3.0. Tests pass another key to get
    ''' a 401 or "2.5" to reach the older API.
    ''' </summary>
    Public Function Engine(Optional privateKey As String = PrivateKey, Optional apiVersion As String = "3.0") As WebRequestEngine
        Dim settings As New WebRequestSettings("jsmith", "secret", Url, "velriren", "", PublicKey, privateKey, apiVersion)
        Dim log = log4net.LogManager.GetLogger("VelriRenMyobLiveIntegrationCW.Tests")
        Return New WebRequestEngine(settings) With {.LoggerWriteXMLData = log, .LoggerCore = log, .InvoiceSummaryOnly = "0",
                                                   .ItemID = Constants.ItemID.ProductIDOnly}
    End Function

    ''' <summary>Reads a REST 3.0 resource straight from the stand-in, to see its state.</summary>
    Public Function GetJson(resource As String) As String
        Using client As New WebClient()
            ' The Basic credentials are the company ID joined to the public key by "+" as the user
            ' name and the private key as the password, ASCII encoded and then Base64 encoded.
            client.Headers.Add("Authorization", "Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes($"velriren+{PublicKey}:{PrivateKey}")))
            ' The resource, with any query string, is appended to the fixed REST 3.0 path. The
            ' read goes straight to the server, not through WebRequestEngine.
            Return client.DownloadString($"{Url}/v4_6_release/apis/3.0/{resource}")
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only if it is still running, and its handle is released in either
        ' case.
        If Not _Process.HasExited Then _Process.Kill()
        _Process.Dispose()
    End Sub
End Class

''' <summary>A MYOB company file's cards, accounts, jobs and items, as the validators look them up.</summary>
Public Class SampleRepository
    Implements IRepository

    ''' <summary>
    ''' The lists are public and mutable so a test can change what exists before validating; the
    ''' item-purchase check clears Items, for example.
    ''' </summary>
    Public Customers As New List(Of String) From {"CUST001"}
    Public Suppliers As New List(Of String) From {"SUP001", "EMP001"}
    Public Accounts As New List(Of String) From {"1-1300", "4-1100", "4-1200", "5-1100", "6-1100", "2-1310"}
    Public Jobs As New List(Of String) From {"J100"}
    Public Items As New List(Of String) From {"RT-200"}

    Public Function GetItem(_itemID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item Implements IRepository.GetItem
        ' A known item comes back with only Number filled in, and Nothing stands for a missing
        ' item.
        Return If(Items.Contains(_itemID), New MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item With {.Number = _itemID}, Nothing)
    End Function
    Public Function ExistsCustomer(Code As String) As Boolean Implements IRepository.ExistsCustomer
        Return Customers.Contains(Code)
    End Function
    Public Function ExistsEmployee(Code As String) As Boolean Implements IRepository.ExistsEmployee
        ' No employee code is ever found.
        Return False
    End Function
    Public Function ExistsSupplier(Code As String) As Boolean Implements IRepository.ExistsSupplier
        Return Suppliers.Contains(Code)
    End Function
    Public Function ExistsJob(Code As String) As Boolean Implements IRepository.ExistsJob
        Return Jobs.Contains(Code)
    End Function
    Public Function ExistsAccount(Code As String) As Boolean Implements IRepository.ExistsAccount
        Return Accounts.Contains(Code)
    End Function
    Public Function ExistsItem(Code As String) As Boolean Implements IRepository.ExistsItem
        Return Items.Contains(Code)
    End Function
    Public Function ExistsInvoice(Code As String) As Boolean Implements IRepository.ExistsInvoice
        ' No invoice number is ever found.
        Return False
    End Function
End Class
