Imports System.Diagnostics
Imports System.IO
Imports VelriRen.MyobIntegration.BLL
Imports Xunit

''' <summary>
''' Program 1's start as the README gives it: the splash checks the saved configuration and, with the
''' licence refused by the licence server, gives way to the configuration window.
''' </summary>
Public Class ProgramStartTests
    Implements IDisposable

    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "MainTests-" & Guid.NewGuid().ToString("N"))
    Private _Program As Process

    <Fact>
    Public Sub SplashGivesWayToTheConfigurationWindowWhenTheLicenceIsRefused()
        ' A user's saved configuration naming the sample company file, written by the program's own
        ' save (XDG_CONFIG_HOME is where Mono's ApplicationData lies), with debug logging on.
        Directory.CreateDirectory(_Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
        Dim company As String = Path.Combine(_Folder, "Sample.myo")
        Dim sample As String = Environment.GetEnvironmentVariable("MYOB_COMPANY_FILE")
        If String.IsNullOrEmpty(sample) Then sample = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/Cyvorix/MyobSample/Sample.myo")
        File.Copy(sample, company)
        File.WriteAllText(Path.Combine(_Folder, "myobp.exe"), String.Empty)
        Helper.SaveConfiguration(New Configuration With {
            .MYOBFileLocation = company, .MYOBUserName = "Administrator", .MYOBPassword = "",
            .ApplicationLocation = Path.Combine(_Folder, "myobp.exe"), .MYOBCountry = "AUS", .MYOBVersion = "Premier19",
            .VelriRenSite = "http://127.0.0.1:9", .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith", .VelriRenPassword = "secret",
            .VelriRenPublicAPIKey = "pubkey123", .VelriRenPrivateAPIKey = "privkey456", .VelriRenAPIVersion = "3.0", .IsLoggingEnabled = True})
        File.Move(Helper.GetConfigurationFileName(), Helper.GetConfigurationFileName("VelriRenMyobIntegrationMain"))

        Dim root As String = RepositoryRoot()
        Dim start As New ProcessStartInfo("sh", Path.Combine(root, "003_VelriRenMyobIntegrationMain", "run.sh")) With {.UseShellExecute = False}
        start.EnvironmentVariables("XDG_CONFIG_HOME") = _Folder
        _Program = Process.Start(start)

        Dim text As String = WaitForLog("VelriRenMyobIntegration.log", "Launching starting form")

        Assert.False(_Program.HasExited)
        Dim order = {"Splash screen loaded.", "MYOB connection test failed: license is invalid", "Splash screen closed with invalid configuration file.",
                     "Launching starting form 'VelriRen.MyobIntegration.GUI.frmConfiguration'."}
        Assert.Equal(order, order.OrderBy(Function(line) text.IndexOf(line)).Where(Function(line) text.Contains(line)))
    End Sub

    <Fact>
    Public Sub ABrokenMappingFileIsReportedInTheErrorWindowThatWaitsForTheUser()
        ' A copy of the program (run.sh and its build output) whose MyobMapping.xml is cut short.
        Dim root As String = RepositoryRoot()
        Dim copy As String = Path.Combine(_Folder, "003")
        CopyFolder(Path.Combine(root, "003_VelriRenMyobIntegrationMain", "src", "bin", "Debug", "net48"), Path.Combine(copy, "src", "bin", "Debug", "net48"))
        File.Copy(Path.Combine(root, "003_VelriRenMyobIntegrationMain", "run.sh"), Path.Combine(copy, "run.sh"))
        File.WriteAllText(Path.Combine(copy, "src", "bin", "Debug", "net48", "MyobMapping.xml"), "<MyobMapping")
        Dim start As New ProcessStartInfo("sh", Path.Combine(copy, "run.sh")) With {.UseShellExecute = False}
        start.EnvironmentVariables("XDG_CONFIG_HOME") = _Folder
        _Program = Process.Start(start)

        WaitForLog("UnhandledExceptions.log", "XmlException")

        ' The error is reported in the error window, which stays open until the user closes it.
        Assert.False(_Program.WaitForExit(5000))
    End Sub

    ''' <summary>The checkout's root folder, found upwards from the test's build output.</summary>
    Private Shared Function RepositoryRoot() As String
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(root, "003_VelriRenMyobIntegrationMain"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Return root
    End Function

    ''' <summary>Reads the program's log under the test's config folder until it holds the text, for up to a minute.</summary>
    Private Function WaitForLog(ByVal fileName As String, ByVal expected As String) As String
        Dim log As String = Path.Combine(_Folder, "Cyvorix", fileName)
        Dim text As String = String.Empty
        For i = 1 To 600
            If File.Exists(log) Then
                Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    text = reader.ReadToEnd()
                End Using
                If text.Contains(expected) Then Exit For
            End If
            Threading.Thread.Sleep(100)
        Next
        Return text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _Program IsNot Nothing AndAlso Not _Program.HasExited Then _Program.Kill()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        If Directory.Exists(_Folder) Then Directory.Delete(_Folder, True)
    End Sub
End Class
