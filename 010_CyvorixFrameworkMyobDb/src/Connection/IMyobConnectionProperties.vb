' Connection settings exposed to COM. They cover the driver, connection and application type, the
' write-log file name and the expected application type, and ToConnectionString renders them as a
' connection string.
Imports System.Runtime.InteropServices
Imports Cyvorix.Framework.MyobDb.Common

Namespace Connection

  <ComVisible(True), Guid("BB174580-3173-408d-B09B-12DF19DFC7CD")> _
  Public Interface IMyobConnectionProperties
    Function ToConnectionString() As String
    Function ToString() As String

    Property Driver() As String
    ReadOnly Property ConnectionType() As MyobConnectionTypeEnum
    ReadOnly Property ApplicationType() As MyobApplicationEnum
    ReadOnly Property WriteLogFileName() As String

    Property ExpectedApplicationType() As MyobApplicationEnum
    ReadOnly Property Name() As String

  End Interface


End Namespace
