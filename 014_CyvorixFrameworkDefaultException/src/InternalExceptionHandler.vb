' Fallback handler for failures inside exception handling itself. It reports the failing exception
' and its whole InnerException chain in the form suited to the application type, then always ends
' the process through Die. Console apps get standard output, Windows Forms apps a message box,
' Windows services an event log entry, and any other type only a message box naming that type.
Option Strict On 
Option Explicit On 

Imports System.Text
Imports System.Windows.Forms

Public Class InternalExceptionHandler
	Inherits ExceptionHandlerHelper
	Implements IExceptionHandler

	Public Sub Handle(ByVal ex As System.Exception, ByVal applicationType As ApplicationClass, ByVal flags As DefaultExceptionFlags, ByVal handledFrom As RegisterWithEventHandler) Implements IExceptionHandler.Handle

		If applicationType = applicationType.Console Then

			Console.WriteLine()
			Console.WriteLine("An unexpected exception occured while handling an unhandled exception.")
			' The original exception is described as kept only when there is an inner exception
			' and the InnerExceptionContainsOriginalException bit is set in flags. A set bit with
			' no inner exception is still reported as lost.
			If ex.InnerException Is Nothing OrElse Not (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
				Console.WriteLine("The details of the original exception have been lost.")
			Else
				Console.WriteLine("The details of the original exception are contained in the InnerException property.")
			End If
			Console.WriteLine("The following details the internal exception:")
			Console.WriteLine()

			Dim currentException As System.Exception = ex
			' Walks the chain from outer to inner, writing each exception's ToString followed by a
			' blank line.
			Do Until currentException Is Nothing
				Console.Write(currentException.ToString)
				Console.WriteLine()
				Console.WriteLine()
				currentException = currentException.InnerException
			Loop

			' Output is flushed before Die exits the process, so buffered text reaches the
			' console.
			If Not Console.Out Is Nothing Then
				Console.Out.Flush()
			End If

		ElseIf applicationType = applicationType.WindowsForms Then

			Dim sb As New StringBuilder
			sb.Append("An unexpected exception occured while handling an unhandled exception.")
			sb.Append(Environment.NewLine)
			If ex.InnerException Is Nothing OrElse Not (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
				sb.Append("The details of the original exception have been lost.")
			Else
				sb.Append("The details of the original exception are contained in the InnerException property.")
			End If
			sb.Append(Environment.NewLine)
			sb.Append("The following details the internal exception:")
			sb.Append(Environment.NewLine)
			sb.Append(Environment.NewLine)

			Dim currentException As System.Exception = ex
			' This loop tests at the end, so the first exception is written unconditionally. That
			' is fine because ex has already been dereferenced above and is not Nothing here.
			Do
				sb.Append(currentException.ToString)
				sb.Append(Environment.NewLine)
				sb.Append(Environment.NewLine)
				currentException = currentException.InnerException
			Loop Until currentException Is Nothing
			MessageBox.Show(sb.ToString, "Unexpected Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

		ElseIf applicationType = ApplicationClass.WindowsService Then

			Dim sb As New StringBuilder
			sb.Append("An unexpected exception occured while handling an unhandled exception.")
			sb.Append(Environment.NewLine)
			If ex.InnerException Is Nothing OrElse Not (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
				sb.Append("The details of the original exception have been lost.")
			Else
				sb.Append("The details of the original exception are contained in the InnerException property.")
			End If
			sb.Append(Environment.NewLine)
			sb.Append("The following details the internal exception:")
			sb.Append(Environment.NewLine)
			sb.Append(Environment.NewLine)

			Dim currentException As System.Exception = ex
			Do Until currentException Is Nothing
				sb.Append(currentException.ToString)
				sb.Append(Environment.NewLine)
				sb.Append(Environment.NewLine)
				currentException = currentException.InnerException
			Loop

			' The app domain's friendly name is used as the event log source.
			System.Diagnostics.EventLog.WriteEntry(AppDomain.CurrentDomain.FriendlyName, sb.ToString(), EventLogEntryType.Error)

		Else

			MessageBox.Show("Unexpected state handling unexpected exception in exception handler: " & applicationType.ToString, "Exception Handler", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End If

		' Every branch reaches this call, so the process ends with exit code 1 after reporting.
		Die(applicationType)
	End Sub

	''' <summary>
	''' This handler reads no configuration, so there is nothing to validate.
	''' </summary>
	Public Sub ValidateConfiguration() Implements IExceptionHandler.ValidateConfiguration
	End Sub
End Class
