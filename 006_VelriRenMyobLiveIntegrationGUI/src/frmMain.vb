' Part of the main Windows form. This half declares the form's controls, its working state fields
' and constants, and the Dispose override. Dispose releases the designer's component container
' first and then hands off to the base Form's disposal.
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.BLL.FormHandlers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboExportSales As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboExportExpenses As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboExportPurchases As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents btnSoftwareUpdates As System.Windows.Forms.ToolStripButton
    Friend WithEvents programUpdater As wyDay.Controls.AutomaticUpdater
    Friend WithEvents UpdatesTimer As System.Windows.Forms.Timer
    Friend WithEvents UltraDataSource2 As Infragistics.Win.UltraWinDataSource.UltraDataSource
    Friend WithEvents tsCboConfigurationSelection As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnTimer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrAutoRun As System.Windows.Forms.Timer
    Friend WithEvents tmrAutoRunFlash As System.Windows.Forms.Timer
    Friend WithEvents cmsExportButton As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportandCombine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' These three status labels are plain Private fields without WithEvents, so no Handles clause
    ''' can bind to their events, unlike the fields around them.
    ''' </summary>
    Private mnuInvoicesDetails As System.Windows.Forms.ToolStripStatusLabel
    Private mnuExpensesDetails As System.Windows.Forms.ToolStripStatusLabel
    Private mnuInventoryDetails As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuOpenLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem

#Region "Class Members"

#Region "Form Specific Collections and objects"

    Private _CurrentBatch As VelriRen.MyobLiveIntegration.CW.Batch
    Private _ProgressProxy As Cyvorix.Framework.ProgressProxy.ProgressProxy
    Private _MYOBInvoices As VelriRen.MyobLiveIntegration.BLL.Invoice
    Private _oMyobResult As ExportResult

    ''' <summary>
    ''' Each of the two tabs, invoices and inventory, gets a key constant and a separate
    ''' display-text constant.
    ''' </summary>
    Private Const TabKeyInvoices As String = "UnpostedInvoices"
    Private Const TabKeyInventory As String = "UnpostedInventory"
    Private Const TabTextInvoices As String = "Unposted Invoices"
    Private Const TabTextInventory As String = "Unposted Inventory"

#End Region

#Region "Authentication Properties"
    ''' <summary>
    ''' Auto-implemented property that stays Nothing until something assigns it, so readers must
    ''' allow for an unset value.
    ''' </summary>
    Public Property MyobLicenseDetail As LicenseValidationMultiEntity(Of MyobSerialMulti)
#End Region

#Region "ControlPanel Mode"
    ''' <summary>
    ''' Until it is assigned, this holds the enum's zero value.
    ''' </summary>
    Private _ScreenMode As ScreenModeEnum
#End Region

#Region "Invoice exproting thoughDate"
    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue.
    ''' </summary>
    Private _LastInvoiceUpdateDateTo As DateTime
#End Region

#Region "Launching Config Form from Xtracker button"
#End Region

    ''' <summary>
    ''' Both flags start as False when the form is created.
    ''' </summary>
    Private _TimerState As Boolean
    Private _TimerStateRun As Boolean

#End Region

#Region "Class Methods"
#Region "frmMain_FormClosing"
    ''' <summary>
    ''' The debugger steps over this method rather than stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, the call comes from finalization and managed objects are
            ' left alone; components is Nothing when the designer created no components.
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base Form disposal still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region
#End Region

End Class
