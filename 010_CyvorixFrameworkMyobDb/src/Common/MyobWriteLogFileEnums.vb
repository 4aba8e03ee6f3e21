' Three enums exposed to COM, each with its own GUID. They classify write-log lines, log-entry
' severity and the way records are written.
Imports System.Runtime.InteropServices


Namespace Common

  <ComVisible(True), Guid("60486a28-49d9-4316-acee-f992c49fc2b0")> _
  Public Enum MyobWriteLogFileLineType
    ''' <summary>
    ''' NotSet comes first, so it is the zero default for an unassigned value, as it is in
    ''' WriteMethodType.
    ''' </summary>
    NotSet
    Unknown
    BlankLine
    Record
    SuccessfulRecordsCount
    SkippedRecordsCount
    WarningsCount
    ErrorDescription
    WarningDescription
  End Enum

  <ComVisible(True), Guid("d00e96b1-781e-4c9f-9f47-61863d80b20d")> _
  Public Enum MyobWriteLogFileErrorType
    Warning
    [Error]
  End Enum

  <ComVisible(True), Guid("59316c87-f343-4d0f-96ab-0f810af173fd")> _
  Public Enum WriteMethodType
    NotSet
    BatchCommit
    NormalWrite
  End Enum

End Namespace
