' Starts the desktop application: it sets up logging and a process-wide exception handler, applies
' a theme read from an embedded resource, loads the mapping XML, and then lets a splash dialog
' decide which form runs the message loop. An OK result opens the main form, which gets the
' license result gathered by the splash and an optional log mode taken from the first command-line
' argument; any other result opens the configuration form with the splash's test error message. On
' exit, trace output is flushed and logging is shut down. DoTest writes a sample two-row purchase
' through a write queue, and ApplicationStartup relaunches the process elevated when it lacks
' administrator rights.
Imports System.IO
Imports Cyvorix.Framework.MyobDb.Connection
Imports System.ComponentModel
Imports System.Reflection
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports System.Xml
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.GUI
Imports log4net

Public Class Main


#Region "Functions"
    ''' <summary>
    ''' Loads configuration with an empty argument, builds connection properties from it, opens a
    ''' connection, and writes one purchase made of a header row and a detail row through a single
    ''' queue.
    ''' </summary>
    Private Shared Sub DoTest()
        BLL.Helper.Configuration = BLL.Helper.LoadConfiguration("")
        Dim properties As Cyvorix.Framework.MyobDb.Connection.MyobFileConnectionProperties = BLL.Helper.GetMyobConnectionPropertiesFromConfiguration(BLL.Helper.Configuration)
        ' The Using block disposes the connection whether the write succeeds or throws.
        Using connection = New MyobFileConnection(properties)
            Try
                connection.Open()

                Dim Table As New Cyvorix.Framework.MyobDb.WriteModel.MyobTable(BLL.Constants.MyobConstants.MyobSchema, Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ServicePurchases)
                Dim rowQueue = New Cyvorix.Framework.MyobDb.WriteModel.MyobWriteQueue
                Dim rowMain = Table.NewRow
                ' Marking this row as the first of a multi-line record lets the detail row below
                ' attach to it.
                rowMain.IsFirstMultiLineRecord = True
                rowMain.Column("CardID").Value = "jdoe"
                rowMain.Column("PurchaseDate").Value = #3/24/2013#
                rowMain.Column("PurchaseNumber").Value = "11700JDo"
                rowMain.Column("AccountNumber").Value = 63970
                rowMain.Column("ExTaxAmount").Value = Convert.ToDouble(11.64)
                rowMain.Column("GSTAmount").Value = Convert.ToDouble(1.16)
                ' The amounts agree: 11.64 before tax plus 1.16 tax gives 12.8 including tax.
                rowMain.Column("IncTaxAmount").Value = Convert.ToDouble(12.8)
                rowMain.Column("NonGSTImportAmount").Value = Convert.ToDouble(0.0)
                rowMain.Column("PercentDiscount").Value = Convert.ToDouble(0.0)
                rowMain.Column("AmountPaid").Value = Convert.ToDouble(0.0)
                rowMain.Column("PaymentIsDue").Value = Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.COD
                rowMain.Column("DiscountDays").Value = 0
                rowMain.Column("BalanceDueDays").Value = 0
                rowMain.Column("Job").Value = ""
                rowMain.Column("Description").Value = "Expense 1"
                rowMain.Column("PurchaseStatus").Value = Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus.[Order]
                rowMain.Column("DeliveryStatus").Value = Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus.[Nothing]
                ' The header row is queued before its detail row.
                rowQueue.AddRecord(rowMain)

                Dim rowDetail = Table.NewRow
                rowDetail.IsFirstMultiLineRecord = False
                ' Linking back to the header makes this row a further line of the same purchase
                ' rather than a new one.
                rowDetail.FirstMultiLineRecord = rowMain
                rowDetail.Column("CardID").Value = "jdoe"
                rowDetail.Column("PurchaseDate").Value = #3/24/2013#
                rowDetail.Column("PurchaseNumber").Value = "11700JDo"
                rowDetail.Column("AccountNumber").Value = 63970
                rowDetail.Column("ExTaxAmount").Value = Convert.ToDouble(2.73)
                rowDetail.Column("GSTAmount").Value = Convert.ToDouble(0.27)
                ' As in the header, 2.73 before tax plus 0.27 tax gives 3 including tax.
                rowDetail.Column("IncTaxAmount").Value = Convert.ToDouble(3)
                rowDetail.Column("NonGSTImportAmount").Value = Convert.ToDouble(0.0)
                rowDetail.Column("PercentDiscount").Value = Convert.ToDouble(0.0)
                rowDetail.Column("AmountPaid").Value = Convert.ToDouble(0.0)
                rowDetail.Column("PaymentIsDue").Value = Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.COD
                rowDetail.Column("DiscountDays").Value = 0
                rowDetail.Column("BalanceDueDays").Value = 0
                rowDetail.Column("Job").Value = ""
                rowDetail.Column("Description").Value = "Expense 2"
                rowDetail.Column("PurchaseStatus").Value = Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus.[Order]
                rowDetail.Column("DeliveryStatus").Value = Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus.[Nothing]
                rowQueue.AddRecord(rowDetail)

                ' Both queued rows go to the connection together in this one call.
                connection.WriteQueue(rowQueue)

            Catch ex As Cyvorix.Framework.MyobDb.Common.MyobDataException
            End Try
        End Using
    End Sub

#End Region

    Public Shared Sub Main(CmdArgs As String())

        ' Setup logging
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        log.Debug("Setup Cyvorix Default Exception Handler")
        Setup.SetApplicationClass(ApplicationClass.WindowsForms)
        ' The handler is registered before any form is created, so later unhandled thread
        ' exceptions reach it.
        Setup.Register(RegisterWithEventHandler.Thread, DefaultExceptionFlags.Empty)

        ' The version comes from the entry assembly, which is the started executable.
        log.InfoFormat("Starting {0} {1} with valid configuration.", BLL.Constants.ApplicationName, Assembly.GetEntryAssembly.GetName.Version.ToString)

        log.Debug("Applying Infragistics theme from embedded resource.")

        Dim resourceFileName As String = "skin.isl"
        ' The resource name is this class's namespace plus the file name, for example
        ' "VelriRen.MyobIntegration.Main.skin.isl". Moving the namespace or the file changes the
        ' name.
        Dim skinResourceName As String = MethodBase.GetCurrentMethod.ReflectedType.Namespace & "." & resourceFileName

        ' The resource stream is disposed as soon as the style has been applied.
        Using rawStream = Assembly.GetExecutingAssembly.GetManifestResourceStream(skinResourceName)
            GUI.Helper.InfragisticsHelper.ApplyInfragisticsStyle(rawStream)
        End Using

        log.Debug("Infragistics theme loaded successfully.")

        Application.DoEvents()

        Try
            Application.EnableVisualStyles()
            log.Debug("Visual styles enabled")
            Dim form_name As String

            Dim mainForm As Form

            Dim xDoc As New XmlDocument
            ' The mapping file's location is worked out from the executable's path, and the parsed
            ' document is then stored for later lookups.
            xDoc.Load(BLL.Helper.GetMyboMappingFileName(Application.ExecutablePath))
            BLL.Helper.SetMyobMapping(xDoc)

            log.Debug("MYOB Mapping XML file loaded")

            ' Force the new Implemented security protocol version in .net 4.5.2 
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            Dim splash = New frmSplash
            mainForm = New Form

            ' The splash result selects the starting form, and the splash object stays in use
            ' afterwards because its test results are passed to that form.
            If (splash.ShowDialog = DialogResult.OK) Then

                log.Debug("Spash screen closed with valid configuration file. Opening main form")
                mainForm = New frmMain

                ' Only the first argument is checked, and without regard to case, so "app.exe LOG"
                ' starts in log mode; no arguments leaves the default mode.
                If CmdArgs.Length > 0 AndAlso CmdArgs(0).Equals("log", StringComparison.OrdinalIgnoreCase) Then
                    CType(mainForm, frmMain).FormMode = frmMain.MainFormModeEnum.LogMode
                End If

                ' The license result found while the splash ran is handed to the main form, so it
                ' does not need to repeat the check.
                CType(mainForm, frmMain).MyobLicenseDetail = splash.TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity
            Else

                log.Debug("Splash screen closed with invalid configuration file.")
                mainForm = New frmConfiguration
                ' These settings tell the configuration form that it was opened at startup and why
                ' the check failed.
                CType(mainForm, frmConfiguration).IsFromLoadApplication = True
                CType(mainForm, frmConfiguration).TestErrorMessage = splash.TestErrorMessage
            End If

            form_name = mainForm.GetType.ToString
            log.DebugFormat("Launching starting form '{0}'.", mainForm.GetType.ToString)

            ' The exit handler is attached before Run, so it fires once the message loop of this
            ' form ends.
            AddHandler Application.ApplicationExit, AddressOf ApplicationClosed
            Application.Run(mainForm)
        Catch ex As Exception
            ' Exceptions raised while loading the mapping, choosing the form or running it are
            ' passed to the shared handler.
            Setup.Handle(ex, ApplicationClass.WindowsForms, DefaultExceptionFlags.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Handles application exit by logging the close, then flushing trace output and shutting down
    ''' the logging system, so buffered entries are written before the process ends.
    ''' </summary>
    Public Shared Sub ApplicationClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        log.InfoFormat("{0} Closed.", BLL.Constants.ApplicationName)
        Trace.Flush()
        LogManager.Shutdown()
    End Sub

    ''' <summary>
    ''' If the process lacks administrator rights, this starts a new elevated copy and then ends the
    ''' current process.
    ''' </summary>
    Private Shared Sub ApplicationStartup()
        ' Check To Make Sure We Are Running As Administrator

        If (IsRunAsAdministrator() = False) Then

            Dim startInfo As New ProcessStartInfo(Assembly.GetExecutingAssembly.CodeBase)
            ' The "runas" verb only takes effect with shell execution, which asks Windows to raise
            ' the new process's rights.
            startInfo.UseShellExecute = True
            startInfo.Verb = "runas"

            Try
                ' If the elevation prompt is declined, Process.Start throws, and the message box
                ' is shown.
                Process.Start(startInfo)
            Catch ex As Exception

                MessageBox.Show("Sorry, this application must be run as Administrator.",
                "Fixed Asset Manager", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

            Dim currentProcess As Process = Process.GetCurrentProcess
            ' The current process is killed whether or not the elevated copy started.
            currentProcess.Kill()

        End If
    End Sub

    Private Shared Function IsRunAsAdministrator() As Boolean
        Dim wp As System.Security.Principal.WindowsPrincipal

        wp = New System.Security.Principal.WindowsPrincipal(
        System.Security.Principal.WindowsIdentity.GetCurrent())

        ' Checks the role of the current Windows identity; under User Account Control an
        ' administrator who has not elevated gets False.
        Return wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

End Class
