Imports System.Messaging.MessageQueue
Imports System.Configuration
Imports System.Collections
Imports System.Messaging
Imports log4net

Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Imports Cyvorix.Framework.ProgressProxy

Namespace Integration
''' <summary>
''' Sends TransportPackage objects to a message queue as binary-serialised message bodies and reads
''' them back from a separate response queue. The queues and the label come from configuration or
''' from the properties, and must be set before Send or the receive methods are called.
''' </summary>
Public Class MessageQueueTransport
    Implements ITransport
    Implements IDisposable

    Private _Progress As ProgressProxy.ProgressProxy
    ''' <summary>
    ''' Holds the Id of the most recent message sent. It is assigned only after the queue has
    ''' accepted the message, so a failed send leaves the previous Id in place.
    ''' </summary>
    Private _LastSentMessageId As String = String.Empty
    Private _TargetQueue As MessageQueue
    Private _ResponseQueue As MessageQueue
    Private _MessageLabel As String

    Public Const ConfigurationName As String = "MessageQueueTransport"

    Private _loggerNormal As ILog = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Integration.Transport.MSMQ.Normal")
    Private _loggerDebug As ILog = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Integration.Transport.MSMQ.Debug")

    ''' <summary>
    ''' Reads the section whose name is ConfigurationName.
    ''' </summary>
    Public Overridable Sub InitialiseFromConfiguration() Implements ITransport.InitialiseFromConfiguration
        InitialiseFromConfiguration(ConfigurationName)
    End Sub

    ''' <summary>
    ''' Each key that is present overrides the current value. Absent keys, and queue paths given as
    ''' empty strings, leave the existing field untouched, so properties set earlier survive a
    ''' partial section. A MessageLabel key is applied even when its value is empty. The section
    ''' must come back as an IDictionary, or the CType cast throws.
    ''' </summary>
    Public Overridable Sub InitialiseFromConfiguration(ByVal configurationSection As String) Implements ITransport.InitialiseFromConfiguration

        Dim config As System.Collections.IDictionary = CType(System.Configuration.ConfigurationManager.GetSection(configurationSection), System.Collections.IDictionary)
        ' A missing section is read as one with no keys, so every current value is kept.
        If config Is Nothing Then config = New Hashtable

        Dim hasKey As Boolean

        hasKey = config.Contains("MessageLabel")
        If hasKey Then _MessageLabel = CStr(config("MessageLabel"))

        hasKey = config.Contains("TargetQueue") AndAlso CStr(config("TargetQueue")) <> String.Empty
        If hasKey Then _TargetQueue = New MessageQueue(CStr(config("TargetQueue")))

        hasKey = config.Contains("ResponseQueue") AndAlso CStr(config("ResponseQueue")) <> String.Empty
        If hasKey Then _ResponseQueue = New MessageQueue(CStr(config("ResponseQueue")))

    End Sub

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' This object will be cleaned up by the Dispose method.
        ' Therefore, you should call GC.SupressFinalize to
        ' take this object off the finalization queue
        ' and prevent finalization code for this object
        ' from executing a second time.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Both queues are disposed whatever the flag is, so calling with True or False releases the
    ''' same objects.
    ''' </summary>
    Protected Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Release managed components
        End If

        ' Release unmanaged components

        If Not (_TargetQueue Is Nothing) Then
            _TargetQueue.Dispose()
        End If
        If Not (_ResponseQueue Is Nothing) Then
            _ResponseQueue.Dispose()
        End If

    End Sub

#End Region

#Region " ITransport implementation "

    ''' <summary>
    ''' Exposed as Object for the interface. It holds the message Id string, which stays empty until
    ''' the first successful Send.
    ''' </summary>
    Public ReadOnly Property LastTransportId() As Object Implements ITransport.LastTransportId
        Get
            Return _LastSentMessageId
        End Get
    End Property

    Public Property Progress() As ProgressProxy.ProgressProxy Implements ITransport.Progress
        Get
            Return _Progress
        End Get
        Set(ByVal Value As ProgressProxy.ProgressProxy)
            _Progress = Value
        End Set
    End Property

    Public Property TargetQueue() As MessageQueue
        Get
            Return _TargetQueue
        End Get
        Set(ByVal Value As MessageQueue)
            _TargetQueue = Value
        End Set
    End Property

    Public Property ResponseQueue() As MessageQueue
        Get
            Return _ResponseQueue
        End Get
        Set(ByVal Value As MessageQueue)
            _ResponseQueue = Value
        End Set
    End Property

    Public Property MessageLabel() As String
        Get
            Return _MessageLabel
        End Get
        Set(ByVal Value As String)
            _MessageLabel = Value
        End Set
    End Property

    ''' <summary>
    ''' Drains the response queue by calling GetNextObjectFromQueue until it returns Nothing, which
    ''' happens when a zero-wait receive times out. Messages that arrive during the drain are
    ''' included. An empty queue yields an empty array, not Nothing.
    ''' </summary>
    Public Function ReceiveAll() As TransportPackage() Implements ITransport.ReceiveAll

        If _ResponseQueue Is Nothing Then
            Throw New InvalidOperationException("Unable to receive data: the response queue was not set.")
        End If

        _loggerNormal.InfoFormat("Receiving all messages from queue '{0}'.", _ResponseQueue.Path)

        Dim response As TransportPackage
        Dim responses As New ArrayList

        response = GetNextObjectFromQueue()

        Do While Not (response Is Nothing)
            responses.Add(response)
            response = GetNextObjectFromQueue()
        Loop

        _loggerDebug.DebugFormat("Received {0} message(s).", responses.Count)
        Return CType(responses.ToArray(GetType(TransportPackage)), TransportPackage())

    End Function

    Public Function ReceiveNext() As TransportPackage Implements ITransport.ReceiveNext

        If _ResponseQueue Is Nothing Then
            Throw New InvalidOperationException("Unable to receive data: the response queue was not set.")
        End If

        _loggerNormal.InfoFormat("Receiving next message from queue '{0}'.", _ResponseQueue.Path)

        Return GetNextObjectFromQueue()

    End Function

    ''' <summary>
    ''' Waits zero time for a message, so on an empty queue it returns Nothing at once instead of
    ''' blocking. Any other queue error propagates to the caller. The message is removed from the
    ''' queue before its body is deserialised. A body that is not a serialised TransportPackage
    ''' therefore throws, and that message is already gone from the queue.
    ''' </summary>
    Private Function GetNextObjectFromQueue() As TransportPackage

        If _ResponseQueue Is Nothing Then
            Throw New InvalidOperationException("Unable to receive data: the response queue was not set.")
        End If

        Dim resultPackage As TransportPackage
        Dim response As Message
        Try
            response = _ResponseQueue.Receive(TimeSpan.Zero)
        Catch mqe As MessageQueueException When mqe.MessageQueueErrorCode = MessageQueueErrorCode.IOTimeout
            _loggerNormal.InfoFormat("No message received from queue '{0}'.", _ResponseQueue.Path)
            Return Nothing
        End Try

        _loggerDebug.DebugFormat("Received message with Id '{0}', length {1}.", response.Id, response.BodyStream.Length)

        Dim formatter As New BinaryFormatter()
        ' The body is read with BinaryFormatter straight from BodyStream, matching how Send writes
        ' it. Because of this, the message's Formatter setting plays no part in reading.
        resultPackage = CType(formatter.Deserialize(response.BodyStream), TransportPackage)

        Return resultPackage

    End Function

    ''' <summary>
    ''' Wraps a plain object in a TransportPackage, then hands it to the package overload. When a
    ''' response queue is set, its path goes into the package so the receiver can see where replies
    ''' belong.
    ''' </summary>
    Public Sub Send(ByVal data As Object) Implements ITransport.Send

        ' We pack the data so that we can wrap other data along
        If _ResponseQueue Is Nothing Then
            Send(New TransportPackage(data))
        Else
            Send(New TransportPackage(data, _ResponseQueue.Path))
        End If

    End Sub

    Public Sub Send(ByVal data As TransportPackage) Implements ITransport.Send

        If data Is Nothing Then
            Throw New ArgumentNullException("Unable to send data: the data is nothing.")
        End If

        If _TargetQueue Is Nothing Then
            Throw New InvalidOperationException("Unable to send data: the target queue was not set.")
        End If

        _loggerNormal.InfoFormat("Sending object of type {0} via MessageQueueTransport to queue '{1}'.", data.Data.GetType().FullName, _TargetQueue.Path)

        Dim memStream As MemoryStream = New MemoryStream()
        Dim formatter As New BinaryFormatter()

        ' The package is serialised into memory first, and that stream becomes the message body.
        ' The bytes sent are therefore exactly what GetNextObjectFromQueue deserialises on the
        ' other side.
        formatter.Serialize(memStream, data)
        _loggerDebug.DebugFormat("Body size {0}.", memStream.Length.ToString)

        Dim msg As New Message()
        msg.Label = _MessageLabel
        msg.Formatter = New BinaryMessageFormatter()
        ' Tells the receiver, through the message itself, which queue to reply to. It is Nothing
        ' when no response queue is configured.
        msg.ResponseQueue = _ResponseQueue
        ' Recoverable makes MSMQ store the message on disk, so it survives a restart of the queue
        ' service.
        msg.Recoverable = True
        msg.BodyStream = memStream

        _TargetQueue.Send(msg)
        _loggerDebug.DebugFormat("Message id {0}.", msg.Id)

        ' The queue assigns msg.Id when Send completes, which is why it is read only after the
        ' call.
        _LastSentMessageId = msg.Id

    End Sub

    ''' <summary>
    ''' The base version only logs. Overriding classes supply the actual behaviour.
    ''' </summary>
    Public Overridable Sub UpdateDatabaseTransportId() Implements ITransport.UpdateDatabaseTransportId

        ' Make it easy to filter on whether or not UpdateDatabaseTransportId 
        ' has been called, since some child classes will write their own
        ' version of it.
        _loggerDebug.Debug("Calling UpdateDatabaseTransportID() - No op - Override to set some behaviour.")

        ' Default behaviour - do nothing.

    End Sub

#End Region

End Class
End Namespace
