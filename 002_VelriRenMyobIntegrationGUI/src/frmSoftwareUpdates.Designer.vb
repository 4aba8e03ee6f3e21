<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoftwareUpdates
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSoftwareUpdates))
        Me.progressBarUpdate = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.uteHistory = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnDownload = New Infragistics.Win.Misc.UltraButton()
        Me.btnInstall = New Infragistics.Win.Misc.UltraButton()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.picStatus = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.lblUpdate = New Infragistics.Win.Misc.UltraLabel()
        Me.ilst16 = New System.Windows.Forms.ImageList(Me.components)
        Me.UpdateToolTipManager = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        CType(Me.uteHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'progressBarUpdate
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.progressBarUpdate, 3)
        Me.progressBarUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.progressBarUpdate.Location = New System.Drawing.Point(3, 235)
        Me.progressBarUpdate.Name = "progressBarUpdate"
        Me.progressBarUpdate.Size = New System.Drawing.Size(631, 23)
        Me.progressBarUpdate.TabIndex = 4
        Me.progressBarUpdate.Text = "[Formatted]"
        '
        'uteHistory
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.uteHistory, 3)
        Me.uteHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uteHistory.Location = New System.Drawing.Point(3, 34)
        Me.uteHistory.Multiline = True
        Me.uteHistory.Name = "uteHistory"
        Me.uteHistory.ReadOnly = True
        Me.uteHistory.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.uteHistory.Size = New System.Drawing.Size(631, 195)
        Me.uteHistory.TabIndex = 5
        '
        'btnDownload
        '
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.btnDownload.Appearance = Appearance1
        Me.btnDownload.Location = New System.Drawing.Point(3, 264)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(104, 32)
        Me.btnDownload.TabIndex = 6
        Me.btnDownload.Text = "Download"
        Me.btnDownload.Visible = False
        '
        'btnInstall
        '
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Me.btnInstall.Appearance = Appearance2
        Me.btnInstall.Location = New System.Drawing.Point(113, 264)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(104, 32)
        Me.btnInstall.TabIndex = 7
        Me.btnInstall.Text = "Install Now"
        Me.btnInstall.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Me.btnClose.Appearance = Appearance3
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(530, 264)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 32)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.picStatus, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uteHistory, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnInstall, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.progressBarUpdate, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDownload, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUpdate, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(637, 299)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'picStatus
        '
        Me.picStatus.BorderShadowColor = System.Drawing.Color.Empty
        Me.picStatus.Location = New System.Drawing.Point(3, 3)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(28, 25)
        Me.picStatus.TabIndex = 0
        '
        'lblUpdate
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblUpdate, 2)
        Me.lblUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUpdate.Location = New System.Drawing.Point(113, 3)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(521, 25)
        Me.lblUpdate.TabIndex = 9
        '
        'ilst16
        '
        Me.ilst16.ImageStream = CType(resources.GetObject("ilst16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilst16.TransparentColor = System.Drawing.Color.Transparent
        Me.ilst16.Images.SetKeyName(0, "OK")
        Me.ilst16.Images.SetKeyName(1, "Error")
        Me.ilst16.Images.SetKeyName(2, "Info")
        '
        'UpdateToolTipManager
        '
        Me.UpdateToolTipManager.ContainingControl = Me
        '
        'frmSoftwareUpdates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(637, 299)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSoftwareUpdates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Software Updates"
        CType(Me.uteHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents progressBarUpdate As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents uteHistory As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnDownload As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnInstall As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents picStatus As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents ilst16 As ImageList
    Friend WithEvents lblUpdate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UpdateToolTipManager As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
End Class
