''' <summary>
''' Handles an exception.
''' </summary>
''' <remarks>
''' Invokes the user dialog.
''' </remarks>
Public Interface IExceptionHandler

  ''' <summary>
  ''' flags may be combined, e.g. WorkerThread Or InnerExceptionContainsOriginalException gives
  ''' 8194.
  ''' </summary>
  Sub Handle(ex As Exception, applicationType As ApplicationClass, flags As DefaultExceptionFlags, handledFrom As RegisterWithEventHandler)

  Sub ValidateConfiguration()

  ''' <summary>
  ''' Sets the API key that will be used when a dev support ticket is opened.
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  WriteOnly Property ApiKey As String

  ''' <summary>
  ''' Write-only, so callers can set the attachments but never read them back.
  ''' </summary>
  WriteOnly Property AdditionalAttachments As IEnumerable(Of AdditionalAttachment)

End Interface
