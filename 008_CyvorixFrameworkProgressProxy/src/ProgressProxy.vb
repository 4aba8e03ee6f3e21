Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Class which defines progress status data and presentation.
''' </summary>
<Guid("D92CC8F6-A16B-45b5-A544-420F18316DC6")> _
Public Class BoundedProgressStatus
    Inherits ProgressStatusBase

    ''' <summary>
    ''' 0 (zero). This member is constant.
    ''' </summary>
    Public Const DefaultFirst As Integer = 0

    ''' <summary>
    ''' 100 (one hundred). This member is constant.
    ''' </summary>
    Public Const DefaultLast As Integer = 100

    ''' <summary>
    ''' 1 (one). This member is constant.
    ''' </summary>
    Public Const DefaultStepAmount As Integer = 1

    ''' <summary>
    ''' 1 (one). This member is constant.
    ''' </summary>
    Public Const DefaultUpdateFrequency As Integer = 1

    ''' <summary>
    ''' String.Empty. This member is constant.
    ''' </summary>
    Public Const DefaultStatus As String = ""

    ''' <summary>
    ''' Defines a new bounded progress status with the specified proxy and name, and 
    ''' default settings for the first, last, StepAmount, and update frequency properties.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.
    ''' </param>
    Public Sub New(ByVal proxy As ProgressProxy, ByVal name As String)
        MyBase.New( _
          proxy, _
          DefaultLast, _
          name, _
          DefaultFirst, _
          DefaultStepAmount, _
          DefaultUpdateFrequency _
        )
    End Sub

    ''' <summary>
    ''' Defines a new bounded progress status with the specified proxy, last value, and name, and 
    ''' default settings for the first, StepAmount, and update frequency properties.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="last">The last value, inclusive, which this status can represent.</param>
    Public Sub New(ByVal proxy As ProgressProxy, ByVal name As String, ByVal last As Integer)
        MyBase.New( _
          proxy, _
          last, _
          name, _
          DefaultFirst, _
          DefaultStepAmount, _
          DefaultUpdateFrequency _
        )
    End Sub

    ''' <summary>
    ''' Defines a new bounded progress status with the specified proxy, last value, first value,
    '''  and name, and default settings for the StepAmount and update frequency properties.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="last">The last value, inclusive, which this status can represent.</param>
    ''' <param name="first">The first value, inclusive, which this status can represent.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String, _
        ByVal last As Integer, _
        ByVal first As Integer)
        MyBase.New( _
          proxy, _
          last, _
          name, _
          first, _
          DefaultStepAmount, _
          DefaultUpdateFrequency _
        )
    End Sub

    ''' <summary>
    ''' Defines a new bounded progress status with the specified proxy, last value, first value,
    '''  and name, sets the StepAmount, and the default setting for the update frequency properties.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="last">The last value, inclusive, which this status can represent.</param>
    ''' <param name="first">The first value, inclusive, which this status can represent.</param>
    ''' <param name="stepAmount">The amount by which the `Current` value will be 
    ''' incremented when `Step or StepMany` is called.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String, _
        ByVal last As Integer, _
        ByVal first As Integer, _
        ByVal stepAmount As Integer)
        MyBase.New( _
          proxy, _
          last, _
          name, _
          first, _
          stepAmount, _
          DefaultUpdateFrequency _
        )
    End Sub

    ''' <summary>
    ''' Defines a new bounded progress status with the specified proxy and last value, sets the name,
    '''  start, StepAmount, and update frequency properties.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="last">The last value, inclusive, which this status can represent.</param>
    ''' <param name="first">The first value, inclusive, which this status can represent.</param>
    ''' <param name="stepAmount">The amount by which the `Current` value will be 
    ''' incremented when `Step or StepMany` is called.</param>
    ''' <param name="updateFrequency">The frequency by which `WillRaiseEvent` will evaluate to True.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String, _
        ByVal last As Integer, _
        ByVal first As Integer, _
        ByVal stepAmount As Integer, _
        ByVal updateFrequency As Integer)
        ' The base constructor takes last before name, so the arguments are reordered here.
        ' The public order of this class is name, last, first.
        MyBase.New( _
          proxy, _
          last, _
          name, _
          first, _
          stepAmount, _
          updateFrequency _
        )
    End Sub

    Public Overrides ReadOnly Property CurrentEventArgs() As Cyvorix.Framework.ProgressProxy.ProgressUpdateEventArgs
        Get
            ' The status text is formatted anew on every call, so it reflects Current at the
            ' moment the event is raised.
            Return New ProgressUpdateEventArgs( _
              Me.First, _
              Me.Last, _
              Me.Current, _
              Me.ReplaceStatusPropertyStrings(Me.Status), _
              Me.Name _
            )
        End Get
    End Property

    Public Overrides ReadOnly Property FinalEventArgs() As Cyvorix.Framework.ProgressProxy.ProgressUpdateEventArgs
        Get
            ' Current is reported as Last however far the status actually got, but the status
            ' text is still formatted from the real Current. With Current 40 and Last 100, the
            ' arguments carry 100 while "{Current}" in the text renders as 40.
            Return New ProgressUpdateEventArgs( _
              Me.First, _
              Me.Last, _
              Me.Last, _
              Me.ReplaceStatusPropertyStrings(Me.Status), _
              Me.Name _
            )
        End Get
    End Property

    Public Overrides Sub [Step]()
        ' Step always uses the StepAmount fixed at construction.
        Me.StepMany(Me.StepAmount)
    End Sub

    Public Overrides Sub StepMany(ByVal amount As Integer)
        ' The whole step is accepted or rejected. There is no clamping to First or Last, and a
        ' rejected step leaves Current unchanged. Negative amounts are allowed as long as the
        ' result stays at or above First. For example, with First 0, Last 100 and Current 95,
        ' StepMany(10) throws while StepMany(5) moves Current to 100.
        If (Me._Current + amount >= Me.First AndAlso Me._Current + amount <= Me.Last) Then
            ' Current is changed before the proxy is told. If Update then throws, because this
            ' status is not on top of the proxy stack or was never registered, the new value
            ' is kept anyway.
            Me._Current = Me._Current + amount
            If Not (Me._Proxy Is Nothing) Then
                ' This is the non-forced Update, so listeners hear about the step only when
                ' WillRaiseEvent is True for the new Current.
                Me._Proxy.Update(CType(Me, IProgressStatus))
            End If
        Else
            Throw New InvalidOperationException( _
              "Unable to StepMany: the specified step of " & _
              amount.ToString & _
              " is outside the allowable range of " & _
              Me.First.ToString & _
              " to " & _
              Me.Last.ToString & _
              " inclusive." _
            )
        End If
    End Sub

    Public Overrides ReadOnly Property WillRaiseEvent() As Boolean
        Get
            ' The test uses the absolute value of Current, not the distance travelled from
            ' First. With First 5, step 1 and frequency 10, events fire at 10, 20 and 30,
            ' never at 15 or 25. With First 0, step 3 and frequency 10, Current runs 3, 6, 9,
            ' 12 and the first event fires at 30. A zero UpdateFrequency makes Mod throw
            ' DivideByZeroException.
            If (Me._Current Mod Me.UpdateFrequency = 0) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

End Class

''' <summary>
''' Registration Class to register and unregister ProgressProxy.
''' </summary>
<RunInstaller(True)> _
Public Class ComRegister
    Inherits System.Configuration.Install.Installer

    Public Overrides Sub Install(ByVal savedState As System.Collections.IDictionary)
        MyBase.Install(savedState)
    End Sub

    ''' <summary>
    ''' There is nothing to undo here because COM registration only happens in Commit.
    ''' </summary>
    Public Overrides Sub Rollback(ByVal savedState As System.Collections.IDictionary)
        MyBase.Rollback(savedState)
    End Sub

    ''' <summary>
    ''' Registration runs in Commit rather than Install. It therefore happens only after every
    ''' installer has succeeded, and a rolled-back install leaves no COM entries behind.
    ''' </summary>
    Public Overrides Sub Commit(ByVal savedState As System.Collections.IDictionary)
        MyBase.Commit(savedState)

        'Get the image of the assembly
        Dim DllAssembly As Assembly = Assembly.GetExecutingAssembly
        'Register this assembly for COM
        Dim Registrar As RegistrationServices = New RegistrationServices
        'Go thou, and register me as a COM component: True = RegisterSucceded
        Registrar.RegisterAssembly(DllAssembly, AssemblyRegistrationFlags.SetCodeBase)

    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        ' This removes the COM registration for the same assembly that Commit registered.
        MyBase.Uninstall(savedState)

        'Get the image of the assembly
        Dim DllAssembly As Assembly = Assembly.GetExecutingAssembly
        'Unregister this assembly for COM
        Dim Registrar As RegistrationServices = New RegistrationServices
        'Go thou, and unregister me as a COM component: True = UnregisterSucceded
        Registrar.UnregisterAssembly(DllAssembly)

    End Sub

End Class

''' <summary>
''' Class to manage the progress of the application.
''' </summary>
<Guid("12B0C181-BDEB-4198-B0DE-49731345A4A1")> _
Public Class ProgressProxy
    ''' <summary>
    ''' The top of this stack is the innermost active status. Its depth is exposed as
    ''' ProgressStatusCount.
    ''' </summary>
    Private _ProgressStack As New System.Collections.Stack

    ''' <summary>
    ''' Determines if the specified status has been previously registered, 
    ''' but not yet unregistered by calling Complete.
    ''' </summary>
    ''' <param name="status">The status in question.</param>
    ''' <returns>True if the status is registered, false otherwise.</returns>
    Public Function IsRegistered(ByVal status As IProgressStatus) As Boolean
        If (status Is Nothing) Then
            Throw New ArgumentNullException("status")
        End If
        ' Contains compares with Equals, which for the classes shown is reference equality.
        Return _ProgressStack.Contains(status)
    End Function

    Public Sub Register(ByVal status As IProgressStatus)
        ' A status can be on the stack only once, so registering it again before Complete
        ' throws. After Complete it may be registered again.
        If Not _ProgressStack.Contains(status) Then
            ' The new status becomes the top of the stack. Until it is completed, it is the
            ' only status that can be updated or completed.
            _ProgressStack.Push(status)
            ' Listeners get an immediate event with the starting values, whatever
            ' WillRaiseEvent says.
            RaiseEvent ProgressUpdate(Me, status.CurrentEventArgs)
        Else
            Throw New InvalidOperationException( _
              "Unable to Register() new progress: the specified progress " & _
              "status is already in the ProgressProxy stack." _
            )
        End If
    End Sub

    Public Sub Update(ByVal status As IProgressStatus, ByVal force As Boolean)
        ' An empty stack throws rather than ignoring the call. This also applies to StepMany
        ' on a status whose proxy has nothing registered.
        If (_ProgressStack.Count = 0) Then
            Throw New InvalidOperationException( _
              "Unable to Update progress: no progress status instances have been " & _
              "registered, you must call Register() before calling Update()." _
            )
        End If
        ' Only the status on top of the stack, the most recently registered one not yet
        ' completed, may report progress. Identity is checked with Is, so an equal but
        ' distinct instance is not accepted here.
        If _ProgressStack.Peek Is status Then
            ' A forced update, as used by the Status setter, bypasses WillRaiseEvent so that a
            ' text change is always shown.
            If force Then
                RaiseEvent ProgressUpdate(Me, status.CurrentEventArgs)
            ElseIf status.WillRaiseEvent Then
                RaiseEvent ProgressUpdate(Me, status.CurrentEventArgs)
            End If
        Else
            ' Contains is used only to pick the error message: a status buried under a nested
            ' one versus a status that was never registered.
            If _ProgressStack.Contains(status) Then
                Throw New InvalidOperationException( _
                  "Unable to Update progress: the specified progress status " & _
                  "is not the current status." _
                )
            Else
                Throw New InvalidOperationException( _
                  "Unable to Update progress: the specified progress status " & _
                  "has not been registered, you must call Register() before calling Update()." _
                )
            End If
        End If
    End Sub

    Public Sub Update(ByVal status As IProgressStatus)
        Me.Update(status, False)
    End Sub

    Public Sub Complete(ByVal status As IProgressStatus)
        If (_ProgressStack.Count = 0) Then
            Throw New InvalidOperationException( _
              "Unable to Update progress: no progress status instances have been " & _
              "registered, you must call Register() before calling Update()." _
            )
        End If
        ' Statuses must be completed in the reverse order of registration. Completing an outer
        ' status while an inner one is still open throws.
        If (_ProgressStack.Peek Is status) Then
            ' The status is popped before the event is raised. Handlers therefore already see
            ' the reduced ProgressStatusCount, and IsRegistered returns False for this status.
            ' The event carries FinalEventArgs, not CurrentEventArgs.
            _ProgressStack.Pop()
            RaiseEvent ProgressUpdate(Me, status.FinalEventArgs)
        Else
            If (_ProgressStack.Contains(status)) Then
                Throw New InvalidOperationException( _
                  "Unable to Complete progress: the specified progress status " & _
                  "is not the current status." _
                )
            Else
                Throw New InvalidOperationException( _
                  "Unable to Complete progress: the specified progress status " & _
                  "has not been registered, you must call Register() before calling Complete()." _
                )
            End If
        End If
    End Sub

    Public Event ProgressUpdate As ProgressUpdateDelegate

    ''' <summary>
    ''' This is the nesting depth of statuses that are registered but not yet completed.
    ''' </summary>
    Public ReadOnly Property ProgressStatusCount() As Integer
        Get
            Return _ProgressStack.Count
        End Get
    End Property

End Class

''' <summary>
''' This is an immutable snapshot taken when the event is raised, and Status already has its
''' placeholders replaced. It does not derive from EventArgs.
''' </summary>
Public Class ProgressUpdateEventArgs
    Private _First, _Last, _Current As Integer
    Private _Status, _ProgressName As String

    Public ReadOnly Property First() As Integer
        Get
            Return _First
        End Get
    End Property

    Public ReadOnly Property Last() As Integer
        Get
            Return _Last
        End Get
    End Property

    Public ReadOnly Property Current() As Integer
        Get
            Return _Current
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return _Status
        End Get
    End Property

    Public ReadOnly Property ProgressName() As String
        Get
            Return _ProgressName
        End Get
    End Property

    Public Sub New( _
        ByVal first As Integer, _
        ByVal last As Integer, _
        ByVal current As Integer, _
        ByVal status As String, _
        ByVal progressName As String)
        _First = first
        _Last = last
        _Current = current
        _Status = status
        _ProgressName = progressName
    End Sub
End Class

''' <summary>
''' Base class for progress status implementations.
''' </summary>
Public MustInherit Class ProgressStatusBase
    Implements IProgressStatus

    ''' <summary>
    ''' This may be Nothing. StepMany and the Status setter then change values without raising
    ''' events.
    ''' </summary>
    Protected _Proxy As ProgressProxy
    Private _First As Integer = 0
    Private _Last As Integer = 100
    Private _Step As Integer = 1
    Private _UpdateFrequency As Integer = 1

    ''' <summary>
    ''' This is protected so derived classes can move Current in StepMany. Any write here
    ''' bypasses the range check done there.
    ''' </summary>
    Protected _Current As Integer = 0
    Private _Name As String = String.Empty
    Private _Status As String = String.Empty

    Public MustOverride ReadOnly Property WillRaiseEvent() As Boolean Implements IProgressStatus.WillRaiseEvent

    Public MustOverride ReadOnly Property CurrentEventArgs() As ProgressUpdateEventArgs Implements IProgressStatus.CurrentEventArgs

    Public MustOverride ReadOnly Property FinalEventArgs() As ProgressUpdateEventArgs Implements IProgressStatus.FinalEventArgs

    Public MustOverride Sub [Step]() Implements IProgressStatus.Step

    Public MustOverride Sub StepMany(ByVal amount As Integer) Implements IProgressStatus.StepMany

    ''' <summary>
    ''' Uses class defaults.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    Public Sub New(ByVal proxy As ProgressProxy)
        _Proxy = proxy
    End Sub

    ''' <summary>
    ''' Sets the last amount of the progress bar.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    ''' <param name="last">The last amount of the progress bar.</param>
    Public Sub New(ByVal proxy As ProgressProxy, ByVal last As Integer)
        _Proxy = proxy
        _Last = last
    End Sub

    ''' <summary>
    ''' Sets the last amount and the name.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    ''' <param name="last">The last amount of the progress bar.</param>
    ''' <param name="name">The name of the progress bar.</param>
    Public Sub New( _
      ByVal proxy As ProgressProxy, _
      ByVal last As Integer, _
      ByVal name As String _
    )
        _Proxy = proxy
        _Last = last
        _Name = name
    End Sub

    ''' <summary>
    ''' Sets the last amount, the name and the first amount of the progress bar.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    ''' <param name="last">The last amount of the progress bar.</param>
    ''' <param name="name">The name of the progress bar.</param>
    ''' <param name="first">The first amount of the progress bar.</param>
    Public Sub New( _
      ByVal proxy As ProgressProxy, _
      ByVal last As Integer, _
      ByVal name As String, _
      ByVal first As Integer)
        _Proxy = proxy
        _Last = last
        _First = first
        ' Current starts at First. Constructors that take no first value leave both at zero.
        _Current = first
        _Name = name
    End Sub

    ''' <summary>
    ''' Sets the last amount, the name, the first amount and the step amount of the progress bar.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    ''' <param name="last">The last amount of the progress bar.</param>
    ''' <param name="name">The name of the progress bar.</param>
    ''' <param name="first">The first amount of the progress bar.</param>
    ''' <param name="stepAmount">The step amount of the progress bar.</param>
    Public Sub New( _
      ByVal proxy As ProgressProxy, _
      ByVal last As Integer, _
      ByVal name As String, _
      ByVal first As Integer, _
      ByVal stepAmount As Integer)
        _Proxy = proxy
        _Last = last
        _First = first
        _Current = first
        _Step = stepAmount
        _Name = name
    End Sub

    ''' <summary>
    ''' Sets the last amount, the name, the first amount and the step amount of the progress bar
    '''  and the update frequency.
    ''' </summary>
    ''' <param name="proxy">The reference to the progress proxy.</param>
    ''' <param name="last">The last amount of the progress bar.</param>
    ''' <param name="name">The name of the progress bar.</param>
    ''' <param name="first">The first amount of the progress bar.</param>
    ''' <param name="stepAmount">The step amount of the progress bar.</param>
    ''' <param name="updateFrequency">The update frequency of the progress bar.</param>
    Public Sub New( _
      ByVal proxy As ProgressProxy, _
      ByVal last As Integer, _
      ByVal name As String, _
      ByVal first As Integer, _
      ByVal stepAmount As Integer, _
      ByVal updateFrequency As Integer)
        _Proxy = proxy
        _Last = last
        _First = first
        _Current = first
        _Step = stepAmount
        _UpdateFrequency = updateFrequency
        _Name = name
    End Sub

    ''' <summary>
    ''' Gets the First property.
    ''' </summary>
    ''' <value>The value of the First property.</value>
    ''' <returns>The value of the First property.</returns>
    Public ReadOnly Property First() As Integer Implements IProgressStatus.First
        Get
            Return _First
        End Get
    End Property

    ''' <summary>
    ''' Gets the Last property.
    ''' </summary>
    ''' <value>The value of the Last property.</value>
    ''' <returns>The value of the Last property.</returns>
    Public ReadOnly Property Last() As Integer Implements IProgressStatus.Last
        Get
            Return _Last
        End Get
    End Property

    ''' <summary>
    ''' Gets the StepAmount property.
    ''' </summary>
    ''' <value>The value of the StepAmount property.</value>
    ''' <returns>The value of the StepAmount property.</returns>
    Public ReadOnly Property StepAmount() As Integer Implements IProgressStatus.StepAmount
        Get
            Return _Step
        End Get
    End Property

    ''' <summary>
    ''' Gets the UpdateFrequency property.
    ''' </summary>
    ''' <value>The value of the UpdateFrequency property.</value>
    ''' <returns>The value of the UpdateFrequency property.</returns>
    Public ReadOnly Property UpdateFrequency() As Integer Implements IProgressStatus.UpdateFrequency
        Get
            Return _UpdateFrequency
        End Get
    End Property

    ''' <summary>
    ''' Gets the Current property.
    ''' </summary>
    ''' <value>The value of the Current property.</value>
    ''' <returns>The value of the Current property.</returns>
    Public ReadOnly Property Current() As Integer Implements IProgressStatus.Current
        Get
            Return _Current
        End Get
    End Property

    ''' <summary>
    ''' Gets the Name property.
    ''' </summary>
    ''' <value>The value of the Name property.</value>
    ''' <returns>The value of the Name property.</returns>
    Public ReadOnly Property Name() As String Implements IProgressStatus.Name
        Get
            Return _Name
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Status property.
    ''' </summary>
    ''' <value>The value of the Status property.</value>
    ''' <returns>The value of the Status property.</returns>
    Public Property Status() As String Implements IProgressStatus.Status
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then
                Throw New ArgumentNullException("value")
            Else
                ' The text is stored before the proxy is notified. If Update throws because
                ' another status was registered on top of this one, the new text is kept
                ' anyway.
                _Status = value
                ' A status with no proxy, or one not yet registered, only stores the text and
                ' raises no event.
                If Not (_Proxy Is Nothing) Then
                    If _Proxy.IsRegistered(Me) Then
                        ' The update is forced so that a text change reaches listeners even
                        ' when Current is not a multiple of UpdateFrequency.
                        _Proxy.Update(Me, True)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This function replaces `{Current}, {CurrentPlusOne}, {First}, {FirstPlusOne},
    '''    {Last} {LastPlusOne}, {StepAmount}, AND {UpdateFrequency}' exist in the string, 
    ''' with the related property values.
    ''' </summary>
    ''' <param name="status">The status string which needs to be changed.</param>
    ''' <returns>The changed status string.</returns>
    ''' <remarks>{LastPlusOne} in case of last being maximum integer is computed as a Long.</remarks>
    Protected Function ReplaceStatusPropertyStrings(ByVal status As String) As String
        ' Text without any brace is returned untouched and skips the StringBuilder. Status is
        ' never Nothing here because the setter rejects it and the field starts as
        ' String.Empty.
        If (status.IndexOfAny(New Char() {"{"c, "}"c}) = -1) Then
            Return status
        Else
            Dim sb As New System.Text.StringBuilder(status)
            ' Each placeholder includes its closing brace, so "{Current}" never matches inside
            ' "{CurrentPlusOne}". The order of these replacements therefore does not change
            ' the result. Unknown placeholders stay in the text as they are.
            sb.Replace("{Current}", _Current.ToString)
            sb.Replace("{CurrentPlusOne}", (_Current + 1).ToString)
            sb.Replace("{First}", _First.ToString)
            sb.Replace("{FirstPlusOne}", (_First + 1).ToString)
            sb.Replace("{Last}", _Last.ToString)
            ' Int32.MaxValue plus one does not fit in an Integer, so that case is widened to
            ' Long first. An unbounded status always takes the Long branch and renders
            ' 2147483648.
            If _Last <> System.Int32.MaxValue Then
                sb.Replace("{LastPlusOne}", (_Last + 1).ToString)
            Else
                sb.Replace("{LastPlusOne}", (_Last + 1L).ToString)
            End If
            sb.Replace("{StepAmount}", _Step.ToString)
            sb.Replace("{UpdateFrequency}", _UpdateFrequency.ToString)
            Return sb.ToString
        End If
    End Function

End Class

''' <summary>
''' Class which defines progress status data and presentation for unbounded, unknown progress.
''' </summary>
<Guid("64BEAC01-3312-4e81-A13F-66FE2BA98F88")> _
Public Class UnboundedProgressStatus
    Inherits ProgressStatusBase

    ''' <summary>
    ''' 0 (zero). This member is constant.
    ''' </summary>
    Public Const DefaultFirst As Integer = 0

    ''' <summary>
    ''' Int32.MaxValue. This member is constant.
    ''' </summary>
    Public Const DefaultLast As Integer = Int32.MaxValue

    ''' <summary>
    ''' 1 (one). This member is constant.
    ''' </summary>
    Public Const DefaultStepAmount As Integer = 1

    ''' <summary>
    ''' 10 (ten). This member is constant.
    ''' </summary>
    Public Const DefaultUpdateFrequency As Integer = 10

    ''' <summary>
    ''' String.Empty. This member is constant.
    ''' </summary>
    Public Const DefaultStatus As String = ""

    ''' <summary>
    ''' Initializes a new instance of the UnboundedProgressStatus class using the default 
    ''' values for update frequency, step amount, and status.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String)
        ' An unbounded status spans 0 to Int32.MaxValue with an update every 10 steps by
        ' default.
        MyBase.New( _
          proxy, _
          DefaultLast, _
          name, _
          DefaultFirst, _
          DefaultStepAmount, _
          DefaultUpdateFrequency)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the UnboundedProgressStatus class with the specified update frequency,
    ''' and default values for step amount and status.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="updateFrequency">The number of iterations which pass between each time 
    ''' WillRaiseEvent is True.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String, _
        ByVal updateFrequency As Integer)
        MyBase.New( _
          proxy, _
          DefaultLast, _
          name, _
          DefaultFirst, _
          DefaultStepAmount, _
          updateFrequency _
        )
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the UnboundedProgressStatus class with the specified update frequency
    ''' and step amount, and default value for status.
    ''' </summary>
    ''' <param name="proxy">A reference to the ProgressProxy to which the new status is bound.</param>
    ''' <param name="name">The synopsis for this status instance.</param>
    ''' <param name="updateFrequency">The number of iterations which pass between each time 
    ''' WillRaiseEvent is True.</param>
    ''' <param name="stepAmount">The amount by which the `Current` value will be 
    ''' incremented when `Step or StepMany` is called.</param>
    Public Sub New( _
        ByVal proxy As ProgressProxy, _
        ByVal name As String, _
        ByVal updateFrequency As Integer, _
        ByVal stepAmount As Integer)
        ' This class takes updateFrequency before stepAmount, which is the reverse of the
        ' bounded status. The range is always 0 to Int32.MaxValue.
        MyBase.New( _
          proxy, _
          DefaultLast, _
          name, _
          DefaultFirst, _
          stepAmount, _
          updateFrequency _
        )
    End Sub

    Public Overrides ReadOnly Property CurrentEventArgs() As Cyvorix.Framework.ProgressProxy.ProgressUpdateEventArgs
        Get
            Return New ProgressUpdateEventArgs( _
              Me.First, _
              Me.Last, _
              Me.Current, _
              Me.ReplaceStatusPropertyStrings(Me.Status), _
              Me.Name _
            )
        End Get
    End Property

    Public Overrides ReadOnly Property FinalEventArgs() As Cyvorix.Framework.ProgressProxy.ProgressUpdateEventArgs
        Get
            ' For an unbounded status this reports Int32.MaxValue as Current, and
            ' "{LastPlusOne}" in the text renders as 2147483648.
            Return New ProgressUpdateEventArgs( _
              Me.First, _
              Me.Last, _
              Me.Last, _
              Me.ReplaceStatusPropertyStrings(Me.Status), _
              Me.Name _
            )
        End Get
    End Property

    Public Overrides Sub [Step]()
        Me.StepMany(Me.StepAmount)
    End Sub

    Public Overrides Sub StepMany(ByVal amount As Integer)
        ' This uses the same accept-or-reject rule as the bounded status, with Last fixed at
        ' Int32.MaxValue.
        If (Me._Current + amount >= Me.First AndAlso Me._Current + amount <= Me.Last) Then
            Me._Current = Me._Current + amount
            If Not (Me._Proxy Is Nothing) Then
                Me._Proxy.Update(CType(Me, IProgressStatus))
            End If
        Else
            Throw New InvalidOperationException( _
              "Unable to StepMany: the specified step of " & _
              amount.ToString & _
              " is outside the allowable range of " & _
              Me.First.ToString & _
              " to " & _
              Me.Last.ToString & _
              " inclusive." _
            )
        End If
    End Sub

    Public Overrides ReadOnly Property WillRaiseEvent() As Boolean
        Get
            ' This is the same rule as in the bounded status. With the default frequency of 10
            ' and step 1, events fire when Current reaches 10, 20, 30 and so on. A zero
            ' UpdateFrequency makes Mod throw DivideByZeroException.
            If (Me._Current Mod Me.UpdateFrequency = 0) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

End Class

''' <summary>
''' Defines an interface which should enable consumers to poll the status of progress in this
''' application using COM Interop.
''' </summary>
Public Interface IProgressStatus

    ''' <summary>
    ''' Gets a value indicating the current value represented by this instance.
    ''' </summary>
    ''' <value>The value of the Current property.</value>
    ''' <returns>The value of the Current property.</returns>
    ReadOnly Property Current() As Integer

    ''' <summary>
    ''' Gets the synopsis set for this instance.
    ''' </summary>
    ''' <value>The value of the Name property.</value>
    ''' <returns>The value of the Name property.</returns>
    ReadOnly Property Name() As String

    ''' <summary>
    ''' Gets or sets the status set for this instance.
    ''' </summary>
    ''' <value>The value of the Status property.</value>
    ''' <returns>The value of the Status property.</returns>
    Property Status() As String

    ''' <summary>
    ''' Gets a value indicating the lowest value which this instance can be evaluate to.
    ''' </summary>
    ''' <value>The value of the First property.</value>
    ''' <returns>The value of the First property.</returns>
    ReadOnly Property First() As Integer

    ''' <summary>
    ''' Gets a value indicating the highest value which this instance can be evaluate to.
    ''' </summary>
    ''' <value>The value of the Last property.</value>
    ''' <returns>The value of the Last property.</returns>
    ReadOnly Property Last() As Integer

    ''' <summary>
    ''' Gets a value indicating the amount by which to increment the Current value by each time 
    ''' Step is called.
    ''' </summary>
    ''' <value>The value of the StepAmount property.</value>
    ''' <returns>The value of the StepAmount property.</returns>
    ReadOnly Property StepAmount() As Integer

    ''' <summary>
    ''' Gets a value indicating the number of intermediate iterations to let pass before 
    '''  WillRaiseEvent returns True.
    ''' </summary>
    ''' <value>The value of the UpdateFrequency property.</value>
    ''' <returns>The value of the UpdateFrequency property.</returns>
    ReadOnly Property UpdateFrequency() As Integer

    ''' <summary>
    ''' Gets the current event arguments.
    ''' </summary>
    ''' <value>The value of the CurrentEventArgs property.</value>
    ''' <returns>The value of the CurrentEventArgs property.</returns>
    ReadOnly Property CurrentEventArgs() As ProgressUpdateEventArgs

    ''' <summary>
    ''' Gets the final event arguments.
    ''' </summary>
    ''' <value>The value of the FinalEventArgs property.</value>
    ''' <returns>The value of the FinalEventArgs property.</returns>
    ReadOnly Property FinalEventArgs() As ProgressUpdateEventArgs

    ''' <summary>
    ''' Gets a value from which the consumer can determine whether the next iteration will 
    ''' raise an event or not.
    ''' </summary>
    ''' <value>The value of the WillRaiseEvent property.</value>
    ''' <returns>The value of the WillRaiseEvent property.</returns>
    ReadOnly Property WillRaiseEvent() As Boolean

    ''' <summary>
    ''' Increments the Current value by StepAmount and raises a Progress Update event if 
    ''' WillRaiseEvent is True.
    ''' </summary>
    Sub [Step]()

    ''' <summary>
    ''' Increments the Current value by the specified amount, not exceeding Last, 
    ''' and raises a Progress Update event if WillRaiseEvent is True.
    ''' </summary>
    ''' <param name="amount">The amount to increment by.</param>
    Sub StepMany(ByVal amount As Integer)

End Interface

''' <summary>
''' The sender is the ProgressProxy that raised the event.
''' </summary>
Public Delegate Sub ProgressUpdateDelegate(ByVal sender As Object, ByVal e As ProgressUpdateEventArgs)
