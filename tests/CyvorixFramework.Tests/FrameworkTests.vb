Imports Cyvorix.Framework.Crypto
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.ObjectVisualiser
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports Xunit

Public Class FrameworkTests

    <Fact>
    Public Sub SimpleCryptographyRoundTripsAndRefusesEmptyPassphrase()
        Dim crypto As New SimpleCryptography("passphrase", "salt")
        Dim encrypted As String = crypto.Encrypt("secret message")
        Assert.NotEqual("secret message", encrypted)
        Assert.Equal("secret message", New SimpleCryptography("passphrase", "salt").Decrypt(encrypted))
        Assert.Throws(Of ArgumentNullException)(Function() New SimpleCryptography("", "salt"))
    End Sub

    <Fact>
    Public Sub ProgressProxyReportsBoundedStatus()
        Dim proxy As New ProgressProxy
        Dim seen As New List(Of Integer)
        AddHandler proxy.ProgressUpdate, Sub(sender, e) seen.Add(e.Current)
        Dim status As New BoundedProgressStatus(proxy, "Export", 3)
        proxy.Register(status)
        status.Step()
        status.Step()
        proxy.Complete(status)
        Assert.Equal(New Integer() {0, 1, 2, 2}, seen.ToArray())
        Assert.Throws(Of InvalidOperationException)(Sub() status.StepMany(5))
    End Sub

    <Fact>
    Public Sub ExceptionVisualiserShowsInnerException()
        Dim ex As New ApplicationException("outer failure", New InvalidOperationException("inner cause"))
        Dim text As String = New ExceptionVisualiser(ex).ToString()
        Assert.Contains("outer failure", text)
        Assert.Contains("inner cause", text)
    End Sub

    <Fact>
    Public Sub SetupHandlesThrownExceptionThroughConfiguredHandler()
        Dim appender As New log4net.Appender.MemoryAppender
        log4net.Config.BasicConfigurator.Configure(appender)
        log4net.LogManager.GetLogger("Cyvorix.Framework.DefaultExceptionHandler")
        Setup.Register(RegisterWithEventHandler.AppDomain, DefaultExceptionFlags.Empty)
        Try
            Throw New InvalidOperationException("unhandled in test")
        Catch ex As Exception
            Setup.Handle(ex)
        Finally
            Setup.Unregister(RegisterWithEventHandler.AppDomain)
        End Try
        Dim events = appender.GetEvents()
        Assert.Contains(events, Function(e) e.Level Is log4net.Core.Level.Fatal AndAlso e.RenderedMessage.Contains("unhandled in test"))
    End Sub
End Class
