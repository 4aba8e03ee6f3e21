' Describes up to three buttons of an error dialog. A button counts as visible exactly when its
' text is non-empty, and ActiveButtons counts the visible ones. The constructor overloads fill the
' texts left to right, set unused ones to String.Empty, and optionally set a double-height flag
' and a default button index. Two shared presets cover the OK and OK/Cancel cases.
Option Strict On
Option Explicit On 
Public Class ErrorDialogButtons

    ''' <summary>
    ''' These presets are single shared instances with public setters, so changing a property on one
    ''' changes it for every user of that preset.
    ''' </summary>
    Public Shared ReadOnly OKOnly As ErrorDialogButtons = New ErrorDialogButtons("OK")
    Public Shared ReadOnly OKCancel As ErrorDialogButtons = New ErrorDialogButtons("OK", "Cancel")

    ''' <summary>
    ''' Stays 0 unless a constructor overload with a defaultButton argument, or the setter, assigns
    ''' it.
    ''' </summary>
    Private _DefaultButton As Integer
    Private _DoubleHeight As Boolean
    Private _Button1Text As String
    Private _Button2Text As String
    Private _Button3Text As String

    ''' <summary>
    ''' Leaves all three texts as Nothing. VB string comparison treats Nothing as equal to
    ''' String.Empty, so every button is then hidden and ActiveButtons is 0.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal button1 As String)
        _Button1Text = button1
        _Button2Text = String.Empty
        _Button3Text = String.Empty
        _DoubleHeight = False
    End Sub

    Public Sub New(ByVal button1 As String, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = String.Empty
        _Button3Text = String.Empty
        _DoubleHeight = False
        _DefaultButton = defaultButton
    End Sub

    ''' <summary>
    ''' New(text, Integer) and New(text, Boolean) differ only in the type of the second argument, so
    ''' that argument's type picks between setting the default button and setting double height.
    ''' </summary>
    Public Sub New(ByVal button1 As String, ByVal doubleHeight As Boolean)
        _Button1Text = button1
        _Button2Text = String.Empty
        _Button3Text = String.Empty
        _DoubleHeight = doubleHeight
    End Sub

    Public Sub New(ByVal button1 As String, ByVal doubleHeight As Boolean, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = String.Empty
        _Button3Text = String.Empty
        _DoubleHeight = doubleHeight
        _DefaultButton = defaultButton
    End Sub

    ''' <summary>
    ''' Two-text overloads always hide button 3; an empty second argument also hides button 2.
    ''' </summary>
    Public Sub New(ByVal button1 As String, ByVal button2 As String)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = String.Empty
        _DoubleHeight = False
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = String.Empty
        _DoubleHeight = False
        _DefaultButton = defaultButton
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal doubleHeight As Boolean)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = String.Empty
        _DoubleHeight = doubleHeight
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal doubleHeight As Boolean, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = String.Empty
        _DoubleHeight = doubleHeight
        _DefaultButton = defaultButton
    End Sub

    ''' <summary>
    ''' Among the constructors, only the three-text overloads make button 3 visible; the Button3Text
    ''' setter can also do so later.
    ''' </summary>
    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal button3 As String)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = button3
        _DoubleHeight = False
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal button3 As String, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = button3
        _DoubleHeight = False
        _DefaultButton = defaultButton
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal button3 As String, ByVal doubleHeight As Boolean)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = button3
        _DoubleHeight = doubleHeight
    End Sub

    Public Sub New(ByVal button1 As String, ByVal button2 As String, ByVal button3 As String, ByVal doubleHeight As Boolean, ByVal defaultButton As Integer)
        _Button1Text = button1
        _Button2Text = button2
        _Button3Text = button3
        _DoubleHeight = doubleHeight
        _DefaultButton = defaultButton
    End Sub

    Public Property DefaultButton() As Integer
        Get
            Return _DefaultButton
        End Get
        Set(ByVal Value As Integer)
            _DefaultButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts visible buttons. For example, New("OK", "Cancel") makes buttons 1 and 2 visible and
    ''' button 3 hidden, giving 2.
    ''' </summary>
    Public ReadOnly Property ActiveButtons() As Integer
        Get
            Dim Result As Integer
            If Button1Visible Then Result = Result + 1
            If Button2Visible Then Result = Result + 1
            If Button3Visible Then Result = Result + 1
            Return Result
        End Get
    End Property

    Public Property DoubleHeight() As Boolean
        Get
            Return _DoubleHeight
        End Get
        Set(ByVal Value As Boolean)
            _DoubleHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Visibility is derived from the text rather than stored, so setting Button1Text to
    ''' String.Empty hides the button.
    ''' </summary>
    Public ReadOnly Property Button1Visible() As Boolean
        Get
            Return _Button1Text <> String.Empty
        End Get
    End Property

    Public Property Button1Text() As String
        Get
            Return _Button1Text
        End Get
        Set(ByVal Value As String)
            _Button1Text = Value
        End Set
    End Property

    Public ReadOnly Property Button2Visible() As Boolean
        Get
            Return _Button2Text <> String.Empty
        End Get
    End Property

    Public Property Button2Text() As String
        Get
            Return _Button2Text
        End Get
        Set(ByVal Value As String)
            _Button2Text = Value
        End Set
    End Property

    Public ReadOnly Property Button3Visible() As Boolean
        Get
            Return _Button3Text <> String.Empty
        End Get
    End Property

    Public Property Button3Text() As String
        Get
            Return _Button3Text
        End Get
        Set(ByVal Value As String)
            _Button3Text = Value
        End Set
    End Property

End Class
