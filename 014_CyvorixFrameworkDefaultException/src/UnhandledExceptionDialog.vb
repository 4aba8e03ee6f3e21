' Shows an unhandled exception to the user in a Windows Forms dialog and records whether they
' chose to quit or continue. Load checks that an exception was supplied. It then reads flags from
' a configuration section to set the checkboxes and buttons, with ContinueEnabled taking
' precedence over the config for the Continue button. The Details button switches between a
' fixed-size simple view and a resizable detail view through SetDynamicState. Closing is refused
' until Quit or Continue records a result, and the caller reads UserAction, PublishException and
' IncludeScreenshot afterwards.
Imports Cyvorix.Framework.ObjectVisualiser

Public Class UnhandledExceptionDialog
    Inherits System.Windows.Forms.Form

#Region " Constructors "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stores the exception so the check in Load passes; the parameterless constructor needs the
    ''' Exception property set before showing.
    ''' </summary>
    Public Sub New(ByVal ex As Exception)
        MyBase.New()
        InitializeComponent()

        _Exception = ex
    End Sub

#End Region

    Private Enum SizeState
        NotSet
        Simple
        Detail
    End Enum
    Private Const MinimumSimpleWidth As Integer = 480
    Private Const MinimumSimpleHeight As Integer = 384
    Private Const MinimumDetailWidth As Integer = 480
    Private Const MinimumDetailHeight As Integer = 464

    ''' <summary>
    ''' Starts in the simple view, so Load's call to SetDynamicState lays out the compact form
    ''' first.
    ''' </summary>
    Private _DialogSize As SizeState = SizeState.Simple

    ''' <summary>
    ''' The detail size is remembered between toggles. It starts at 480x576, is updated by
    ''' SizeChanged while in detail view, and is reapplied each time details are shown.
    ''' </summary>
    Private _DetailWidth As Integer = MinimumDetailWidth
    Private _DetailHeight As Integer = 576

    Private _Exception As Exception
    Private _ErrorResult As ErrorResult
    ''' <summary>
    ''' Nothing means the config's EnableContinue flag decides. Any set value overrides it in Load.
    ''' </summary>
    Private _ContinueEnabled As Boolean? = Nothing

    Public Enum ErrorResult
        NotSet
        Quit
        [Continue]
    End Enum

#Region " Public Properties "

    Public Property Exception() As Exception
        Get
            Return _Exception
        End Get
        Set(ByVal Value As Exception)
            _Exception = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays NotSet until Quit or Continue is clicked. Because Closing cancels otherwise, a
    ''' normally closed dialog reports one of those two.
    ''' </summary>
    Public ReadOnly Property UserAction() As ErrorResult
        Get
            Return _ErrorResult
        End Get
    End Property

    Public ReadOnly Property PublishException() As Boolean
        Get
            Return chkPublish.Checked
        End Get
    End Property

    Public ReadOnly Property IncludeScreenshot() As Boolean
        Get
            Return chkScreenshot.Checked
        End Get
    End Property

    ''' <summary>
    ''' Allows the user to override the value of btnContinue.Enabled. If not set, whether btnContinue should be enabled is defined in the config file.
    ''' </summary>
    Public Property ContinueEnabled() As Boolean?
        Get
            Return _ContinueEnabled
        End Get
        Set(ByVal Value As Boolean?)
            _ContinueEnabled = Value
        End Set
    End Property

#End Region

#Region " Form Event Handlers "

    Private Sub ErrorDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Thrown from Load, so showing the form without an exception fails before anything is
        ' displayed.
        If (_Exception Is Nothing) Then
            Throw New InvalidOperationException("You must set the Exception property of ErrorDialog before it can be shown.")
        End If

        Text = Application.ProductName & " has encountered an unexpected problem."
        lblHeader.Text = lblHeader.Text.Replace("<appname>", Application.ProductName)

        ' Each flag goes through CBool. A missing key yields Nothing, which converts to False. A
        ' value that is not boolean text raises InvalidCastException.
        Dim ConfigSection As IDictionary = CType(Configuration.ConfigurationManager.GetSection("IbsExceptionHandlerConfig"), IDictionary)

        chkPublish.Checked = CBool(ConfigSection("DefaultPublish"))
        chkScreenshot.Checked = CBool(ConfigSection("DefaultScreenshot"))
        chkPublish.Enabled = CBool(ConfigSection("EnablePublish"))
        chkScreenshot.Enabled = CBool(ConfigSection("EnableScreenshot"))
        ' A null override falls back to the config value.
        If _ContinueEnabled.HasValue = False Then
            btnContinue.Enabled = CBool(ConfigSection("EnableContinue"))
        Else
            btnContinue.Enabled = _ContinueEnabled.Value
        End If
        btnQuit.Enabled = CBool(ConfigSection("EnableQuit"))

        txtExceptionType.Text = _Exception.GetType.Name
        txtExceptionMessage.Text = _Exception.Message

        SetDynamicState()
    End Sub

    Private Sub ErrorDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Blocks the title-bar close and Alt+F4, so only the Quit and Continue buttons can dismiss
        ' the dialog.
        If (_ErrorResult = ErrorResult.NotSet) Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " Control Event Handlers "

    Private Sub btnDetailOrSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailOrSimple.Click
        If (_DialogSize = SizeState.Simple) Then
            _DialogSize = SizeState.Detail
            SetDynamicState()
        ElseIf (_DialogSize = SizeState.Detail) Then
            _DialogSize = SizeState.Simple
            SetDynamicState()
        Else
            Throw New ApplicationException("Unexpected state of _DialogSize: " & _DialogSize.ToString)
        End If
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        _ErrorResult = ErrorResult.Quit
        Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        _ErrorResult = ErrorResult.Continue
        Me.Close()
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        ' The clipboard API needs a single-threaded apartment. In an MTA application the user gets
        ' a warning instead of a copy.
        If (Application.OleRequired = Threading.ApartmentState.STA) Then
            Clipboard.SetText(txtExceptionDetail.Text)
        Else
            MessageBox.Show(Me, "Unable to copy to clipboard: application is MTA threaded. Please contact Example Support Services to fix this error.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ErrorDialog_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Only detail-view sizes are saved. The simple view is pinned to a fixed size, so saving
        ' it would overwrite the remembered detail size.
        If (_DialogSize = SizeState.Detail) Then
            ' Save the detail size so we can restore it later
            _DetailHeight = Me.Height
            _DetailWidth = Me.Width
        End If
    End Sub

#End Region

#Region " Private Methods "

    Private Sub SetDynamicState()
        ' Layout is suspended so the visibility and size changes are applied in a single pass at
        ' ResumeLayout.
        Me.SuspendLayout()

        If (_DialogSize = SizeState.Simple) Then
            btnDetailOrSimple.Text = "Show Details"

            btnCopyToClipboard.Visible = False
            tipShowHideDetails.RemoveAll()
            tipShowHideDetails.SetToolTip(btnDetailOrSimple, "Shows technical information about the exception.")
            txtExceptionDetail.Visible = False

            Me.MinimumSize = New Size(MinimumSimpleWidth, MinimumSimpleHeight)
            ' Equal minimum and maximum sizes lock the simple view at 480x384 and make it
            ' non-resizable.
            Me.MaximumSize = New Size(MinimumSimpleWidth, MinimumSimpleHeight)
            SizeGripStyle = Windows.Forms.SizeGripStyle.Hide

        ElseIf (_DialogSize = SizeState.Detail) Then
            btnDetailOrSimple.Text = "Hide Details"

            btnCopyToClipboard.Visible = True
            tipShowHideDetails.RemoveAll()
            tipShowHideDetails.SetToolTip(btnDetailOrSimple, "Hides technical information about the exception.")

            ' The detail text is rebuilt on every switch to detail view, so it reflects the
            ' current Exception property.
            ShowExceptionDetail()
            txtExceptionDetail.Visible = True

            ' Limits are cleared before resizing. Otherwise the simple view's 480x384 maximum
            ' would clamp the requested 480x576 size. A maximum of 0x0 removes the upper bound
            ' entirely.
            Me.MinimumSize = New Size(0, 0)
            Me.MaximumSize = New Size(0, 0)
            Me.Size = New Size(_DetailWidth, _DetailHeight)
            ' The minimum is applied after sizing so the user cannot shrink the detail view below
            ' 480x464.
            Me.MinimumSize = New Size(MinimumDetailWidth, MinimumDetailHeight)
            SizeGripStyle = Windows.Forms.SizeGripStyle.Show
        Else
            Throw New ApplicationException("Unexpected state of _DialogSize in SetDynamicState(): " & _DialogSize.ToString)
        End If
        Me.ResumeLayout(True)
    End Sub

    Private Sub ShowExceptionDetail()
        Dim ev As New ExceptionVisualiser(_Exception)
        ' The detail text includes the stack trace in addition to what ExceptionVisualiser
        ' produces by default.
        ev.IncludeStackTrace = True
        txtExceptionDetail.Text = ev.ToString
    End Sub

#End Region

End Class
