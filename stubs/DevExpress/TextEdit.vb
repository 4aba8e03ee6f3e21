' Stand-in for DevExpress TextEdit (DevExpress.XtraEditors): a Windows Forms TextBox that raises
' EditValueChanging (which may cancel the edit) and EditValueChanged when its text changes.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.DevExpress.XtraEditors

    Public Class TextEdit
        Inherits TextBox

        Private _LastText As String = String.Empty
        Private _Reverting As Boolean

        Public Event EditValueChanging As Controls.ChangingEventHandler
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New Repository.RepositoryItemTextEdit(Me)
        End Sub

        Public ReadOnly Property Properties As Repository.RepositoryItemTextEdit

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If _Reverting Then Return
            Dim args As New Controls.ChangingEventArgs()
            RaiseEvent EditValueChanging(Me, args)
            If args.Cancel Then
                _Reverting = True
                Text = _LastText
                _Reverting = False
                Return
            End If
            _LastText = Text
            MyBase.OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

Namespace Global.DevExpress.XtraEditors.Repository

    ''' <summary>Editor settings of a TextEdit; they are passed on to its TextBox.</summary>
    Public Class RepositoryItemTextEdit
        Implements ISupportInitialize

        Private ReadOnly _Owner As TextBox

        Friend Sub New(owner As TextBox)
            _Owner = owner
        End Sub

        Public Property PasswordChar As Char
            Get
                Return _Owner.PasswordChar
            End Get
            Set(value As Char)
                _Owner.PasswordChar = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Global.DevExpress.XtraEditors.Controls

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    ''' <summary>Set Cancel to keep the text as it was.</summary>
    Public Class ChangingEventArgs
        Inherits CancelEventArgs
    End Class

End Namespace
