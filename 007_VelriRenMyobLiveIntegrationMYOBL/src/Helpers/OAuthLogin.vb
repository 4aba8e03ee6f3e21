' Cloud sign-in: asks the user for the authorization code that signing in to MYOB gives this application.
Imports MYOB.AccountRight.SDK

Namespace Helpers
    ''' <summary>
    ''' The library loader trades the code returned here for OAuth tokens. No sign-in session is kept, so
    ''' every call asks again and LogOff has nothing to end beyond forgetting the last code.
    ''' </summary>
    Public Class OAuthLogin
        Private Shared _lastCode As String

        Public Shared Function GetAuthorizationCode(configuration As IApiConfiguration) As String
            Using dialog As New Form(), prompt As New Label(), codeBox As New TextBox(), okButton As New Button(), cancel As New Button()
                dialog.Text = "Sign in to MYOB"
                dialog.FormBorderStyle = FormBorderStyle.FixedDialog
                dialog.StartPosition = FormStartPosition.CenterScreen
                dialog.ClientSize = New Drawing.Size(420, 120)
                prompt.SetBounds(10, 10, 400, 40)
                prompt.Text = String.Format("Sign in to MYOB for application '{0}' and enter the code sent to {1}:", configuration.ClientId, configuration.RedirectUrl)
                codeBox.SetBounds(10, 52, 400, 22)
                codeBox.Text = _lastCode
                okButton.SetBounds(250, 85, 75, 25)
                okButton.Text = "OK"
                okButton.DialogResult = DialogResult.OK
                cancel.SetBounds(335, 85, 75, 25)
                cancel.Text = "Cancel"
                cancel.DialogResult = DialogResult.Cancel
                dialog.Controls.AddRange(New Control() {prompt, codeBox, okButton, cancel})
                dialog.AcceptButton = okButton
                dialog.CancelButton = cancel
                If dialog.ShowDialog() <> DialogResult.OK OrElse codeBox.Text.Trim().Length = 0 Then
                    Throw New ApplicationException("MYOB sign-in was cancelled.")
                End If
                _lastCode = codeBox.Text.Trim()
                Return _lastCode
            End Using
        End Function

        Public Shared Sub LogOff()
            _lastCode = Nothing
        End Sub
    End Class
End Namespace
