Imports Cyvorix.Framework.Crypto
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.ObjectVisualiser
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class FrameworkTests

    <Fact>
    Public Sub SimpleCryptographyRoundTripsAndRefusesEmptyPassphrase()
        ' Decrypting with a second instance built from the same passphrase and salt shows the
        ' ciphertext depends on those two inputs alone, not on anything held by the instance that
        ' encrypted it.
        Dim crypto As New SimpleCryptography("passphrase", "salt")
        Dim encrypted As String = crypto.Encrypt("secret message")
        Assert.NotEqual("secret message", encrypted)
        Assert.Equal("secret message", New SimpleCryptography("passphrase", "salt").Decrypt(encrypted))
        ' An empty passphrase, not only Nothing, is refused in the constructor with
        ' ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Function() New SimpleCryptography("", "salt"))
    End Sub

    <Fact>
    Public Sub ProgressProxyReportsBoundedStatus()
        Dim proxy As New ProgressProxy
        Dim seen As New List(Of Integer)
        ' Every ProgressUpdate appends its Current value, so the list records the whole sequence
        ' the proxy reported.
        AddHandler proxy.ProgressUpdate, Sub(sender, e) seen.Add(e.Current)
        Dim status As New BoundedProgressStatus(proxy, "Export", 3)
        proxy.Register(status)
        status.Step()
        status.Step()
        proxy.Complete(status)
        ' Register reports 0, each Step adds one (1, then 2), and Complete reports the bound of 3
        ' although only two steps were taken.
        Assert.Equal(New Integer() {0, 1, 2, 3}, seen.ToArray())
        ' StepMany(5) would carry the count past its bound of 3, and that must raise
        ' InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Sub() status.StepMany(5))
    End Sub

    <Fact>
    Public Sub ExceptionVisualiserShowsInnerException()
        Dim ex As New ApplicationException("outer failure", New InvalidOperationException("inner cause"))
        Dim text As String = New ExceptionVisualiser(ex).ToString()
        Assert.Contains("outer failure", text)
        Assert.Contains("inner cause", text)
    End Sub

    ''' <summary>
    ''' 014's report of an exception thrown by one of an event's two handlers: Mono lists a delegate-invoke frame
    ''' with no method in that trace, and the report still names the exception.
    ''' </summary>
    <Fact>
    Public Sub ExceptionVisualiserReportsTraceHoldingFrameWithoutMethod()
        Dim source As New EventSource
        AddHandler source.Raised, Sub(sender, e)
                                  End Sub
        AddHandler source.Raised, Sub(sender, e) Throw New FormatException("thrown by a handler")
        Dim ex As Exception = Assert.Throws(Of FormatException)(Sub() source.Raise())
        ' Checking that the trace really holds a frame without a method keeps the test meaningful:
        ' where every frame resolves, the checks below would pass without ever meeting that case.
        Assert.Contains(New StackTrace(ex, True).GetFrames(), Function(frame) frame.GetMethod() Is Nothing)
        ' With IncludeStackTrace on, the frames go into the text, so formatting has to pass over
        ' the one that has no method.
        Dim visualiser As New ExceptionVisualiser(ex, 3) With {.IncludeStackTrace = True}
        Dim text As String = visualiser.ToString()
        Assert.Contains("System.FormatException", text)
        Assert.Contains("thrown by a handler", text)
    End Sub

    Private Class EventSource
        Public Event Raised As EventHandler

        Public Sub Raise()
            RaiseEvent Raised(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' The handler as both programs set it up at start, with program 1's App.config (the dialog shown, Continue
    ''' clicked): an exception on the window thread is logged by 014's own log4net settings under ApplicationData.
    ''' </summary>
    <Fact>
    Public Sub UnhandledThreadExceptionIsLoggedUnderApplicationData()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "FrameworkTests-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        Setup.SetApplicationClass(ApplicationClass.WindowsForms)
        Setup.Register(RegisterWithEventHandler.Thread, DefaultExceptionFlags.Empty)
        ' A Windows Forms timer ticks only while a message loop runs; the modal dialog runs one,
        ' so the tick clicks Continue and lets OnThreadException return instead of blocking the
        ' test.
        Using closer As New Timer With {.Interval = 200, .Enabled = True}
            AddHandler closer.Tick, Sub()
                                        ' ToList copies the forms first, because clicking Continue
                                        ' closes the dialog and would change OpenForms during the
                                        ' loop.
                                        For Each dialog In Application.OpenForms.OfType(Of UnhandledExceptionDialog)().ToList()
                                            CType(dialog.Controls.Find("btnContinue", True)(0), Button).PerformClick()
                                        Next
                                    End Sub
            Application.OnThreadException(New InvalidOperationException("unhandled in test"))
        End Using
        ' Detaching the handler keeps it off the Thread event for later tests in the same process.
        Setup.Unregister(RegisterWithEventHandler.Thread)
        ' Shutdown flushes and closes the appenders so the log file is complete before it is read.
        log4net.LogManager.Shutdown()
        Assert.Contains("unhandled in test", File.ReadAllText(Path.Combine(folder, "Cyvorix", "UnhandledExceptions.log")))
    End Sub
End Class
