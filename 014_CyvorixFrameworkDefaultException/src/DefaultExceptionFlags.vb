''' <summary>
''' Bit flags that combine with Or: low bits name the thread, high bits name nested-handling
''' conditions.
''' </summary>
<Flags()> _
Public Enum DefaultExceptionFlags
  Empty = 0
  UiThread = &H1
  WorkerThread = &H2
  HandlingExceptionInExceptionHandler = &H1000
  InnerExceptionContainsOriginalException = &H2000
End Enum
