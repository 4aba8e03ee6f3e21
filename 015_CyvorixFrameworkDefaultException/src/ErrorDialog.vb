' Shows a modal error dialog, built either from caller-supplied text (header, summary, optional
' detail) or from an Exception, and returns the button the user clicked. Each overload fills in
' defaults and forwards to one of two full overloads: no owner window, a one-button "OK" set,
' empty detail and caption, and, on the exception path, detail turned off. Those two full
' overloads create an ErrorDialogInternal, copy the arguments into its properties, show it modally
' and return its UserAction before the form is disposed.
Imports System.Windows.Forms
Public NotInheritable Class ErrorDialog

    ''' <summary>
    ''' A private constructor plus NotInheritable means the class can't be created or extended, so
    ''' it is reached only through its Shared Show overloads.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Show returns whatever the dialog reports in UserAction. NotSet is the zero value, so it is
    ''' what an unassigned ButtonClicked holds.
    ''' </summary>
    Public Enum ButtonClicked
        NotSet
        Button1
        Button2
        Button3
        Button4
    End Enum

    ''' <summary>
    ''' Shortest text overload. Show("Save failed", "Disk full") reaches the six-argument overload
    ''' with owner Nothing, a new "OK" button set, empty detail (so detail is disabled) and an empty
    ''' caption.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String) As ButtonClicked
        Return Show(Nothing, header, summary, New ErrorDialogButtons("OK"), String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons) As ButtonClicked
        Return Show(Nothing, header, summary, buttons, String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons, ByVal detail As String) As ButtonClicked
        Return Show(Nothing, header, summary, buttons, detail, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal header As String, ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons, ByVal detail As String, _
                                          ByVal caption As String) As ButtonClicked
        Return Show(Nothing, header, summary, buttons, detail, caption)
    End Function


    ''' <summary>
    ''' These mirror the ownerless text overloads above, but pass the owner window through so the
    ''' dialog is shown modal to it.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String) As ButtonClicked
        Return Show(owner, header, summary, New ErrorDialogButtons("OK"), String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons) As ButtonClicked
        Return Show(owner, header, summary, buttons, String.Empty, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal header As String, ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons, ByVal detail As String) As ButtonClicked
        Return Show(owner, header, summary, buttons, detail, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, _
                                          ByVal header As String, _
                                          ByVal summary As String, _
                                          ByVal buttons As ErrorDialogButtons, _
                                          ByVal detail As String, _
                                          ByVal caption As String) As ButtonClicked

        ' Using disposes the form when the block exits, which happens after the Return value has
        ' been evaluated.
        Using errorDlg As New ErrorDialogInternal()
        errorDlg.Header = header
        errorDlg.Summary = summary
        errorDlg.Buttons = buttons

        ' Detail availability comes from the text itself. VB string equality treats Nothing as
        ' equal to String.Empty, so a null detail also disables it.
        If detail = String.Empty Then
            errorDlg.AllowDetail = False
        Else
            errorDlg.AllowDetail = True
        End If
        errorDlg.Detail = detail
        errorDlg.Text = caption

        ' With no owner, the parameterless ShowDialog is used, and WinForms takes the currently
        ' active window as the owner.
        If owner Is Nothing Then
            errorDlg.ShowDialog()
        Else
            errorDlg.ShowDialog(owner)
        End If
        ' UserAction is read while the form is still alive. Disposal by End Using comes only after
        ' this value is captured.
        Return errorDlg.UserAction
        End Using
    End Function

    ''' <summary>
    ''' Exception path defaults: no owner, an "OK" button set, detail off and an empty caption. Here
    ''' detail visibility is an explicit argument rather than being inferred from empty text.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String) As ButtonClicked
        Return Show(Nothing, exception, header, New ErrorDialogButtons("OK"), False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, _
                                          ByVal buttons As ErrorDialogButtons) As ButtonClicked
        Return Show(Nothing, exception, header, buttons, False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, _
                                          ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean) As ButtonClicked
        Return Show(Nothing, exception, header, buttons, allowDetail, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal exception As Exception, ByVal header As String, _
                                          ByVal buttons As ErrorDialogButtons, ByVal allowDetail As Boolean, _
                                          ByVal caption As String) As ButtonClicked
        Return Show(Nothing, exception, header, buttons, allowDetail, caption)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, _
                                          ByVal header As String) As ButtonClicked
        Return Show(owner, exception, header, New ErrorDialogButtons("OK"), False, String.Empty)
    End Function

    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, _
                                          ByVal header As String, ByVal buttons As ErrorDialogButtons) As ButtonClicked
        Return Show(owner, exception, header, buttons, False, String.Empty)
    End Function
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, _
                                          ByVal header As String, ByVal buttons As ErrorDialogButtons, _
                                          ByVal allowDetail As Boolean) As ButtonClicked
        Return Show(owner, exception, header, buttons, allowDetail, String.Empty)
    End Function

    ''' <summary>
    ''' Full exception overload. The exception goes to the dialog's Exception property in place of
    ''' summary and detail text, and allowDetail is copied exactly as the caller passed it.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal exception As Exception, _
                                          ByVal header As String, ByVal buttons As ErrorDialogButtons, _
                                          ByVal allowDetail As Boolean, ByVal caption As String) As ButtonClicked
        Using errorDlg As New ErrorDialogInternal()
        errorDlg.Header = header
        errorDlg.Exception = exception
        errorDlg.Buttons = buttons
        errorDlg.AllowDetail = allowDetail
        errorDlg.Text = caption

        ' Same owner choice as the text path: an owned modal dialog when a window is given,
        ' otherwise the parameterless ShowDialog.
        If owner Is Nothing Then
            errorDlg.ShowDialog()
        Else
            errorDlg.ShowDialog(owner)
        End If
        Return errorDlg.UserAction
        End Using
    End Function
End Class
