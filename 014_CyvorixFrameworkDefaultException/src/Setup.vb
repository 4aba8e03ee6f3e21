' Hooks Windows Forms thread exceptions and AppDomain unhandled exceptions and sends them to an
' IExceptionHandler type. Each registration first checks the "DefaultExceptionHandler"
' configuration section with ValidateConfiguration and attaches an event only when its Enabled
' value is true. The handler type comes from the section's HandlerType or from the caller.
' Per-thread registrations live in a dictionary keyed by Thread and locked on itself, while the
' AppDomain registration is one shared HandlerInfo. The event callbacks and the public Handle
' overloads all end in the five-argument Handle, which creates a fresh handler by reflection and
' falls back to InternalExceptionHandler if anything there throws.
Imports System.Threading
Imports System.Configuration
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms

Public Class Setup
#Region " Declarations "
    ''' <summary>
    ''' A key here also means ThreadExceptionHandler was attached once for that thread's
    ''' registration, so adding and removing a key always goes together with AddHandler or
    ''' RemoveHandler.
    ''' </summary>
    Private Shared _ThreadHandlerInfo As New Dictionary(Of Thread, HandlerInfo)
    ''' <summary>
    ''' Nothing means no AppDomain registration; once set, AppDomainExceptionHandler is attached to
    ''' UnhandledException, and the public Handle overloads take their handler type from here.
    ''' </summary>
    Private Shared _AppDomainHandlerInfo As HandlerInfo
    ''' <summary>
    ''' Written only by SetApplicationClass and read by the event callbacks and by Handle(ex).
    ''' </summary>
    Private Shared _AppClass As ApplicationClass
#End Region


#Region " Public Methods "
    ''' <summary>
    ''' The first call with a value other than NotSet wins; later calls and any call passing NotSet
    ''' leave the value unchanged.
    ''' </summary>
    Public Shared Sub SetApplicationClass(ByVal appClass As ApplicationClass)
        If _AppClass = ApplicationClass.NotSet AndAlso appClass <> ApplicationClass.NotSet Then
            _AppClass = appClass
        End If
    End Sub

    ''' <summary>
    ''' Uses the HandlerType named in configuration; the Thread choice registers the calling thread
    ''' only, and when Enabled is false nothing is attached and no error is raised.
    ''' </summary>
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand)> _
    Public Shared Sub Register(ByVal handlerType As RegisterWithEventHandler, ByVal flags As DefaultExceptionFlags)
        ' A full fence, so reads of the shared statics in the registration code are not moved
        ' before this call.
        Thread.MemoryBarrier()
        If handlerType = RegisterWithEventHandler.Thread Then
            RegisterForThread(Thread.CurrentThread, flags)
        ElseIf handlerType = RegisterWithEventHandler.AppDomain Then
            RegisterForAppDomain(flags)
        Else
            Throw New ApplicationException("Unexpected application type: " & handlerType.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Same as the other overload, but the caller's type replaces the configured HandlerType; the
    ''' configuration must still be valid and enabled, and a type that does not implement
    ''' IExceptionHandler throws ArgumentException.
    ''' </summary>
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand)> _
    Public Shared Sub Register(ByVal handlerType As RegisterWithEventHandler, ByVal flags As DefaultExceptionFlags, ByVal customHandlerType As Type)
        If handlerType = RegisterWithEventHandler.Thread Then
            RegisterForThread(Thread.CurrentThread, flags, customHandlerType)
        ElseIf handlerType = RegisterWithEventHandler.AppDomain Then
            RegisterForAppDomain(flags, customHandlerType)
        Else
            Throw New ApplicationException("Unexpected application type: " & handlerType.ToString)
        End If
    End Sub



    ''' <summary>
    ''' NotSet returns quietly, and unregistering something that was never registered does nothing;
    ''' the Thread choice affects only the calling thread's entry.
    ''' </summary>
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand)> _
    Public Shared Sub Unregister(ByVal handlerType As RegisterWithEventHandler)
        Thread.MemoryBarrier()
        If handlerType = RegisterWithEventHandler.NotSet Then
            Return
        End If

        If handlerType = RegisterWithEventHandler.Thread Then
            UnregisterThreadHandler(Thread.CurrentThread)
        ElseIf handlerType = RegisterWithEventHandler.AppDomain Then
            UnregisterAppDomainHandler()
        Else
            Throw New ApplicationException("Unexpected application type: " & handlerType.ToString)
        End If
    End Sub



    ''' <summary>
    ''' Every call builds a new handler through Activator.CreateInstance, so the type needs a public
    ''' parameterless constructor, and the handler's ValidateConfiguration runs before its Handle.
    ''' </summary>
    Public Shared Sub Handle(ByVal exception As Exception, ByVal handlerType As Type, ByVal appClass As ApplicationClass, ByVal flags As DefaultExceptionFlags, ByVal handledFrom As RegisterWithEventHandler)
        If exception Is Nothing Then
            Throw New ArgumentNullException("exception")
        End If

        If handlerType Is Nothing Then
            Throw New ArgumentNullException("handlerType")
        End If

        If Not GetType(IExceptionHandler).IsAssignableFrom(handlerType) Then
            Throw New ArgumentException("Exception handler type must implement the IExceptionHandler interface.", "handlerType")
        End If

        Try
            Dim handler As IExceptionHandler
            handler = DirectCast(Activator.CreateInstance(handlerType), IExceptionHandler)
            handler.ValidateConfiguration()
            handler.Handle(exception, appClass, flags, handledFrom)
        Catch ex As Exception
            Dim handler As IExceptionHandler
            handler = DirectCast(Activator.CreateInstance(GetType(InternalExceptionHandler)), IExceptionHandler)
            handler.ValidateConfiguration()

            ' This is true when the caught exception is the same object as the original's
            ' InnerException, so the extra flag tells the internal handler that the failure
            ' carries the original exception.
            If ex Is exception.InnerException Then
                handler.Handle(ex, appClass, DefaultExceptionFlags.HandlingExceptionInExceptionHandler Or DefaultExceptionFlags.InnerExceptionContainsOriginalException, handledFrom)
            Else
                'Handle new exception
                handler.Handle(ex, appClass, DefaultExceptionFlags.HandlingExceptionInExceptionHandler, handledFrom)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the AppDomain registration's handler type, or CyvorixExceptionHandler when nothing
    ''' is registered or no type was stored.
    ''' </summary>
    Public Shared Sub Handle(ByVal ex As Exception, ByVal appClass As ApplicationClass, ByVal flags As DefaultExceptionFlags, ByVal handledFrom As RegisterWithEventHandler)
        ' The caller's appClass, flags and handledFrom are passed on unchanged; only the handler
        ' type comes from the registration, so the registered flags are not used here.
        If _AppDomainHandlerInfo Is Nothing Then
            Handle(ex, GetType(CyvorixExceptionHandler), appClass, flags, handledFrom)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType Is Nothing Then
            Handle(ex, GetType(CyvorixExceptionHandler), appClass, flags, handledFrom)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType IsNot Nothing Then
            Handle(ex, _AppDomainHandlerInfo.HandlerType, appClass, flags, handledFrom)
        End If
    End Sub

    ''' <summary>
    ''' Like the overload above, but handledFrom is always NotSet, even when the registration
    ''' supplies the handler type.
    ''' </summary>
    Public Shared Sub Handle(ByVal ex As Exception, ByVal appClass As ApplicationClass, ByVal flags As DefaultExceptionFlags)
        If _AppDomainHandlerInfo Is Nothing Then
            Handle(ex, GetType(CyvorixExceptionHandler), appClass, flags, RegisterWithEventHandler.NotSet)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType Is Nothing Then
            Handle(ex, GetType(CyvorixExceptionHandler), appClass, flags, RegisterWithEventHandler.NotSet)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType IsNot Nothing Then
            Handle(ex, _AppDomainHandlerInfo.HandlerType, appClass, flags, RegisterWithEventHandler.NotSet)
        End If
    End Sub

    ''' <summary>
    ''' Fills in every argument: appClass is WindowsForms while _AppClass is NotSet, and the flags
    ''' and AppDomain origin come from the registration when there is one. For example, with type T
    ''' and flags F registered and no application class set, this calls Handle(ex, T, WindowsForms,
    ''' F, AppDomain).
    ''' </summary>
    Public Shared Sub Handle(ByVal ex As Exception)
        If _AppDomainHandlerInfo Is Nothing AndAlso _AppClass = ApplicationClass.NotSet Then
            Handle(ex, GetType(CyvorixExceptionHandler), ApplicationClass.WindowsForms, DefaultExceptionFlags.Empty, RegisterWithEventHandler.NotSet)
        ElseIf _AppDomainHandlerInfo Is Nothing AndAlso _AppClass <> ApplicationClass.NotSet Then
            Handle(ex, GetType(CyvorixExceptionHandler), _AppClass, DefaultExceptionFlags.Empty, RegisterWithEventHandler.NotSet)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType Is Nothing AndAlso _AppClass = ApplicationClass.NotSet Then
            Handle(ex, GetType(CyvorixExceptionHandler), ApplicationClass.WindowsForms, _AppDomainHandlerInfo.Flags, RegisterWithEventHandler.AppDomain)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType Is Nothing AndAlso _AppClass <> ApplicationClass.NotSet Then
            Handle(ex, GetType(CyvorixExceptionHandler), _AppClass, _AppDomainHandlerInfo.Flags, RegisterWithEventHandler.AppDomain)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType IsNot Nothing AndAlso _AppClass = ApplicationClass.NotSet Then
            Handle(ex, _AppDomainHandlerInfo.HandlerType, ApplicationClass.WindowsForms, _AppDomainHandlerInfo.Flags, RegisterWithEventHandler.AppDomain)
        ElseIf _AppDomainHandlerInfo IsNot Nothing AndAlso _AppDomainHandlerInfo.HandlerType IsNot Nothing AndAlso _AppClass <> ApplicationClass.NotSet Then
            Handle(ex, _AppDomainHandlerInfo.HandlerType, _AppClass, _AppDomainHandlerInfo.Flags, RegisterWithEventHandler.AppDomain)
        Else
            Handle(ex, GetType(CyvorixExceptionHandler), ApplicationClass.WindowsForms, DefaultExceptionFlags.Empty, RegisterWithEventHandler.NotSet)
        End If
    End Sub
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Looks up the current thread's own registration, so a thread without an entry makes this
    ''' callback throw an ApplicationException that wraps the original exception.
    ''' </summary>
    Private Shared Sub ThreadExceptionHandler(ByVal sender As Object, ByVal eventArgs As ThreadExceptionEventArgs)
        Thread.MemoryBarrier()

        Dim currentThread As Thread = Thread.CurrentThread
        Dim handlerInfo As HandlerInfo = Nothing
        Dim found As Boolean
        ' The lock covers only the lookup; the HandlerInfo it returns is never changed afterward,
        ' so it can be used outside the lock.
        SyncLock _ThreadHandlerInfo
            found = _ThreadHandlerInfo.TryGetValue(currentThread, handlerInfo)
        End SyncLock
        If Not found Then
            Throw New ApplicationException("Unexpected state in ThreadExceptionHandler: handler type for thread named '" & currentThread.Name & "' has not been set.", eventArgs.Exception)
        End If

        ' A failure in the handling chain, including in InternalExceptionHandler, ends up as a
        ' message box instead of leaving this event handler.
        Try
            Handle(eventArgs.Exception, handlerInfo.HandlerType, _AppClass, handlerInfo.Flags, RegisterWithEventHandler.Thread)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Unhandled Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ExceptionObject is typed Object, so a thrown value that is not an Exception is rejected here
    ''' before any handler runs.
    ''' </summary>
    Private Shared Sub AppDomainExceptionHandler(ByVal sender As Object, ByVal eventArgs As UnhandledExceptionEventArgs)
        Thread.MemoryBarrier()

        Dim unhandledException As Exception
        If TypeOf (eventArgs.ExceptionObject) Is Exception Then
            unhandledException = DirectCast(eventArgs.ExceptionObject, Exception)
        Else
            Throw New ApplicationException("Unexpected state in AppDomainExceptionHandler: eventArgs.ExceptionObject is not of type Exception.")
        End If

        ' Registration can be cleared by UnregisterAppDomainHandler after the event fires, so this
        ' check guards the field before it is used.
        If _AppDomainHandlerInfo Is Nothing Then
            Throw New ApplicationException("Unexpected state in AppDomainExceptionHandler: HandlerType is null.", unhandledException)
        End If

        Try
            Handle(unhandledException, _AppDomainHandlerInfo.HandlerType, _AppClass, _AppDomainHandlerInfo.Flags, RegisterWithEventHandler.AppDomain)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Unhandled Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' ValidateConfiguration runs first, so a missing section or key throws before Enabled is read.
    ''' CBool turns a stored string such as "true" into True, and text it cannot convert throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Sub RegisterForThread(ByVal targetThread As Thread, ByVal flags As DefaultExceptionFlags)
        Dim config As IDictionary

        ValidateConfiguration()

        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        If CBool(config.Item("Enabled")) Then
            ' The configured type is resolved only when registration is enabled; the overload it
            ' calls checks the type and rereads the configuration again.
            RegisterForThread(targetThread, flags, GetConfigurationHandlerType)
        End If
    End Sub

    ''' <summary>
    ''' A Nothing type fails the IsAssignableFrom test and throws ArgumentException. A later call
    ''' for a thread already present is ignored, so the first type and flags stay in place.
    ''' </summary>
    Private Shared Sub RegisterForThread(ByVal targetThread As Thread, ByVal flags As DefaultExceptionFlags, ByVal customHandlerType As Type)
        Dim config As IDictionary
        If Not GetType(Cyvorix.Framework.DefaultExceptionHandler.IExceptionHandler).IsAssignableFrom(customHandlerType) Then
            Throw New ArgumentException("Exception handler type must implement the IExceptionHandler interface.", "customHandlerType")
        End If

        ValidateConfiguration()

        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        If CBool(config.Item("Enabled")) Then
            'Only register once per thread.  Also, created the HandlerInfo just once because we store it
            'in a dictionary by thread, so it will be immutable through the life of the thread (we may
            'change that if we start to allow changing flags on the fly).
            SyncLock _ThreadHandlerInfo
                If Not _ThreadHandlerInfo.ContainsKey(targetThread) Then
                    ' Attached once for each new key, which matches the single RemoveHandler in
                    ' UnregisterThreadHandler.
                    AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
                    _ThreadHandlerInfo(targetThread) = New HandlerInfo(customHandlerType, flags)
                End If
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Same order as RegisterForThread: validate, read Enabled, then resolve the configured type
    ''' only when enabled.
    ''' </summary>
    Private Shared Sub RegisterForAppDomain(ByVal flags As DefaultExceptionFlags)
        Dim config As IDictionary

        ValidateConfiguration()

        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        If CBool(config.Item("Enabled")) Then
            RegisterForAppDomain(flags, GetConfigurationHandlerType)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the thread path, a second registration replaces the stored type and flags, while the
    ''' event is attached only when no registration existed yet.
    ''' </summary>
    Private Shared Sub RegisterForAppDomain(ByVal flags As DefaultExceptionFlags, ByVal customHandlerType As Type)
        Dim config As IDictionary
        If Not GetType(Cyvorix.Framework.DefaultExceptionHandler.IExceptionHandler).IsAssignableFrom(customHandlerType) Then
            Throw New ArgumentException("Exception handler type must implement the IExceptionHandler interface.", "customHandlerType")
        End If

        ValidateConfiguration()

        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        If CBool(config.Item("Enabled")) Then
            If _AppDomainHandlerInfo Is Nothing Then AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomainExceptionHandler
            _AppDomainHandlerInfo = New HandlerInfo(customHandlerType, flags)
        End If
    End Sub

    ''' <summary>
    ''' The event is detached only when a registration exists, so repeated calls never remove a
    ''' subscription that was not added.
    ''' </summary>
    Private Shared Sub UnregisterAppDomainHandler()
        ' Clearing the info makes the public Handle overloads fall back to
        ' CyvorixExceptionHandler.
        If _AppDomainHandlerInfo IsNot Nothing Then RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomainExceptionHandler
        _AppDomainHandlerInfo = Nothing
    End Sub

    ''' <summary>
    ''' An unregistered thread is a no-op; otherwise one event subscription and the thread's entry
    ''' are removed together under the lock.
    ''' </summary>
    Private Shared Sub UnregisterThreadHandler(ByVal targetThread As Thread)
        SyncLock _ThreadHandlerInfo
            If _ThreadHandlerInfo.ContainsKey(targetThread) Then
                RemoveHandler Application.ThreadException, AddressOf ThreadExceptionHandler
                _ThreadHandlerInfo.Remove(targetThread)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' throwOnError is True, so a name that cannot be resolved throws instead of returning Nothing,
    ''' and matching is case-sensitive. The HandlerAssembly key is not read here, so the name itself
    ''' must be one Type.GetType can resolve.
    ''' </summary>
    Private Shared Function GetConfigurationHandlerType() As Type
        Dim config As IDictionary
        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        Return Type.GetType(CStr(config.Item("HandlerType")), True, False)
    End Function

    ''' <summary>
    ''' Checks only that the keys exist, in the order Enabled, HandlerType, HandlerAssembly, and
    ''' reports the first one missing; the values themselves are not checked.
    ''' </summary>
    Private Shared Sub ValidateConfiguration()
        Dim config As IDictionary
        config = DirectCast(ConfigurationManager.GetSection("DefaultExceptionHandler"), IDictionary)
        If config Is Nothing Then
            Throw New ConfigurationErrorsException("Unable to load DefaultExceptionHandler configuration tag in app.config.")

        ElseIf config Is Nothing OrElse Not config.Contains("Enabled") Then
            Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'Enabled' key.")
        ElseIf config Is Nothing OrElse Not config.Contains("HandlerType") Then
            Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'HandlerType' key.")
        ElseIf config Is Nothing OrElse Not config.Contains("HandlerAssembly") Then
            Throw New ConfigurationErrorsException("DefaultExceptionHandler missing 'HandlerAssembly' key.")
        End If
    End Sub
#End Region

End Class
