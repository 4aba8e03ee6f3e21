' Shows message boxes owned by a given form, translating MessageType into a MessageBox icon; its
' two public methods match the IMessageView signatures.
Namespace Views
Public Class MessageView

#Region "[Private Class Variables]"

    ''' <summary>
    ''' Owner window passed to both MessageBox.Show calls, so the dialogs stay in front of that
    ''' form.
    ''' </summary>
    Private _owner As Form

#End Region

#Region "[Constructors]"

    Public Sub New(owner As Form)

        _owner = owner

    End Sub

#End Region

#Region "[Public Methods]"

    Public Sub DisplayMessage(message As String, caption As String, type As MessageType)

        MessageBox.Show(_owner, message, caption, MessageBoxButtons.OK, GetMessageIcon(type))

    End Sub

    Public Function DisplayMessageWithYesNo(message As String, caption As String, type As MessageType, defaultToYes As Boolean) As Boolean

        Dim messageBoxDefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1

        If defaultToYes Then

            messageBoxDefaultButton = MessageBoxDefaultButton.Button1
        Else

            ' In a YesNo box Button2 is No, so this preselects No.
            messageBoxDefaultButton = MessageBoxDefaultButton.Button2
        End If

        ' True only for Yes; No gives False.
        Return MessageBox.Show(_owner, message, caption, MessageBoxButtons.YesNo, GetMessageIcon(type), messageBoxDefaultButton) = DialogResult.Yes

    End Function

#End Region

#Region "[Private Methods]"

    Private Function GetMessageIcon(type As MessageType) As MessageBoxIcon

        ' Stays None for any value without a case, so the box shows no icon.
        Dim icon As MessageBoxIcon = MessageBoxIcon.None

        Select Case type

            Case MessageType.Information

                icon = MessageBoxIcon.Information
                Exit Select
            Case MessageType.Warning

                icon = MessageBoxIcon.Warning
                Exit Select
            Case MessageType.Error

                icon = MessageBoxIcon.[Error]
                Exit Select
            Case MessageType.Question

                icon = MessageBoxIcon.Question
                Exit Select
        End Select

        Return icon

    End Function

#End Region

End Class
End Namespace
