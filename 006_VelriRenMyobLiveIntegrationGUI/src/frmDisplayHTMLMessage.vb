''' <summary>
''' Shows an error as a subject in a label and an HTML body in a web browser control. Both
''' properties read and write those controls directly, so the form keeps no separate copy of the
''' text. Escape closes the form, a link label opens a support page, and the copy handler puts the
''' HTML body on the clipboard.
''' </summary>
Public Class frmDisplayHTMLMessage
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal oErrorMessageSubject As String, ByVal oErrorMessage As String)
        InitializeComponent()

        Me.ErrorMessageSubject = oErrorMessageSubject
        Me.ErrorMessage = oErrorMessage
    End Sub

    Public Property ErrorMessage() As String
        Get
            Return wbMessage.DocumentText
        End Get
        Set(ByVal message As String)
            wbMessage.DocumentText = message
        End Set
    End Property

    Public Property ErrorMessageSubject() As String
        Get
            Return lblErrorMessage.Text
        End Get
        Set(ByVal message As String)
            lblErrorMessage.Text = message
        End Set
    End Property

    Private Sub KeyUpHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub llCyvorixwebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCyvorixwebsite.LinkClicked
        Dim link As String = "http://support.vendorhelp.example/support/solutions/116136"
        ' Process.Start hands the URL to the shell, which opens it with the default handler.
        System.Diagnostics.Process.Start(link)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs)
        ' An empty body skips both the clipboard write and the confirmation box.
        If ErrorMessage <> String.Empty Then
            Windows.Forms.Clipboard.SetText(ErrorMessage)
            MessageBox.Show("Copied to clipboard")
        End If
    End Sub
End Class
