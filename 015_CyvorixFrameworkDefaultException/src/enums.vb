' CRITICAL:  Keep these in ascending numeric order if you use bitwise operators!!!!
<Flags()>
Public Enum DefaultExceptionFlags
  Empty = 0   ' CRITICAL: Keep this!! Always comes first.
  UiThread = 1
  WorkerThread = 2
  ''' <summary>
  ''' Each is a single separate bit, so it combines with a thread flag: UiThread Or
  ''' HandlingExceptionInExceptionHandler = 4097.
  ''' </summary>
  HandlingExceptionInExceptionHandler = 4096
  InnerExceptionContainsOriginalException = 8192
End Enum
Public Enum ApplicationClass
  ''' <summary>
  ''' NotSet is 0, the value an unassigned field holds.
  ''' </summary>
  NotSet
  Console
  WindowsForms
  WindowsService
  WindowsPresentationFoundation
  Silverlight
End Enum

''' <summary>
''' Notes that we have not yet registered handlers for missed exceptions.
''' </summary>
''' <remarks></remarks>
Public Enum RegisterWithEventHandler
  NotSet
  Thread
  AppDomain
End Enum
