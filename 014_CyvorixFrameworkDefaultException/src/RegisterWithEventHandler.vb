''' <summary>
''' Which handler (for an Application Type to (re)hook to in order to handle 
''' the exception.
''' </summary>
Public Enum RegisterWithEventHandler
  ''' <summary>
  ''' NotSet is zero, the value an unassigned field holds.
  ''' </summary>
  NotSet
  Thread
  AppDomain
End Enum
