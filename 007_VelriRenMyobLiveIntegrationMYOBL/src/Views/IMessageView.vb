' Abstraction for showing a message, or asking a Yes/No question and returning the answer as a
' Boolean.
Namespace Views
Public Interface IMessageView
    Sub DisplayMessage(message As String, caption As String, type As MessageType)

    Function DisplayMessageWithYesNo(message As String, caption As String, type As MessageType, defaultToYes As Boolean) As Boolean
End Interface
End Namespace
