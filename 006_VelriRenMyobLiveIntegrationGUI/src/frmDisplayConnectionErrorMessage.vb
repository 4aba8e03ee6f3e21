''' <summary>
''' Shows a connection error in a Windows Forms dialog, with the subject in a label and the details
''' in a text box. The two properties read and write those controls directly and hold no other
''' state. Escape closes the dialog, a link opens a support web page in the default handler, and a
''' copy handler places the message on the clipboard.
''' </summary>
Public Class frmDisplayConnectionErrorMessage
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()


    End Sub

    ''' <summary>
    ''' InitializeComponent runs before the properties are assigned because the setters write
    ''' straight into the label and text box.
    ''' </summary>
    Public Sub New(ByVal oErrorMessageSubject As String, ByVal oErrorMessage As String)
        MyBase.New()
        Me.InitializeComponent()
        Me.ErrorMessageSubject = oErrorMessageSubject
        Me.ErrorMessage = oErrorMessage
    End Sub

    Public Property ErrorMessage() As String
        Get
            Return txtErrorMessage.Text
        End Get

        Set(value As String)
            txtErrorMessage.Text = value
        End Set
    End Property

    Public Property ErrorMessageSubject() As String
        Get
            Return lblErrorMessage.Text
        End Get

        Set(value As String)
            lblErrorMessage.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Handling both the text box's and the form's KeyUp lets Escape close the dialog even while
    ''' the text box has focus.
    ''' </summary>
    Private Sub KeyUpHandler(sender As Object, e As KeyEventArgs) Handles txtErrorMessage.KeyUp, MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub llCyvorixwebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCyvorixwebsite.LinkClicked
        Dim s As String = "http://support.vendor.example/support/solutions/116136"
        System.Diagnostics.Process.Start(s)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs)
        ' An empty message skips both the clipboard call and the confirmation box.
        If Me.ErrorMessage <> String.Empty Then
            Clipboard.SetText(Me.ErrorMessage)
            MessageBox.Show("Copied to clipboard")
        End If
    End Sub

End Class
