' Exception publisher with Server, Password, Project and Component settings, which
' GetPublisherInstances can fill from property elements by name. Both Publish overloads funnel
' into one private routine, with the two-argument form passing Nothing as the data.
Option Strict On
Option Explicit On 

Imports System.Drawing

Public Class GeminiPublisher
    Implements IExceptionPublisher

    Private _Server As String
    Private _Password As String
    Private _Project As String
    Private _Component As String

    Public Sub New()

    End Sub

    Public Property Server() As String
        Get
            Return _Server
        End Get
        Set(ByVal Value As String)
            _Server = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    Public Property Project() As String
        Get
            Return _Project
        End Get
        Set(ByVal Value As String)
            _Project = Value
        End Set
    End Property

    Public Property Component() As String
        Get
            Return _Component
        End Get
        Set(ByVal Value As String)
            _Component = Value
        End Set
    End Property

    ''' <summary>
    ''' Standard disposable pattern: Dispose() calls the overridable Dispose(Boolean) with True and
    ''' suppresses finalization, so subclasses release their resources in the Boolean overload.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

    End Sub

    Public Overridable Overloads Sub Publish(ByVal ex As Exception, ByVal appState As ApplicationStateLog) Implements IExceptionPublisher.Publish
        PublishInternal(ex, appState, Nothing)
    End Sub

    Public Overridable Overloads Sub Publish(ByVal ex As Exception, ByVal appState As ApplicationStateLog, ByVal data As Object) Implements IExceptionPublisher.Publish
        PublishInternal(ex, appState, data)
    End Sub

    Private Sub PublishInternal(ByVal ex As Exception, ByVal appState As ApplicationStateLog, ByVal data As Object)
        ' The data argument is cast to a Bitmap only when it is one; CyvorixExceptionHandler
        ' passes a screenshot only when screenshots are requested.
        If TypeOf (data) Is Bitmap Then
            Dim i As Bitmap = CType(data, Bitmap)
        End If
    End Sub

End Class
