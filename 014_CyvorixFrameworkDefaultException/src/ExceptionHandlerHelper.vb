' Shared plumbing for the exception handlers: ending the process, capturing the primary screen,
' and publishing an exception to publishers described in the application's configuration file.
' GetPublishersRootNode finds the ExceptionHandlerPublishers element, and GetPublisherInstances
' turns its children into publisher objects by reflection, setting each one's properties from
' child property elements. Both run on every PublishException call, so publishers are built fresh
' each time and disposed after use.
Option Strict On
Option Explicit On 

Imports System.Xml
Imports System.Drawing
Imports System.Reflection

Public Class ExceptionHandlerHelper

#Region " Painfullness.... "
    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    Private Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
#End Region

    Protected Sub Die(ByVal appType As ApplicationClass)
        ' Windows Forms apps are first asked to close their forms and pump pending messages. Every
        ' branch then calls Environment.Exit(1), so the process always exits with code 1.
        If appType = appType.WindowsForms Then
            System.Windows.Forms.Application.Exit()
            System.Windows.Forms.Application.DoEvents()
            Environment.Exit(1)
        ElseIf appType = ApplicationClass.Console OrElse appType = ApplicationClass.WindowsService Then
            Environment.Exit(1)
        Else
            Environment.Exit(1)
        End If
    End Sub

    Protected Function GetScreenshot() As Bitmap
        Return GetScreenshotInternal()
    End Function

    Private Function GetScreenshotInternal() As Bitmap
        Dim bounds As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        ' The bitmap spans from the origin to the primary screen's right and bottom edges, so it
        ' covers the whole primary screen when its bounds start at 0,0.
        Dim bitmap As New Bitmap(bounds.Right, bounds.Bottom)
        Dim g As Graphics = Graphics.FromImage(bitmap)
        Try
            ' Copied through GDI+, which Mono's System.Drawing also provides; user32's GetDC does
            ' not exist there.
            g.CopyFromScreen(0, 0, 0, 0, New Size(bounds.Right, bounds.Bottom))
        Finally
            g.Dispose()
        End Try
        Return bitmap
    End Function

    ''' <summary>
    ''' Returns the entry assembly, or the assembly that called this method when there is no entry
    ''' assembly.
    ''' </summary>
    Public Shared Function GetRootAssembly() As System.Reflection.Assembly
        If System.Reflection.Assembly.GetEntryAssembly Is Nothing Then
            Return System.Reflection.Assembly.GetCallingAssembly
        Else
            Return System.Reflection.Assembly.GetEntryAssembly
        End If
    End Function

    Protected Sub PublishException(ByVal ex As Exception, ByVal appState As ApplicationStateLog)
        PublishException(ex, appState, Nothing)
    End Sub

    ''' <summary>
    ''' Publishers run in configuration order, and each is disposed in Finally after its attempt. If
    ''' one throws, the ones not yet reached are disposed and the exception is rethrown. For
    ''' example, with three publishers where the second fails: the first was disposed after
    ''' succeeding, the third is disposed in Catch, the second in Finally, and the error reaches the
    ''' caller.
    ''' </summary>
    Protected Sub PublishException(ByVal ex As Exception, ByVal appState As ApplicationStateLog, ByVal data As Object)
        Dim publishers As IList = GetPublisherInstances(GetPublishersRootNode)
        For i As Integer = 0 To publishers.Count - 1
            Dim Publisher As IExceptionPublisher = CType(publishers(i), IExceptionPublisher)
            Try
                Publisher.Publish(ex, appState, data)
            Catch
                For j As Integer = i + 1 To publishers.Count - 1
                    CType(publishers(j), IExceptionPublisher).Dispose()
                Next
                Throw
            Finally
                Publisher.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds every configured publisher only so that configuration errors surface early. The
    ''' instances are then disposed.
    ''' </summary>
    Protected Sub TestPublisherConfiguration()
        For Each Publisher As IExceptionPublisher In GetPublisherInstances(GetPublishersRootNode)
            Publisher.Dispose()
        Next
    End Sub

    Protected Function GetPublishersRootNode() As XmlNode
        Dim d As XmlDocument = New XmlDocument
        ' No configuration file means no publishers, because returning Nothing makes
        ' GetPublisherInstances return an empty list.
        If Not System.IO.File.Exists(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile) Then Return Nothing
        d.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)

        Dim root As XmlNode = d.GetElementsByTagName("configuration").Item(0)

        For Each child As XmlNode In root
            ' The element is matched case-insensitively here, but GetPublisherInstances accepts
            ' only the exact name 'ExceptionHandlerPublishers' and throws ArgumentException for
            ' any other casing.
            If child.Name.ToLower() = "exceptionhandlerpublishers" Then Return child
        Next

        Return Nothing
    End Function

    Protected Function GetPublisherInstances(ByVal rootNode As XmlNode) As IList
        If rootNode Is Nothing Then Return New ArrayList
        If rootNode.Name <> "ExceptionHandlerPublishers" Then Throw New ArgumentException("Unexpected XML Node name '" & rootNode.Name & "', the XML node name for publishers must be 'ExceptionHandlerPublishers'.")

        Dim result As New ArrayList

        For Each publisherNode As XmlNode In rootNode.ChildNodes
            If publisherNode.NodeType = XmlNodeType.Element AndAlso publisherNode.Name.ToLower = "publisher" Then
                ' The type attribute is resolved with throwOnError True and case-sensitive
                ' matching. The type also needs a public parameterless constructor for
                ' Activator.CreateInstance.
                Dim publisherType As Type = Type.GetType(publisherNode.Attributes("type").Value, True, False)
                Dim publisher As IExceptionPublisher = CType(Activator.CreateInstance(publisherType), IExceptionPublisher)
                For Each propertyNode As XmlNode In publisherNode.ChildNodes
                    If propertyNode.NodeType = XmlNodeType.Element AndAlso propertyNode.Name.ToLower = "property" Then
                        ' Property names match public instance properties, ignoring case, and the
                        ' string value is converted with Convert.ChangeType. For example,
                        ' name='server' value='x' sets Server to 'x'.
                        Dim propertyInfo As PropertyInfo = publisherType.GetProperty(propertyNode.Attributes("name").Value, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.IgnoreCase)
                        Dim value As Object = CType(System.Convert.ChangeType(propertyNode.Attributes("value").Value, propertyInfo.PropertyType), Object)
                        propertyInfo.SetValue(publisher, value, Nothing)
                    ElseIf propertyNode.NodeType = XmlNodeType.Comment Then
                        'Ignore
                    Else
                        ' Comments are skipped, but any other child node, such as a differently
                        ' named element, aborts the whole load with an ApplicationException.
                        Throw New ApplicationException("Unexpected property node: '" & publisherNode.Name & "." & propertyNode.Name & "'")
                    End If
                Next
                result.Add(publisher)
            ElseIf publisherNode.NodeType = XmlNodeType.Comment Then
                'Ignore
            Else
                Throw New ApplicationException("Unexpected publisher node: '" & publisherNode.Name & "'")
            End If
        Next

        Return result
    End Function

End Class
