''' <summary>
''' Type of the Application Class.
''' </summary>
Public Enum ApplicationClass
  ''' <summary>
  ''' NotSet is zero, so an unassigned setting reads as NotSet.
  ''' </summary>
  NotSet
  Console
  WindowsForms
  WindowsService
End Enum
