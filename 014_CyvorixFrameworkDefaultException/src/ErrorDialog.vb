''' <summary>
''' Shows a modal error window and reports which of its buttons the user pressed. Each shorter Show
''' overload fills in defaults and forwards to one of two full overloads. The defaults are a single
''' button labelled "OK", no detail text and an empty caption, which the form later replaces with a
''' title built from the product name. The full overloads copy their arguments onto a new
''' ErrorDialogInternal, show it modally with or without an owner, read its UserAction, and dispose
''' it when the Using block ends. The string path supplies the summary and detail text directly,
''' while the exception path lets the form derive both from the exception.
''' </summary>
Public NotInheritable Class ErrorDialog

#Region " Construction "

    Private Sub New()
        ' Empty constructors to inhibit construction

    End Sub

#End Region


#Region " Public Overloads of the Show method that take a string Summary "

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String) As ErrorDialog.ButtonClicked
        Return Show(Nothing, header, summary, New ErrorDialogButtons("OK"), String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons) As ErrorDialog.ButtonClicked
        Return Show(Nothing, header, summary, buttons, String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons, ByVal detail As String) As ErrorDialog.ButtonClicked
        Return Show(Nothing, header, summary, buttons, detail, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons, ByVal detail As String, ByVal caption As String) As ErrorDialog.ButtonClicked
        Return Show(Nothing, header, summary, buttons, detail, caption)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String) As ErrorDialog.ButtonClicked
        Return Show(owner, header, summary, New ErrorDialogButtons("OK"), String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons) As ErrorDialog.ButtonClicked
        Return Show(owner, header, summary, buttons, String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons, ByVal detail As String) As ErrorDialog.ButtonClicked
        Return Show(owner, header, summary, buttons, detail, String.Empty)
    End Function

    ''' <summary>
    ''' The buttons argument must not be Nothing, because the form reads it unconditionally when it
    ''' loads.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String, ByVal buttons As ErrorDialogButtons, ByVal detail As String, ByVal caption As String) As ErrorDialog.ButtonClicked
        Using Dialog As New ErrorDialogInternal()

        Dialog.Header = header
        Dialog.Summary = summary
        Dialog.Buttons = buttons

        ' The details toggle appears only when detail text is given. VB string equality treats
        ' Nothing as equal to String.Empty, so a Nothing detail also hides it.
        If detail = String.Empty Then Dialog.AllowDetail = False Else Dialog.AllowDetail = True

        Dialog.Detail = detail
        Dialog.Text = caption

        ' A Nothing owner takes the parameterless ShowDialog, so no owner window is passed.
        If owner Is Nothing Then
            Dialog.ShowDialog()
        Else
            Dialog.ShowDialog(owner)
        End If

        ' Closing is refused until a button sets the result, so after ShowDialog returns this is
        ' normally Button1 to Button3.
        Return Dialog.UserAction
        End Using
    End Function

#End Region

#Region " Public Overloads of the Show method that take an Exception class "

    ''' <summary>
    ''' The exception overloads default allowDetail to False. The visualised exception text is still
    ''' built on load, but its toggle stays hidden unless a caller asks for it.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String) As ErrorDialog.ButtonClicked
        Return Show(Nothing, exception, header, New ErrorDialogButtons("OK"), False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons) As ErrorDialog.ButtonClicked
        Return Show(Nothing, exception, header, buttons, False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean) As ErrorDialog.ButtonClicked
        Return Show(Nothing, exception, header, buttons, allowDetail, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean, ByVal caption As String) As ErrorDialog.ButtonClicked
        Return Show(Nothing, exception, header, buttons, allowDetail, caption)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, ByVal header As String) As ErrorDialog.ButtonClicked
        Return Show(owner, exception, header, New ErrorDialogButtons("OK"), False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons) As ErrorDialog.ButtonClicked
        Return Show(owner, exception, header, buttons, False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean) As ErrorDialog.ButtonClicked
        Return Show(owner, exception, header, buttons, allowDetail, String.Empty)
    End Function

    ''' <summary>
    ''' Summary and detail are not set here. On load the form writes the exception's type name and
    ''' message into the summary, and the visualised exception into the detail box. A Nothing
    ''' exception leaves both unset by this path.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, ByVal header As String, ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean, ByVal caption As String) As ErrorDialog.ButtonClicked
        Using Dialog As New ErrorDialogInternal()

        Dialog.Header = header
        Dialog.Exception = exception
        Dialog.Buttons = buttons
        Dialog.AllowDetail = allowDetail
        Dialog.Text = caption

        If owner Is Nothing Then
            Dialog.ShowDialog()
        Else
            Dialog.ShowDialog(owner)
        End If

        ' This is read before the Using block disposes the form; the value lives in a field of the
        ' form, not in a control.
        Return Dialog.UserAction
        End Using
    End Function

#End Region

#Region " Enums "

    ''' <summary>
    ''' NotSet is the form's value before any button is pressed, and the other members follow the
    ''' form's button order.
    ''' </summary>
    Public Enum ButtonClicked
        NotSet
        Button1
        Button2
        Button3
        Button4
    End Enum

#End Region

End Class
