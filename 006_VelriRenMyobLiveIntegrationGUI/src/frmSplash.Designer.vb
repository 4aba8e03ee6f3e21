<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim AppearanceLabel1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Dim UltraLabel1Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.bgwTestConfiguration = New System.ComponentModel.BackgroundWorker()
        Me.tmeTestConfiguration = New System.Windows.Forms.Timer(Me.components)
        Me.bgwCheckMyobLicense = New System.ComponentModel.BackgroundWorker()
        Me.pgbLoading = New System.Windows.Forms.ProgressBar()
        Me.lblVersion = New Infragistics.Win.Misc.UltraLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblLoadingStatus = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bgwTestConfiguration
        '
        Me.bgwTestConfiguration.WorkerReportsProgress = True
        '
        'tmeTestConfiguration
        '
        Me.tmeTestConfiguration.Interval = 1000
        '
        'pgbLoading
        '
        Me.pgbLoading.Location = New System.Drawing.Point(72, 237)
        Me.pgbLoading.Name = "pgbLoading"
        Me.pgbLoading.Size = New System.Drawing.Size(356, 23)
        Me.pgbLoading.TabIndex = 23
        '
        'lblVersion
        '
        AppearanceLabel1.BackColor = System.Drawing.Color.Transparent
        AppearanceLabel1.FontData.BoldAsString = "True"
        AppearanceLabel1.ForeColor = System.Drawing.Color.White
        AppearanceLabel1.TextHAlignAsString = "Right"
        AppearanceLabel1.TextVAlignAsString = "Middle"
        Me.lblVersion.Appearance = AppearanceLabel1
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(458, 243)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(130, 17)
        Me.lblVersion.TabIndex = 28
        Me.lblVersion.Text = "Version {0}"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(529, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'lblLoadingStatus
        '
        UltraLabel1Appearance.BackColor = System.Drawing.Color.Transparent
        UltraLabel1Appearance.FontData.BoldAsString = "True"
        UltraLabel1Appearance.ForeColor = System.Drawing.Color.White
        UltraLabel1Appearance.TextVAlignAsString = "Middle"
        Me.lblLoadingStatus.Appearance = UltraLabel1Appearance
        Me.lblLoadingStatus.AutoSize = True
        Me.lblLoadingStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadingStatus.Location = New System.Drawing.Point(0, 237)
        Me.lblLoadingStatus.Name = "lblLoadingStatus"
        Me.lblLoadingStatus.Size = New System.Drawing.Size(70, 17)
        Me.lblLoadingStatus.TabIndex = 26
        Me.lblLoadingStatus.Text = "Loading ..."
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(600, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLoadingStatus)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pgbLoading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VelriRen Integration For MYOB "
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bgwTestConfiguration As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmeTestConfiguration As System.Windows.Forms.Timer
    Friend WithEvents bgwCheckMyobLicense As System.ComponentModel.BackgroundWorker
    Friend WithEvents pgbLoading As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLoadingStatus As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As Infragistics.Win.Misc.UltraLabel
End Class
