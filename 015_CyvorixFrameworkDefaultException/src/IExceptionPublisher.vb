' Defines a disposable contract for publishing an exception with its application state, contact
' details, optional screenshot and extra attachments.
Imports System.Drawing

Public Interface IExceptionPublisher
  Inherits IDisposable

  Sub Publish(ex As Exception, appState As ApplicationStateLog, apiKey As String, contactName As String, contactEmail As String)


  Property Screenshot As Bitmap

  Property AdditionalAttachments As IEnumerable(Of AdditionalAttachment)

End Interface
