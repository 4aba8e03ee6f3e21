<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayErrorMessage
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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Transaction", -1)
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ID")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ERRID")
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Title", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Descending, False)
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Location")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ExceptionObj")
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("btnSendError", 0)
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisplayErrorMessage))
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtErrorMessage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnCopy = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.llCyvorixwebsite = New System.Windows.Forms.LinkLabel
        Me.grdErrors = New Infragistics.Win.UltraWinGrid.UltraGrid
        CType(Me.txtErrorMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtErrorMessage
        '
        Me.txtErrorMessage.AlwaysInEditMode = True
        Me.txtErrorMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance8.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance8.BackColor2 = System.Drawing.Color.Transparent
        Appearance8.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance8.BorderColor2 = System.Drawing.Color.Transparent
        Me.txtErrorMessage.Appearance = Appearance8
        Me.txtErrorMessage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtErrorMessage.Location = New System.Drawing.Point(9, 415)
        Me.txtErrorMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.txtErrorMessage.MaxLength = 1000
        Me.txtErrorMessage.Multiline = True
        Me.txtErrorMessage.Name = "txtErrorMessage"
        Me.txtErrorMessage.ReadOnly = True
        Me.txtErrorMessage.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorMessage.Size = New System.Drawing.Size(763, 83)
        Me.txtErrorMessage.TabIndex = 79
        Me.txtErrorMessage.TabStop = False
        Me.txtErrorMessage.UseAppStyling = False
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Image = My.Resources.Resources.icons8_copy_24
        Me.btnCopy.Location = New System.Drawing.Point(742, 49)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(38, 34)
        Me.btnCopy.TabIndex = 83
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(125, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(565, 20)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Click on the help (?) icon on each error to find a solution in our knowledge base." & _
            ""
        '
        'llCyvorixwebsite
        '
        Me.llCyvorixwebsite.AutoSize = True
        Me.llCyvorixwebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llCyvorixwebsite.Location = New System.Drawing.Point(279, 29)
        Me.llCyvorixwebsite.Name = "llCyvorixwebsite"
        Me.llCyvorixwebsite.Size = New System.Drawing.Size(217, 17)
        Me.llCyvorixwebsite.TabIndex = 84
        Me.llCyvorixwebsite.TabStop = True
        Me.llCyvorixwebsite.Text = "kb.example"
        '
        'grdErrors
        '
        Me.grdErrors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdErrors.DisplayLayout.Appearance = Appearance7
        Me.grdErrors.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn3.Header.VisiblePosition = 0
        UltraGridColumn3.Hidden = True
        UltraGridColumn3.Width = 76
        UltraGridColumn7.Header.VisiblePosition = 1
        UltraGridColumn7.Width = 70
        UltraGridColumn1.Header.Caption = "Description"
        UltraGridColumn1.Header.VisiblePosition = 2
        UltraGridColumn1.Width = 216
        UltraGridColumn2.Header.Caption = "Error Details"
        UltraGridColumn2.Header.VisiblePosition = 3
        UltraGridColumn2.Width = 391
        UltraGridColumn4.Header.VisiblePosition = 4
        UltraGridColumn4.Hidden = True
        UltraGridColumn4.Width = 407
        UltraGridColumn5.Header.VisiblePosition = 5
        UltraGridColumn5.Hidden = True
        UltraGridColumn5.Width = 611
        UltraGridColumn19.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance18.BackColor = System.Drawing.Color.Lime
        Appearance18.ForeColor = System.Drawing.Color.Lime
        UltraGridColumn19.CellAppearance = Appearance18
        Appearance16.BorderColor = System.Drawing.Color.Lime
        Appearance16.FontData.SizeInPoints = 1.0!
        Appearance16.ForeColor = System.Drawing.Color.LawnGreen
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        Appearance16.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance16.ImageVAlign = Infragistics.Win.VAlign.Middle
        UltraGridColumn19.CellButtonAppearance = Appearance16
        UltraGridColumn19.Header.Caption = "Click ? for help"
        UltraGridColumn19.Header.VisiblePosition = 6
        UltraGridColumn19.NullText = "Whats this?"
        UltraGridColumn19.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn19.Width = 54
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn3, UltraGridColumn7, UltraGridColumn1, UltraGridColumn2, UltraGridColumn4, UltraGridColumn5, UltraGridColumn19})
        Me.grdErrors.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.grdErrors.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdErrors.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance11.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.grdErrors.DisplayLayout.GroupByBox.Appearance = Appearance11
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdErrors.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance5
        Me.grdErrors.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdErrors.DisplayLayout.GroupByBox.Hidden = True
        Appearance10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance10.BackColor2 = System.Drawing.SystemColors.Control
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdErrors.DisplayLayout.GroupByBox.PromptAppearance = Appearance10
        Me.grdErrors.DisplayLayout.MaxBandDepth = 2
        Me.grdErrors.DisplayLayout.MaxColScrollRegions = 1
        Me.grdErrors.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdErrors.DisplayLayout.NewColumnLoadStyle = Infragistics.Win.UltraWinGrid.NewColumnLoadStyle.Hide
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdErrors.DisplayLayout.Override.ActiveCellAppearance = Appearance13
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Me.grdErrors.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.grdErrors.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.grdErrors.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdErrors.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdErrors.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdErrors.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
        Me.grdErrors.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        Me.grdErrors.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.grdErrors.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdErrors.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Me.grdErrors.DisplayLayout.Override.CardAreaAppearance = Appearance14
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Appearance9.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdErrors.DisplayLayout.Override.CellAppearance = Appearance9
        Me.grdErrors.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdErrors.DisplayLayout.Override.CellPadding = 0
        Appearance3.BackColor = System.Drawing.SystemColors.Control
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.grdErrors.DisplayLayout.Override.GroupByRowAppearance = Appearance3
        Appearance4.TextHAlignAsString = "Left"
        Me.grdErrors.DisplayLayout.Override.HeaderAppearance = Appearance4
        Me.grdErrors.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdErrors.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Me.grdErrors.DisplayLayout.Override.RowAppearance = Appearance2
        Me.grdErrors.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdErrors.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdErrors.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.RowsAndCells
        Appearance1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdErrors.DisplayLayout.Override.TemplateAddRowAppearance = Appearance1
        Me.grdErrors.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdErrors.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdErrors.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdErrors.Location = New System.Drawing.Point(9, 49)
        Me.grdErrors.Name = "grdErrors"
        Me.grdErrors.Size = New System.Drawing.Size(733, 351)
        Me.grdErrors.TabIndex = 86
        Me.grdErrors.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDIPlus
        Me.grdErrors.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'frmDisplayErrorMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(781, 507)
        Me.Controls.Add(Me.grdErrors)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.llCyvorixwebsite)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.txtErrorMessage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 400)
        Me.Name = "frmDisplayErrorMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error Message"
        CType(Me.txtErrorMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtErrorMessage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents llCyvorixwebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents grdErrors As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
