Partial Class ErrorDialogInternal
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnDetailOrSimple As System.Windows.Forms.Button
    Friend WithEvents tipShowHideDetails As System.Windows.Forms.ToolTip
    Friend WithEvents btnCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents tipHelp As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnButton3 As System.Windows.Forms.Button
    Friend WithEvents btnButton1 As System.Windows.Forms.Button
    Friend WithEvents btnButton2 As System.Windows.Forms.Button
    Friend WithEvents btnButton4 As System.Windows.Forms.Button
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ErrorDialogInternal))
        Me.btnDetailOrSimple = New System.Windows.Forms.Button
        Me.txtDetail = New System.Windows.Forms.TextBox
        Me.btnCopyToClipboard = New System.Windows.Forms.Button
        Me.tipShowHideDetails = New System.Windows.Forms.ToolTip(Me.components)
        Me.tipHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnButton1 = New System.Windows.Forms.Button
        Me.btnButton3 = New System.Windows.Forms.Button
        Me.btnButton2 = New System.Windows.Forms.Button
        Me.btnButton4 = New System.Windows.Forms.Button
        Me.lblHeader = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtSummary = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnDetailOrSimple
        '
        Me.btnDetailOrSimple.Location = New System.Drawing.Point(16, 176)
        Me.btnDetailOrSimple.Name = "btnDetailOrSimple"
        Me.btnDetailOrSimple.Size = New System.Drawing.Size(92, 23)
        Me.btnDetailOrSimple.TabIndex = 2
        Me.btnDetailOrSimple.Text = "Show Details"
        '
        'txtDetail
        '
        Me.txtDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDetail.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetail.Location = New System.Drawing.Point(16, 208)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ReadOnly = True
        Me.txtDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetail.Size = New System.Drawing.Size(440, 36)
        Me.txtDetail.TabIndex = 3
        Me.txtDetail.TabStop = False
        Me.txtDetail.Text = ""
        Me.tipHelp.SetToolTip(Me.txtDetail, "Detailed technical information about the exception.")
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyToClipboard.Image = CType(resources.GetObject("btnCopyToClipboard.Image"), System.Drawing.Image)
        Me.btnCopyToClipboard.Location = New System.Drawing.Point(424, 176)
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.btnCopyToClipboard.Size = New System.Drawing.Size(28, 28)
        Me.btnCopyToClipboard.TabIndex = 4
        Me.btnCopyToClipboard.TabStop = False
        Me.tipHelp.SetToolTip(Me.btnCopyToClipboard, "Copies the details of the exception to the clipboard.")
        '
        'btnButton1
        '
        Me.btnButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnButton1.Location = New System.Drawing.Point(16, 272)
        Me.btnButton1.Name = "btnButton1"
        Me.btnButton1.Size = New System.Drawing.Size(100, 23)
        Me.btnButton1.TabIndex = 5
        Me.btnButton1.Text = "Button1"
        '
        'btnButton3
        '
        Me.btnButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnButton3.Location = New System.Drawing.Point(240, 272)
        Me.btnButton3.Name = "btnButton3"
        Me.btnButton3.Size = New System.Drawing.Size(100, 23)
        Me.btnButton3.TabIndex = 14
        Me.btnButton3.Text = "Button3"
        '
        'btnButton2
        '
        Me.btnButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnButton2.Location = New System.Drawing.Point(128, 272)
        Me.btnButton2.Name = "btnButton2"
        Me.btnButton2.Size = New System.Drawing.Size(100, 23)
        Me.btnButton2.TabIndex = 15
        Me.btnButton2.Text = "Button2"
        '
        'btnButton4
        '
        Me.btnButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnButton4.Location = New System.Drawing.Point(352, 272)
        Me.btnButton4.Name = "btnButton4"
        Me.btnButton4.Size = New System.Drawing.Size(100, 23)
        Me.btnButton4.TabIndex = 16
        Me.btnButton4.Text = "Button4"
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(72, 8)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(384, 44)
        Me.lblHeader.TabIndex = 7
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
        'txtSummary
        '
        Me.txtSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSummary.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSummary.Location = New System.Drawing.Point(16, 64)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ReadOnly = True
        Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSummary.Size = New System.Drawing.Size(440, 88)
        Me.txtSummary.TabIndex = 12
        Me.txtSummary.TabStop = False
        Me.txtSummary.Text = ""
        '
        'ErrorDialogInternal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 313)
        Me.Controls.Add(Me.btnButton4)
        Me.Controls.Add(Me.btnButton2)
        Me.Controls.Add(Me.btnButton3)
        Me.Controls.Add(Me.txtSummary)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnButton1)
        Me.Controls.Add(Me.btnCopyToClipboard)
        Me.Controls.Add(Me.txtDetail)
        Me.Controls.Add(Me.btnDetailOrSimple)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErrorDialogInternal"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
