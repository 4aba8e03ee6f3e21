' Handles an unhandled exception in three stages. It captures the application state and a
' screenshot, then writes a fatal report through a log4net logger configured from an embedded
' resource. Finally, either the error dialog (Windows Forms only) or the configured defaults
' decide whether to publish and whether to quit. Handle reads its configuration keys without
' checking for them; ValidateConfiguration is what confirms that the section and every key exist.
' Publishing and exiting go through the inherited ExceptionHandlerHelper members.
Option Strict On
Option Explicit On 

Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports log4net
Imports System.Configuration
Imports System.Collections

Imports Cyvorix.Framework.ObjectVisualiser

Public Class CyvorixExceptionHandler
	Inherits ExceptionHandlerHelper
	Implements IExceptionHandler

	Private Const LoggerName As String = "Cyvorix.Framework.DefaultExceptionHandler"
	Private Const LoggerResourceStreamName As String = "Cyvorix.Framework.DefaultExceptionHandler.DefaultLog4netConfig.xml"

	Public Sub Handle(ByVal ex As System.Exception, ByVal applicationType As ApplicationClass, ByVal flags As DefaultExceptionFlags, ByVal handledFrom As RegisterWithEventHandler) Implements IExceptionHandler.Handle
		Dim c As IDictionary = CType(System.Configuration.ConfigurationManager.GetSection("TellerioExceptionHandlerConfig"), IDictionary)

		'Cheack the config options
		Dim showDialog As Boolean = CBool(c.Item("ShowErrorDialog"))
		' These config values are only defaults. For a Windows Forms app with the dialog shown,
		' they are replaced by what the user chooses.
		Dim defaultPublish As Boolean = CBool(c.Item("DefaultPublish"))
		Dim defaultScreenshot As Boolean = CBool(c.Item("DefaultScreenshot"))
		Dim defaultQuit As Boolean = CBool(c.Item("DefaultQuit"))

		Dim state As ApplicationStateLog
		Dim screenshot As Bitmap
		Try
			Cursor.Current = Cursors.WaitCursor
			state = New ApplicationStateLog
			' The screenshot is taken here, before any dialog is shown, so it records the screen
			' as it was when the exception surfaced.
			screenshot = GetScreenshot()
		Finally
			Cursor.Current = Cursors.Default
		End Try

		'Build and log the report
		Try
			Cursor.Current = Cursors.WaitCursor
			Dim reportText As New StringBuilder
			reportText.AppendFormat("An unhandled exception occured in the application '{0}'", state.EntryAssemblyProduct)
			reportText.Append(Environment.NewLine)

			' The logged report builds the visualiser with a second argument of 3, whereas the
			' console output below uses the single-argument constructor.
			Dim exceptionVisualiser As Cyvorix.Framework.ObjectVisualiser.ExceptionVisualiser = New Cyvorix.Framework.ObjectVisualiser.ExceptionVisualiser(ex, 3)
			exceptionVisualiser.IncludeStackTrace = True
			reportText.Append(exceptionVisualiser.ToString)

			reportText.Append(Environment.NewLine)
			reportText.Append(state.ToString)

			Dim log As ILog = GetLogger()
			' The report is logged before the user is asked anything, so a record exists whatever
			' the user chooses next.
			log.Fatal(reportText.ToString)
		Finally
			Cursor.Current = Cursors.Default
		End Try

		If applicationType = applicationType.WindowsForms AndAlso showDialog Then
			Dim ueDialog As UnhandledExceptionDialog = New UnhandledExceptionDialog()
			ueDialog.Exception = ex
			' When the exception arrived through the AppDomain registration, the dialog offers no
			' Continue option.
			If handledFrom = RegisterWithEventHandler.AppDomain Then
				ueDialog.ContinueEnabled = False
			End If

			ueDialog.ShowDialog()

			' From here on, the user's choices, not the config defaults, control publishing,
			' screenshot inclusion and quitting.
			defaultQuit = (ueDialog.UserAction = UnhandledExceptionDialog.ErrorResult.Quit)
			defaultPublish = ueDialog.PublishException
			defaultScreenshot = ueDialog.IncludeScreenshot
			ueDialog.Dispose()

		ElseIf applicationType = applicationType.Console Then
			' Console apps get the full report on standard output. Any other application type
			' shows nothing and falls through with the configured defaults.
			Console.WriteLine()
			Console.WriteLine("An unexpected exception has occured in this application.")
			Console.WriteLine("Details of the exception follow:")
			Console.WriteLine()

			Dim exceptionVisualiser As Cyvorix.Framework.ObjectVisualiser.ExceptionVisualiser = New Cyvorix.Framework.ObjectVisualiser.ExceptionVisualiser(ex)
			exceptionVisualiser.IncludeStackTrace = True
			Console.Write(exceptionVisualiser.ToString)
		End If

		Try
			Cursor.Current = Cursors.WaitCursor
			If defaultPublish Then
				If defaultScreenshot Then
					' The screenshot is passed as the publishers' data argument only when
					' screenshots are requested; otherwise publishers receive Nothing.
					PublishException(ex, state, screenshot)
				Else
					PublishException(ex, state)
				End If
			End If

			If defaultQuit Then
				If applicationType = ApplicationClass.Console Then
					' ConsoleCloseDelay is read as seconds. For example, '2.5' gives
					' 00:00:02.5000000, which is printed and then slept so the message can be read
					' before exit.
					Dim d As TimeSpan = TimeSpan.FromSeconds(CDbl(c.Item("ConsoleCloseDelay")))
					Console.WriteLine()
					Console.WriteLine("The application will close in " & d.ToString)
					System.Threading.Thread.Sleep(d)
				End If
				Die(applicationType)
			End If
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Public Sub ValidateConfiguration() Implements IExceptionHandler.ValidateConfiguration
		Dim c As IDictionary
		c = CType(System.Configuration.ConfigurationManager.GetSection("TellerioExceptionHandlerConfig"), IDictionary)
		If c Is Nothing Then Throw New ConfigurationErrorsException("Unable to load TellerioExceptionHandlerConfig configuration tag in app.config.")
		If Not c.Contains("ShowErrorDialog") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'ShowErrorDialog' key.")
		If Not c.Contains("DefaultQuit") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'DefaultQuit' key.")
		If Not c.Contains("DefaultPublish") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'DefaultPublish' key.")
		If Not c.Contains("DefaultScreenshot") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'DefaultScreenshot' key.")
		If Not c.Contains("EnablePublish") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'EnablePublish' key.")
		If Not c.Contains("EnableScreenshot") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'EnableScreenshot' key.")
		If Not c.Contains("EnableQuit") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'EnableQuit' key.")
		If Not c.Contains("EnableContinue") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'EnableContinue' key.")
		If Not c.Contains("ConsoleCloseDelay") Then Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'ConsoleCloseDelay' key.")
		' A shown dialog must have at least one way to close, so with ShowErrorDialog true,
		' EnableQuit and EnableContinue cannot both be false.
		If CBool(c.Item("ShowErrorDialog")) AndAlso Not CBool(c.Item("EnableQuit")) AndAlso Not CBool(c.Item("EnableContinue")) Then
			Throw New ConfigurationErrorsException("Setting EnableQuit and EnableContinue to 'false' make it impossible to close the error dialog.")
		End If
	End Sub

	Private Function GetLogger() As ILog
		' log4net is configured from the embedded XML resource only when the named logger does not
		' exist yet, so later calls reuse the existing configuration.
		If LogManager.Exists(LoggerName) Is Nothing Then
			Using inputStream As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream(LoggerResourceStreamName)
				log4net.Config.XmlConfigurator.Configure(inputStream)
			End Using
		End If
		Return LogManager.GetLogger(LoggerName)
	End Function

End Class
