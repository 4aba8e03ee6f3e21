' Lays out and runs the error form that ErrorDialog fills in and shows. Callers set the properties
' before ShowDialog. On Load the form picks a default caption, turns an exception into summary and
' detail text, applies the button settings and then applies the size state. After that the private
' _DialogSize field drives everything: the details toggle flips it, SetDynamicState reshapes the
' form from it, and SizeChanged records the user's detail size only while it is Detail. Button
' clicks store a ButtonClicked value before closing, and the Closing handler uses that value to
' decide whether the form may close.
Imports Cyvorix.Framework.ObjectVisualiser
Imports System.Threading
Imports System.ComponentModel

''' <summary>
''' Modal dialog behind ErrorDialog.Show. It keeps the form at a fixed simple size or a resizable
''' detail size, places up to three buttons evenly, and refuses to close until one of them is
''' pressed.
''' </summary>
Friend Class ErrorDialogInternal
    Inherits System.Windows.Forms.Form

#Region " Construction & Destruction"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region " Constants "

    Private Enum SizeState
        NotSet
        Simple
        Detail
    End Enum

    ''' <summary>
    ''' Simple mode uses the simple pair as both minimum and maximum, which fixes the form at 480 by
    ''' 280. Detail mode uses the simple width and the detail height as a minimum only.
    ''' </summary>
    Private Const MinimumSimpleWidth As Integer = 480
    Private Const MinimumSimpleHeight As Integer = 280
    Private Const MinimumDetailWidth As Integer = 480
    Private Const MinimumDetailHeight As Integer = 340

#End Region

#Region " Private members "

    ''' <summary>
    ''' Starts at Simple, so every dialog opens in the compact layout.
    ''' </summary>
    Private _DialogSize As ErrorDialogInternal.SizeState = SizeState.Simple
    ''' <summary>
    ''' Holds the last detail-mode size and keeps it across toggles, so reopening the details
    ''' restores the size the user dragged to. It starts at 480 by 400.
    ''' </summary>
    Private _DetailWidth As Integer = MinimumSimpleWidth
    Private _DetailHeight As Integer = 400

    Private _Buttons As ErrorDialogButtons

    Private _Exception As Exception
    Private _ButtonPressed As ErrorDialog.ButtonClicked

#End Region

#Region " Public properties "

    Public Property Header() As String
        Get
            Return lblHeader.Text
        End Get
        Set(ByVal Value As String)
            lblHeader.Text = Value
        End Set
    End Property

    Public Property Summary() As String
        Get
            Return txtSummary.Text
        End Get
        Set(ByVal Value As String)
            txtSummary.Text = Value
        End Set
    End Property

    Public Property Buttons() As ErrorDialogButtons
        Get
            Return _Buttons
        End Get
        Set(ByVal Value As ErrorDialogButtons)
            _Buttons = Value
        End Set
    End Property

    ''' <summary>
    ''' Controls only whether the toggle is visible. The detail box itself appears only after the
    ''' toggle switches to detail mode.
    ''' </summary>
    Public Property AllowDetail() As Boolean
        Get
            Return btnDetailOrSimple.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnDetailOrSimple.Visible = Value
        End Set
    End Property

    Public Property Detail() As String
        Get
            Return txtDetail.Text
        End Get
        Set(ByVal Value As String)
            txtDetail.Text = Value
        End Set
    End Property

    Public Property Exception() As Exception
        Get
            Return _Exception
        End Get
        Set(ByVal Value As Exception)
            _Exception = Value
        End Set
    End Property

    Public ReadOnly Property UserAction() As ErrorDialog.ButtonClicked
        Get
            Return _ButtonPressed
        End Get
    End Property

#End Region

#Region " Business Methods "

    Private Sub ErrorDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ErrorDialog passes an empty caption by default, so this supplies the title in that case.
        If Me.Text = String.Empty Then
            Me.Text = "Error in " + System.Windows.Forms.Application.ProductName
        End If

        ' Overwrites any Summary with the type name, a line break and the message. It also fills
        ' the detail box whether or not the toggle is shown.
        If Not _Exception Is Nothing Then
            txtSummary.Text = _Exception.GetType.Name + ": " + Environment.NewLine + _Exception.Message
            Me.ShowExceptionDetail()
        End If

        ' Button visibility must be set first, because SetDynamicState calls SetButtonPosition,
        ' which moves only visible buttons.
        SetInitialButtonState()
        SetDynamicState()
    End Sub

    ''' <summary>
    ''' Cancelling here makes the title-bar close box and Alt+F4 do nothing until a button click has
    ''' stored a result.
    ''' </summary>
    Private Sub ErrorDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If _ButtonPressed = ErrorDialog.ButtonClicked.NotSet Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnDetailOrSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailOrSimple.Click
        If _DialogSize = SizeState.Simple Then
            _DialogSize = SizeState.Detail
            SetDynamicState()
        ElseIf _DialogSize = SizeState.Detail Then
            _DialogSize = SizeState.Simple
            SetDynamicState()
        Else
            Throw New ApplicationException("Unexpected state of _DialogSize: " + _DialogSize.ToString)
        End If
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        ' OleRequired initialises OLE on this thread and returns its apartment. Clipboard.SetText
        ' needs a single-threaded apartment, so under MTA the user sees a message instead.
        If System.Windows.Forms.Application.OleRequired = ApartmentState.STA Then
            Clipboard.SetText(txtDetail.Text)
        Else
            MessageBox.Show(Me, "Unable to copy to clipboard: application is MTA threaded. Please contact Cyvorix Business Solutions to fix this error.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Only detail mode records the size. In simple mode the size limits pin the form, so the
    ''' remembered detail size survives the round trip.
    ''' </summary>
    Private Sub ErrorDialog_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If _DialogSize = SizeState.Detail Then
            _DetailHeight = Me.Height
            _DetailWidth = Me.Width
            Me.SetButtonPosition()
        End If
    End Sub

    Private Sub btnButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton1.Click
        ' The result is stored before Close so that the Closing handler lets the form close.
        _ButtonPressed = ErrorDialog.ButtonClicked.Button1
        Me.Close()
    End Sub

    Private Sub btnButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton2.Click
        _ButtonPressed = ErrorDialog.ButtonClicked.Button2
        Me.Close()
    End Sub

    Private Sub btnButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton3.Click
        _ButtonPressed = ErrorDialog.ButtonClicked.Button3
        Me.Close()
    End Sub

    Private Sub btnButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton4.Click
        _ButtonPressed = ErrorDialog.ButtonClicked.Button4
        Me.Close()
    End Sub

    Private Sub SetDynamicState()
        Me.SuspendLayout()
        Me.SetButtonPosition()

        If _DialogSize = SizeState.Simple Then
            btnDetailOrSimple.Text = "Show Details"
            btnCopyToClipboard.Visible = False
            tipShowHideDetails.RemoveAll()
            tipShowHideDetails.SetToolTip(btnDetailOrSimple, "Shows detailed technical information about the error.")

            txtDetail.Visible = False

            ' Equal minimum and maximum pin the form at 480 by 280, which also shrinks a larger
            ' detail-mode form.
            Me.MinimumSize = New Size(MinimumSimpleWidth, MinimumSimpleHeight)
            Me.MaximumSize = New Size(MinimumSimpleWidth, MinimumSimpleHeight)

            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        ElseIf _DialogSize = ErrorDialogInternal.SizeState.Detail Then
            btnDetailOrSimple.Text = "Hide Details"
            btnCopyToClipboard.Visible = True
            tipShowHideDetails.RemoveAll()
            tipShowHideDetails.SetToolTip(btnDetailOrSimple, "Hides detailed technical information about the error.")

            txtDetail.Visible = True

            ' The limits are cleared first so the stored detail size is not clamped by the
            ' simple-mode limits; a zero MaximumSize means no maximum. Setting Size raises
            ' SizeChanged, which, because the state is already Detail, stores the same size and
            ' repositions the buttons.
            Me.MinimumSize = New Size(0, 0)
            Me.MaximumSize = New Size(0, 0)
            Me.Size = New Size(_DetailWidth, _DetailHeight)
            ' This is applied after resizing, so the user can grow the form freely but cannot
            ' shrink it below 480 by 340.
            Me.MinimumSize = New Size(MinimumSimpleWidth, MinimumDetailHeight)

            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Else
            Throw New ApplicationException("Unexpected state of _DialogSize in SetDynamicState(): " + _DialogSize.ToString)
        End If

        Me.ResumeLayout(True)
    End Sub

    Private Sub SetInitialButtonState()
        Me.btnButton1.Visible = _Buttons.Button1Visible
        Me.btnButton2.Visible = _Buttons.Button2Visible
        Me.btnButton3.Visible = _Buttons.Button3Visible
        Me.btnButton4.Visible = False

        Me.btnButton1.Text = _Buttons.Button1Text
        Me.btnButton2.Text = _Buttons.Button2Text
        Me.btnButton3.Text = _Buttons.Button3Text

        ' A doubled button gains 23 pixels of height and moves up by 23, so its bottom edge stays
        ' where a 23-pixel button ends. For example, Top 200 becomes 177, and 177 + 46 = 223 = 200
        ' + 23. Load runs once, so the shift is not repeated.
        If _Buttons.DoubleHeight Then
            Me.btnButton1.Height = 46
            Me.btnButton1.Top -= 23
            Me.btnButton2.Height = 46
            Me.btnButton2.Top -= 23
            Me.btnButton3.Height = 46
            Me.btnButton3.Top -= 23
            Me.btnButton4.Height = 46
            Me.btnButton4.Top -= 23
        Else
            Me.btnButton1.Height = 23
            Me.btnButton2.Height = 23
            Me.btnButton3.Height = 23
            Me.btnButton4.Height = 23
        End If

        ' Select(0, 0) clears the selection that focusing the text box would otherwise leave
        ' behind. A DefaultButton outside 1 to 3 leaves focus on the summary.
        Me.txtSummary.Focus()
        Me.txtSummary.Select(0, 0)
        If _Buttons.DefaultButton = 1 Then Me.btnButton1.Focus()
        If _Buttons.DefaultButton = 2 Then Me.btnButton2.Focus()
        If _Buttons.DefaultButton = 3 Then Me.btnButton3.Focus()
        If _Buttons.DefaultButton = 4 Then Me.btnButton4.Focus()
    End Sub

    ''' <summary>
    ''' Spreads the visible buttons evenly. The width is cut into ActiveButtons + 1 equal parts, and
    ''' button n is placed at the n-th boundary minus 50 pixels. For example, with a 480-pixel form
    ''' and two active buttons, 480 / 3 = 160, so button 1 sits at 110 and button 2 at 270. The /
    ''' operator divides as Double, and CInt rounds the result.
    ''' </summary>
    Private Sub SetButtonPosition()
        If Me.btnButton1.Visible Then
            Me.btnButton1.Left = CInt((Me.Width / (_Buttons.ActiveButtons + 1) * 1) - 50)
        End If

        If Me.btnButton2.Visible Then
            Me.btnButton2.Left = CInt((Me.Width / (_Buttons.ActiveButtons + 1) * 2) - 50)
        End If

        If Me.btnButton3.Visible Then
            Me.btnButton3.Left = CInt((Me.Width / (_Buttons.ActiveButtons + 1) * 3) - 50)
        End If

        If Me.btnButton4.Visible Then
            Me.btnButton4.Left = CInt((Me.Width / (_Buttons.ActiveButtons + 1) * 4) - 50)
        End If
    End Sub

    Private Sub ShowExceptionDetail()
        ' The visualiser is given the exception and Integer.MaxValue, with stack traces switched
        ' on. Its text after Visualise becomes the detail text.
        Dim VisualiseException As New ExceptionVisualiser(_Exception, Integer.MaxValue)
        VisualiseException.IncludeStackTrace = True

        VisualiseException.Visualise()

        txtDetail.Text = VisualiseException.ToString
    End Sub

#End Region

End Class
