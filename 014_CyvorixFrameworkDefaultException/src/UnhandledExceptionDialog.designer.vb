Partial Class UnhandledExceptionDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnDetailOrSimple As System.Windows.Forms.Button
    Friend WithEvents tipShowHideDetails As System.Windows.Forms.ToolTip
    Friend WithEvents btnCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents tipHelp As System.Windows.Forms.ToolTip
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtExceptionType As System.Windows.Forms.TextBox
    Friend WithEvents txtExceptionMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkScreenshot As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublish As System.Windows.Forms.CheckBox
    Friend WithEvents txtExceptionDetail As System.Windows.Forms.TextBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UnhandledExceptionDialog))
        Me.chkScreenshot = New System.Windows.Forms.CheckBox()
        Me.chkPublish = New System.Windows.Forms.CheckBox()
        Me.btnDetailOrSimple = New System.Windows.Forms.Button()
        Me.txtExceptionDetail = New System.Windows.Forms.TextBox()
        Me.btnCopyToClipboard = New System.Windows.Forms.Button()
        Me.tipShowHideDetails = New System.Windows.Forms.ToolTip(Me.components)
        Me.tipHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtExceptionType = New System.Windows.Forms.TextBox()
        Me.txtExceptionMessage = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkScreenshot
        '
        Me.chkScreenshot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkScreenshot.Location = New System.Drawing.Point(16, 300)
        Me.chkScreenshot.Name = "chkScreenshot"
        Me.chkScreenshot.Size = New System.Drawing.Size(440, 16)
        Me.chkScreenshot.TabIndex = 0
        Me.chkScreenshot.Text = "Include Screenshot"
        Me.tipHelp.SetToolTip(Me.chkScreenshot, "Includes a screenshot of the application just before the exception occured when n" & _
                "otifying Example Support Services. This has no affect if ESS is not notified.")
        '
        'chkPublish
        '
        Me.chkPublish.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPublish.Location = New System.Drawing.Point(16, 284)
        Me.chkPublish.Name = "chkPublish"
        Me.chkPublish.Size = New System.Drawing.Size(440, 16)
        Me.chkPublish.TabIndex = 1
        Me.chkPublish.Text = "Notify Example Support Services of the Exception"
        Me.tipHelp.SetToolTip(Me.chkPublish, "Sends technical information about the exception to Example Support Services w" & _
                "hen you click Quit or Continue. Information to identify the computer the excepti" & _
                "on occured on may be sent, but no personal details are captured by ESS.")
        '
        'btnDetailOrSimple
        '
        Me.btnDetailOrSimple.Location = New System.Drawing.Point(16, 320)
        Me.btnDetailOrSimple.Name = "btnDetailOrSimple"
        Me.btnDetailOrSimple.Size = New System.Drawing.Size(92, 23)
        Me.btnDetailOrSimple.TabIndex = 2
        Me.btnDetailOrSimple.Text = "Show Details"
        '
        'txtExceptionDetail
        '
        Me.txtExceptionDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExceptionDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExceptionDetail.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExceptionDetail.Location = New System.Drawing.Point(16, 352)
        Me.txtExceptionDetail.Multiline = True
        Me.txtExceptionDetail.Name = "txtExceptionDetail"
        Me.txtExceptionDetail.ReadOnly = True
        Me.txtExceptionDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExceptionDetail.Size = New System.Drawing.Size(440, 36)
        Me.txtExceptionDetail.TabIndex = 3
        Me.txtExceptionDetail.TabStop = False
        Me.txtExceptionDetail.Text = ""
        Me.tipHelp.SetToolTip(Me.txtExceptionDetail, "Detailed technical information about the exception.")
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyToClipboard.Image = CType(resources.GetObject("btnCopyToClipboard.Image"), System.Drawing.Image)
        Me.btnCopyToClipboard.Location = New System.Drawing.Point(424, 320)
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.btnCopyToClipboard.Size = New System.Drawing.Size(28, 28)
        Me.btnCopyToClipboard.TabIndex = 4
        Me.btnCopyToClipboard.TabStop = False
        Me.tipHelp.SetToolTip(Me.btnCopyToClipboard, "Copies the details of the exception to the clipboard.")
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Location = New System.Drawing.Point(288, 400)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.TabIndex = 5
        Me.btnQuit.Text = "Quit"
        Me.tipHelp.SetToolTip(Me.btnQuit, "Quit the application.")
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.Location = New System.Drawing.Point(376, 400)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.TabIndex = 6
        Me.btnContinue.Text = "Continue"
        Me.tipHelp.SetToolTip(Me.btnContinue, "Attempt to continue running the application. The exception may cause adverse side" & _
                " affects that make this impossible.")
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(72, 8)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(384, 32)
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Text = "An unexpected error (called an exception) has occured in <appname>."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Exception Type:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Exception Message:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 56)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'txtExceptionType
        '
        Me.txtExceptionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExceptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExceptionType.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExceptionType.Location = New System.Drawing.Point(128, 92)
        Me.txtExceptionType.Name = "txtExceptionType"
        Me.txtExceptionType.ReadOnly = True
        Me.txtExceptionType.Size = New System.Drawing.Size(328, 18)
        Me.txtExceptionType.TabIndex = 11
        Me.txtExceptionType.TabStop = False
        Me.txtExceptionType.Text = ""
        '
        'txtExceptionMessage
        '
        Me.txtExceptionMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExceptionMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExceptionMessage.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExceptionMessage.Location = New System.Drawing.Point(128, 112)
        Me.txtExceptionMessage.Multiline = True
        Me.txtExceptionMessage.Name = "txtExceptionMessage"
        Me.txtExceptionMessage.ReadOnly = True
        Me.txtExceptionMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExceptionMessage.Size = New System.Drawing.Size(328, 40)
        Me.txtExceptionMessage.TabIndex = 12
        Me.txtExceptionMessage.TabStop = False
        Me.txtExceptionMessage.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(440, 32)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "A summary of the expection is shown below, which may help you to solve the proble" & _
            "m. Click Continue, correct the problem and try again."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(440, 40)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "If the exception summary does not help and this is the first time you have seen t" & _
            "his exception, please click Continue and try again. Otherwise, try clicking Qui" & _
            "t, reload the application and try again."
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(440, 68)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "If this does not resolve the problem, please make a note of circumstances leading" & _
            " up to the exception (eg: the button you clicked, or what you wanted the applica" & _
            "tion to do) and contact Example Support Services on 555 0100 or support@" & _
            "vendor.example for further assistance. Ticking the Notify ESS box below (if enabled" & _
            ") will help assist ESS in determining the cause of the exception."
        '
        'UnhandledExceptionDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 437)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtExceptionMessage)
        Me.Controls.Add(Me.txtExceptionType)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnCopyToClipboard)
        Me.Controls.Add(Me.txtExceptionDetail)
        Me.Controls.Add(Me.btnDetailOrSimple)
        Me.Controls.Add(Me.chkPublish)
        Me.Controls.Add(Me.chkScreenshot)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 384)
        Me.Name = "UnhandledExceptionDialog"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
