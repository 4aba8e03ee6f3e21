' Reports an exception that was raised while the default handler was itself handling an unhandled
' exception, then ends through the base helper's Die. Handle builds the same text for each
' application type and only changes where it goes: console output, a message box, or the Windows
' event log. The flags passed in decide whether the report says the original exception survives in
' InnerException. The configuration members accept values but do not change what Handle does.
Imports System.Windows.Forms

''' <summary>
''' Default exception handler
''' </summary>
''' <remarks>
''' If you supply this handler, you can display the unhandled exception(s,if more than one) that
''' caused the default handler to be called, which would be useful in a debug environment.
''' </remarks>
Public Class InternalExceptionHandler
    Inherits ExceptionHandlerHelper

    Implements IExceptionHandler

#Region "Implementation of IExceptionHandler"

    ''' <summary>
    ''' Default exception handler
    ''' </summary>
    ''' <remarks>
    ''' If you supply this handler, you can display the unhandled exception(s,if more than one) that
    ''' caused the default handler to be called, which would be useful in a debug environment.
    ''' </remarks>
    Public Sub Handle(ByVal ex As System.Exception, ByVal applicationType As ApplicationClass, ByVal flags As DefaultExceptionFlags, ByVal handledFrom As RegisterWithEventHandler) Implements IExceptionHandler.Handle
        ' The three known branches write identical wording. Any other ApplicationClass value goes
        ' to the final Else.
        If applicationType = ApplicationClass.Console Then

            Console.WriteLine()
            Console.WriteLine("An unexpected exception occured while handling an unhandled exception.")
            ' The original is reported as preserved only when the flag bit is set and an
            ' InnerException really exists. With the bit set but no inner exception, the text
            ' still says the details were lost. ANDing with the flag means any other flags set
            ' alongside it are ignored.
            If ex.InnerException IsNot Nothing AndAlso (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
                Console.WriteLine("The details of the original exception are contained in the InnerException property.")
            Else
                Console.WriteLine("The details of the original exception have been lost.")
            End If
            Console.WriteLine("The following details the internal exception:")
            Console.WriteLine()
            ' Walks the chain starting with ex itself. Do...Loop While runs the body before
            ' testing, so ex must not be Nothing. Example: ex wrapping one inner exception gives
            ' two blocks, each followed by a blank line. Exception.ToString already includes inner
            ' exceptions, so the later blocks repeat part of the first.
            Dim i As System.Exception = ex
            Do
                Console.Write(i.ToString())
                Console.WriteLine()
                Console.WriteLine()
                i = i.InnerException
            Loop While i IsNot Nothing
            ' Flushes the console so the report is written out before Die is called.
            If Console.Out IsNot Nothing Then Console.Out.Flush()

        ElseIf applicationType = ApplicationClass.WindowsForms Then

            Dim mess As New System.Text.StringBuilder()
            mess.Append("An unexpected exception occured while handling an unhandled exception.")
            mess.Append(System.Environment.NewLine)
            If ex.InnerException IsNot Nothing AndAlso (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
                mess.Append("The details of the original exception are contained in the InnerException property.")
            Else
                mess.Append("The details of the original exception have been lost.")
            End If
            mess.Append(System.Environment.NewLine)
            mess.Append("The following details the internal exception:")
            mess.Append(System.Environment.NewLine)
            mess.Append(System.Environment.NewLine)
            Dim i As System.Exception = ex
            Do
                mess.Append(i.ToString())
                mess.Append(System.Environment.NewLine)
                mess.Append(System.Environment.NewLine)
                i = i.InnerException
            Loop While i IsNot Nothing

            ' The message box is modal, so Die runs only after the user dismisses it.
            MessageBox.Show(mess.ToString(), "Unexpected Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        ElseIf applicationType = ApplicationClass.WindowsService Then

            Dim mess As New System.Text.StringBuilder()
            mess.Append("An unexpected exception occured while handling an unhandled exception.")
            mess.Append(System.Environment.NewLine)
            If ex.InnerException IsNot Nothing AndAlso (flags And DefaultExceptionFlags.InnerExceptionContainsOriginalException) = DefaultExceptionFlags.InnerExceptionContainsOriginalException Then
                mess.Append("The details of the original exception are contained in the InnerException property.")
            Else
                mess.Append("The details of the original exception have been lost.")
            End If
            mess.Append(System.Environment.NewLine)
            mess.Append("The following details the internal exception:")
            mess.Append(System.Environment.NewLine)
            mess.Append(System.Environment.NewLine)
            Dim i As System.Exception = ex
            Do
                mess.Append(i.ToString())
                mess.Append(System.Environment.NewLine)
                mess.Append(System.Environment.NewLine)
                i = i.InnerException
            Loop While i IsNot Nothing

            ' The event log source is the AppDomain's friendly name, and the entry is written as
            ' an Error.
            EventLog.WriteEntry(System.AppDomain.CurrentDomain.FriendlyName, mess.ToString(), EventLogEntryType.Error)

        Else

            ' Unrecognised application types still get a message box, which names the unexpected
            ' enum value.
            MessageBox.Show("Unexpected state handling unexpected exception in exception handler: " & applicationType.ToString(), "Exception Handler", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End If

        ' Reached after every branch, including the fallback. The application type is passed on so
        ' the base helper can choose how to end.
        Die(applicationType)
    End Sub

    ''' <summary>
    ''' Has nothing to check, so it never rejects a configuration.
    ''' </summary>
    Public Sub ValidateConfiguration() Implements IExceptionHandler.ValidateConfiguration
        'Nothing is configurable on this exception handler
    End Sub

    ''' <summary>
    ''' Assigned values are discarded, so this handler never includes attachments.
    ''' </summary>
    Public WriteOnly Property AdditionalAttachments As System.Collections.Generic.IEnumerable(Of AdditionalAttachment) Implements IExceptionHandler.AdditionalAttachments
        Set(ByVal value As System.Collections.Generic.IEnumerable(Of AdditionalAttachment))
        End Set
    End Property


    Private _ApiKey As String
    Public WriteOnly Property ApiKey As String Implements Cyvorix.Framework.DefaultExceptionHandler.IExceptionHandler.ApiKey
        Set(value As String)
            _ApiKey = value
        End Set
    End Property
#End Region

End Class
