' Stand-in for the Infragistics.Win.Misc controls: UltraLabel, UltraButton and UltraGroupBox are the
' Windows Forms Label, Button and GroupBox showing the colours and image of their Appearance.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.Infragistics.Win

    ''' <summary>Keeps a control's Appearance and shows it on the control whenever it changes.</summary>
    Friend Class AppearanceLink
        Private ReadOnly _Control As Control
        Private WithEvents _Value As New Appearance()

        Public Sub New(control As Control)
            _Control = control
        End Sub

        Public Property Value As Appearance
            Get
                Return _Value
            End Get
            Set(value As Appearance)
                _Value = If(value, New Appearance())
                _Value.ApplyTo(_Control)
            End Set
        End Property

        Private Sub Value_Changed(sender As Object, e As EventArgs) Handles _Value.Changed
            _Value.ApplyTo(_Control)
        End Sub
    End Class

End Namespace

Namespace Global.Infragistics.Win.Misc

    Public Enum GroupBoxBorderStyle
        [Default]
        Office2000
        Rounded4
    End Enum

    Public Enum GroupBoxHeaderPosition
        [Default]
        TopOnBorder
    End Enum

    Public Class UltraLabel
        Inherits Label

        Private ReadOnly _Appearance As New AppearanceLink(Me)

        Public Property Appearance As Appearance
            Get
                Return _Appearance.Value
            End Get
            Set(value As Appearance)
                _Appearance.Value = value
            End Set
        End Property

        ''' <summary>
        ''' WrapText is only stored in this stub and changes nothing on screen, unlike UltraLabel,
        ''' which wraps its text only while WrapText is True.
        ''' </summary>
        Public Property WrapText As Boolean = True
    End Class

    Public Class UltraButton
        Inherits Button

        Private ReadOnly _Appearance As New AppearanceLink(Me)

        Public Property Appearance As Appearance
            Get
                Return _Appearance.Value
            End Get
            Set(value As Appearance)
                _Appearance.Value = value
            End Set
        End Property

        Public Property ImageSize As Drawing.Size
    End Class

    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Private ReadOnly _Appearance As New AppearanceLink(Me)

        Public Property Appearance As Appearance
            Get
                Return _Appearance.Value
            End Get
            Set(value As Appearance)
                _Appearance.Value = value
            End Set
        End Property

        ''' <summary>
        ''' BorderStyle and HeaderPosition are only stored here, and the plain GroupBox frame is
        ''' drawn whatever they hold.
        ''' </summary>
        Public Property BorderStyle As GroupBoxBorderStyle
        Public Property HeaderPosition As GroupBoxHeaderPosition

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
