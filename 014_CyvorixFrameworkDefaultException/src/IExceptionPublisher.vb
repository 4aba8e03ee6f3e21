''' <summary>
''' A disposable contract that publishes an exception with its application state log, with an
''' optional extra data object.
''' </summary>
Public Interface IExceptionPublisher
  Inherits IDisposable

  Sub Publish(ByVal ex As Exception, ByVal appState As ApplicationStateLog)

  Sub Publish(ByVal ex As Exception, ByVal appState As ApplicationStateLog, _
    ByVal data As Object)
End Interface
