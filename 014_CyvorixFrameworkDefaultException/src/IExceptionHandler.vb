Public Interface IExceptionHandler

  ''' <summary>
  ''' Handles one error, given the application kind, thread flags and hook it arrived through.
  ''' </summary>
  Sub Handle(ByVal ex As Exception, ByVal applicationType As ApplicationClass, _
             ByVal flags As DefaultExceptionFlags, _
             ByVal handledFrom As RegisterWithEventHandler)

  ' called for each exception handler - making sure configuration errors are thrown immediately rather than waiting for a special situation to arise
  Sub ValidateConfiguration()
End Interface
