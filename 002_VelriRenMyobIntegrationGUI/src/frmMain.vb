' Declares the state and designer controls for the program's main Windows Forms window, as one
' part of a partial class. The fields hold the current batch, a progress proxy, license detail,
' the form and screen modes, and a set of flags. For each of invoices, expenses and purchases they
' also keep a success count, a fail count and amount totals. The constructor runs
' InitializeComponent. Dispose releases the designer's component container before disposing the
' base form.
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.MyobDb
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.WebRequests
Imports System.Drawing
Imports System.ComponentModel
Imports Cyvorix.Framework.LicenseValidator
Imports System.Threading
Imports Cyvorix.Framework.DefaultExceptionHandler.Engine
Imports log4net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Members"
    Private _CurrentBatch As Batch = Nothing
    Private _ProgressProxy As ProgressProxy = Nothing
    Private _IsFormLoad As Boolean = True
    Private _MYOBInvoices As BLL.Invoice = Nothing

    Private _IsCalledFromInvoiceExportAs As Boolean = True
    Private _IsCalledFromExpenseExportAs As Boolean = True
    Private _IsCalledFromInventoryExportAs As Boolean = True

    ''' <summary>
    ''' Tallies start at zero; counts are Integer while amounts are Double, so totals can carry
    ''' fractional values.
    ''' </summary>
    Private _InvoiceNumberOfSuccess As Integer = 0
    Private _InvoiceNumberOfFail As Integer = 0
    Private _InvoiceTotalAmountSuccess As Double = 0
    Private _InvoiceTotalAmountFail As Double = 0

    Private _ExpenseNumberOfSuccess As Integer = 0
    Private _ExpenseNumberOfFail As Integer = 0
    Private _ExpenseTotalAmountSuccess As Double = 0
    Private _ExpenseTotalAmountFail As Double = 0

    Private _PurchaseNumberOfSuccess As Integer = 0
    Private _PurchaseNumberOfFail As Integer = 0
    Private _PurchaseTotalAmountSuccess As Double = 0
    Private _PurchaseTotalAmountFail As Double = 0

    Private _ApplicationImageList As New ImageList

    Private _FormMode As MainFormModeEnum = MainFormModeEnum.Normal
    Private _LogPath As String = String.Empty
    Private _MyobLicenseDetail As LicenseValidationEntity(Of MyobSerial) = Nothing
    Private _ScreenMode As ScreenModeEnum
    ''' <summary>
    ''' DateTime.MinValue is the starting value, before any date is stored.
    ''' </summary>
    Private _LastInvoiceUpdateDateTo As DateTime = DateTime.MinValue
    Private _ClickFromConfigurationForm As Boolean = False
    Private _FormPopulating As Boolean = False
    ''' <summary>
    ''' Has no initializer, so it starts False like any uninitialized Boolean field.
    ''' </summary>
    Private _TimerState As Boolean

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run here, because it creates the controls declared below.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                ' Guards against components being Nothing.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This sits in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboExportSales As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboExportExpenses As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboExportPurchases As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents btnSoftwareUpdates As System.Windows.Forms.ToolStripButton
    Friend WithEvents programUpdater As wyDay.Controls.AutomaticUpdater
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to their events.
    ''' </summary>
    Friend WithEvents UpdatesTimer As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
