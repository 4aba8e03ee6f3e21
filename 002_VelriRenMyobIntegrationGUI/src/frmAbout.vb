' The About window, which no folder holds: the running program's name, version and copyright, read
' from its entry assembly, and an OK button.
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are created with their fields and placed at fixed bounds in the constructor.
    ''' </summary>
    Friend WithEvents lblProduct As New System.Windows.Forms.Label
    Friend WithEvents lblVersion As New System.Windows.Forms.Label
    Friend WithEvents lblCopyright As New System.Windows.Forms.Label
    Friend WithEvents btnOk As New System.Windows.Forms.Button

    Public Sub New()
        Text = "About"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        ClientSize = New System.Drawing.Size(360, 150)
        lblProduct.SetBounds(12, 12, 336, 24)
        lblProduct.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblVersion.SetBounds(12, 44, 336, 20)
        lblCopyright.SetBounds(12, 70, 336, 20)
        btnOk.SetBounds(273, 112, 75, 26)
        btnOk.Text = "OK"
        ' With DialogResult set, clicking OK closes a form shown by ShowDialog. As the
        ' AcceptButton, it also answers Enter.
        btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        AcceptButton = btnOk
        Controls.AddRange({lblProduct, lblVersion, lblCopyright, btnOk})
    End Sub

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' GetEntryAssembly can return Nothing, for example when the form is hosted by unmanaged
        ' code. In that case the form's own assembly is used instead.
        Dim program = If(System.Reflection.Assembly.GetEntryAssembly(), Me.GetType().Assembly)
        Dim title = program.GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)
        Dim copyright = program.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
        ' Without an AssemblyTitle attribute, the assembly's simple name is shown.
        lblProduct.Text = If(title.Length > 0, CType(title(0), System.Reflection.AssemblyTitleAttribute).Title, program.GetName().Name)
        lblVersion.Text = "Version " & program.GetName().Version.ToString()
        lblCopyright.Text = If(copyright.Length > 0, CType(copyright(0), System.Reflection.AssemblyCopyrightAttribute).Copyright, String.Empty)
        ' The caption is set last so that it uses the product name already resolved above.
        Text = "About " & lblProduct.Text
    End Sub

End Class
