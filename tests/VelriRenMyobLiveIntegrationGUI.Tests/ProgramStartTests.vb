Imports System.IO
Imports VelriRen.MyobLiveIntegration.BLL
Imports Xunit

''' <summary>
''' Starts program 2 as the README does (from the repository root), with a saved profile that passes the
''' MYOB test, while the licence stand-in refuses every licence.
''' </summary>
Public Class ProgramStartTests

    ''' <summary>
    ''' Starts the built main program under mono and judges it only by its log file, so the test
    ''' needs mono on the path and a prior build; it waits on log text, not on any window.
    ''' </summary>
    <Fact>
    Public Sub SplashGivesWayToConfigurationWhenLicenceRefused()
        ' A unique temporary root per run keeps the data copy, the config folder and the log apart
        ' from other runs; the outer Finally deletes it.
        Dim root As String = Path.Combine(Path.GetTempPath(), "live-start-test-" & Guid.NewGuid().ToString("N"))
        ' Kept so the process-wide variable can be put back afterwards; if it was unset, restoring
        ' Nothing removes it again.
        Dim oldConfigHome As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        ' From the repository's root, as the README starts it.
        Dim repository As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        ' UseShellExecute must be False for the EnvironmentVariables set below to reach the child,
        ' and the relative exe path resolves against the working directory.
        Dim start As New ProcessStartInfo("mono", "012_VelriRenMyobLiveIntegrationMain/src/bin/Debug/net48/VelriRenMyobLiveIntegrationMain.exe") With {.WorkingDirectory = repository, .UseShellExecute = False}
        Try
            CopyFolder(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AccountRightData"), Path.Combine(root, "data"))
            ' Set in this process before the Helper calls, so any path they derive from it falls
            ' under the temporary root.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(root, "config"))
            Dim configuration = LiveGuiTests.NewConfiguration()
            configuration.IsLoggingEnabled = True
            Helper.SaveConfiguration(configuration, "Default")
            ' Copies the saved profile to the file name looked up for the main program, so the
            ' started process reads the same profile.
            File.Copy(Helper.GetConfigurationFileName(), Helper.GetConfigurationFileName("VelriRenMyobLiveIntegrationMain"))
            start.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(root, "config")
            start.EnvironmentVariables("MYOB_ACCOUNTRIGHT_DATA") = Path.Combine(root, "data")
            ' Makes Mono ignore letter case and path-separator differences in file names.
            start.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim log As String = Path.Combine(root, "config", "Cyvorix", "VelriRenMyobLiveIntegration.log")

            Using running As Process = Process.Start(start)
                Try
                    ' The configuration window's Load reads the saved profile, which logs the logging switch again.
                    Dim launched = Function() If(File.Exists(log), File.ReadAllText(log), "").Split({"Launching starting form"}, StringSplitOptions.None)
                    ' Splitting on the marker gives two parts only when it appears exactly once,
                    ' and the text after it must show the configuration window's Load has run.
                    LiveGuiTests.WaitFor(Function() launched().Length = 2 AndAlso launched()(1).Contains("Switched to debug logging."))
                    Dim text As String = File.ReadAllText(log)
                    Assert.Contains("Splash screen loaded.", text)
                    Assert.Contains("MYOB connection test failed: license is invalid", text)
                    Assert.Contains("Launching starting form 'VelriRen.MyobLiveIntegration.GUI.frmConfiguration'.", text)
                    ' A running process shows the refused licence did not end the program.
                    Assert.False(running.HasExited)
                Finally
                    ' Ends the GUI so it cannot outlive the test.
                    If Not running.HasExited Then running.Kill()
                End Try
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfigHome)
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
