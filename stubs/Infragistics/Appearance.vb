' Stand-in for Infragistics.Win appearances: Appearance and FontData are property bags. ApplyTo maps the
' colours, bold font and image that the forms rely on seeing onto a Windows Forms control.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Infragistics.Win

    Public Class Appearance
        Private _BackColor As Color = Color.Empty
        Private _ForeColor As Color = Color.Empty
        Private _Image As Object

        ''' <summary>Raised when a property that ApplyTo maps changes.</summary>
        Friend Event Changed As EventHandler

        Public Property BackColor As Color
            Get
                Return _BackColor
            End Get
            Set(value As Color)
                _BackColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _ForeColor
            End Get
            Set(value As Color)
                _ForeColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Image As Object
            Get
                Return _Image
            End Get
            Set(value As Object)
                _Image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property BorderColor2 As Color
        Public Property BorderColor3DBase As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public ReadOnly Property FontData As New FontData()
        Public Property ImageBackgroundStyle As ImageBackgroundStyle
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public Property TextHAlignAsString As String
        Public Property TextVAlignAsString As String
        Public Property TextTrimming As TextTrimming

        ''' <summary>The appearance image as a drawable image, or Nothing.</summary>
        Friend ReadOnly Property DrawingImage As Image
            Get
                If TypeOf _Image Is Image Then Return DirectCast(_Image, Image)
                If TypeOf _Image Is Icon Then Return DirectCast(_Image, Icon).ToBitmap()
                Return Nothing
            End Get
        End Property

        ''' <summary>Shows the colours, bold font and image on a control.</summary>
        Friend Sub ApplyTo(control As Control)
            If Not _ForeColor.IsEmpty Then control.ForeColor = _ForeColor
            ' Controls such as text boxes refuse a see-through back colour, so only an opaque one is shown.
            If Not _BackColor.IsEmpty AndAlso _BackColor.A = 255 Then control.BackColor = _BackColor
            If String.Equals(FontData.BoldAsString, "True", StringComparison.OrdinalIgnoreCase) Then
                control.Font = New Font(control.Font, FontStyle.Bold)
            End If
            Dim picture = DrawingImage
            If picture IsNot Nothing Then
                If TypeOf control Is Label Then
                    DirectCast(control, Label).Image = picture
                    DirectCast(control, Label).ImageAlign = ContentAlignment.MiddleLeft
                ElseIf TypeOf control Is ButtonBase Then
                    DirectCast(control, ButtonBase).Image = picture
                End If
            End If
        End Sub
    End Class

    Public Class FontData
        Public Property BoldAsString As String
        Public Property SizeInPoints As Single
    End Class

End Namespace
