' Reports an exception to Bugsnag. Publish hands off to PublishInternal, which builds a client
' from the supplied API key and sets the contact as the user. It then gathers the product name and
' a base64 PNG of the Screenshot property into an "Additional Info" tab and sends the report at
' Error severity. A new client is made on every call, so ProductName and Screenshot must be set
' before Publish for them to be included.
Imports Cyvorix.Framework.ObjectVisualiser
Imports Bugsnag
Imports Bugsnag.Clients

Public Class CyvorixPublisher
    Implements IExceptionPublisher
    Implements IDisposable

    Public Property ProductName As String

    Public Property AdditionalAttachments As System.Collections.Generic.IEnumerable(Of AdditionalAttachment) Implements IExceptionPublisher.AdditionalAttachments

    Public Property Screenshot As System.Drawing.Bitmap Implements IExceptionPublisher.Screenshot

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Overridable Sub Dispose(ByVal disposing As Boolean)
    End Sub

    Public Overridable Sub Publish(ByVal ex As System.Exception, ByVal appState As ObjectVisualiser.ApplicationStateLog, ByVal ApiKey As String, ByVal contactName As String, ByVal contactEmail As String) Implements IExceptionPublisher.Publish
        PublishInternal(ex, appState, ApiKey, contactName, contactEmail, Nothing)
    End Sub

    Private Sub PublishInternal(ByVal ex As System.Exception, ByVal appState As ObjectVisualiser.ApplicationStateLog, ByVal ApiKey As String, ByVal contactName As String, ByVal contactEmail As String, ByVal screenshot As System.Drawing.Bitmap)

        Dim client As New BaseClient(ApiKey)

        ' Either field alone is enough, and the user id is left empty. Or evaluates both tests,
        ' which does no harm here.
        If Not String.IsNullOrEmpty(contactName) Or Not String.IsNullOrEmpty(contactEmail) Then
            client.Config.SetUser(String.Empty, contactEmail, contactName)
        End If

        Dim metadata As New Bugsnag.Metadata()
        If Not String.IsNullOrEmpty(ProductName) Then
            metadata.AddToTab("Additional Info", "Product Name", ProductName)
        End If

        If Me.Screenshot IsNot Nothing Then
            ' The bitmap is encoded as PNG in memory and then stored as a base64 string, so it
            ' travels as ordinary metadata text.
            Using mstream As New System.IO.MemoryStream()
                Me.Screenshot.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)

                Dim pngImageAsString As String = Convert.ToBase64String(mstream.ToArray())

                metadata.AddToTab("Additional Info", "Screenshot", pngImageAsString)
            End Using
        End If
        ' The metadata overload is used only when something was added. For example, with no
        ' ProductName and no Screenshot the store is empty, so the plain Notify is called.
        If metadata.MetadataStore.Count > 0 Then
            client.Notify(ex, Severity.Error, metadata)
        Else
            client.Notify(ex, Severity.Error)
        End If
    End Sub
End Class
