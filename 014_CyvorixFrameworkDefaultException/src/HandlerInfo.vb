' Holds a handler type and the DefaultExceptionFlags to pass to it, both set only in the
' constructor; Setup keeps one per registered thread and one for the AppDomain.
Option Explicit On
Option Strict On

Friend Class HandlerInfo
    Private _HandlerType As Type
    Private _Flags As DefaultExceptionFlags

    Public Sub New(ByVal handlerType As Type, ByVal flags As DefaultExceptionFlags)
        _HandlerType = handlerType
        _Flags = flags
    End Sub

    Public ReadOnly Property HandlerType() As Type
        Get
            Return _HandlerType
        End Get
    End Property

    Public ReadOnly Property Flags() As DefaultExceptionFlags
        Get
            Return _Flags
        End Get
    End Property
End Class
