' Backs the configuration form's load and close steps. Load attaches a percentage filter to the
' tax-rate editor, runs the form's setup routines and sets the window title from the application
' version. Load then starts a background update check. Closing is refused while either
' connection-test worker is still running. The MYOB validation properties collect one message line
' per invalid field, and an empty result means the fields are valid.
Imports Infragistics.Win.UltraWinEditors
Imports VelriRen.MyobIntegration.BLL.Helper
Imports System.Text
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.GUI.Helper

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each payment-term code is paired with its display text. These are shared, public and
    ''' writable fields, not constants.
    ''' </summary>
    Public Shared CODCode As String = "COD"
    Public Shared CODValue As String = "Cash On Delivery"
    Public Shared PrepaidCode As String = "PPD"
    Public Shared PrepaidValue As String = "Prepaid"
    Public Shared GNDCode As String = "GND"
    Public Shared GNDValue As String = "In a Given Number of Days"
    Public Shared DOMCode As String = "DOM"
    Public Shared DOMValue As String = "On a day of the Month"
    Public Shared NDAECode As String = "NDAE"
    Public Shared NDAEValue As String = "In a Given Number of Days After the end of the Month"
    Public Shared DMAECode As String = "DMAE"
    Public Shared DMAEValue As String = "On a Day of the Month After the end of the Month"

    Public Property IsFromLoadApplication() As Boolean
        Get
            Return _IsFromLoadApplication
        End Get
        Set(ByVal value As Boolean)
            _IsFromLoadApplication = value
        End Set
    End Property

    ''' <summary>
    ''' Every read rebuilds the whole message string, so the file-existence checks run again each
    ''' time.
    ''' </summary>
    Private ReadOnly Property IsValidMyobControls() As Boolean
        Get
            Return IsValidMyobControlsString = String.Empty
        End Get
    End Property
    ''' <summary>
    ''' A path is checked for existence only when it is not blank, so one field adds at most one
    ''' line. For example, a blank username and a missing application file give two lines.
    ''' </summary>
    Private ReadOnly Property IsValidMyobControlsString() As String
        Get
            Dim resultString As String = String.Empty
            If txtMyobFileLocation.Text.Trim = String.Empty Then
                resultString += "Please enter an Myob Company File path." + Environment.NewLine
            ElseIf (Not IO.File.Exists(txtMyobFileLocation.Text)) Then
                resultString += String.Format("MYOB Company File path '{0}' does not exist.", txtMyobFileLocation.Text) + Environment.NewLine
            End If
            If txtMyobUsername.Text.Trim = String.Empty Then
                resultString += "Please enter an MYOB Username." + Environment.NewLine
            End If
            If txtMyobApplicationLocation.Text.Trim = String.Empty Then
                resultString += "Please enter an Myob Application File path." + Environment.NewLine
            ElseIf (Not IO.File.Exists(txtMyobApplicationLocation.Text)) Then
                resultString += String.Format("MYOB Application File path '{0}' does not exist.", txtMyobApplicationLocation.Text) + Environment.NewLine
            End If
            Return resultString
        End Get
    End Property

    Private Sub frmConfiguration_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sb = New StringBuilder
        ' Only whether any text was collected matters. The collected text is never shown, and a
        ' fixed message is displayed instead.
        If bgwCWTesting.IsBusy Then
            sb.Append("VelriRen test connection is currently." + Environment.NewLine)
        End If
        If bgwMYOBTest.IsBusy Then
            sb.Append("MYOB connection test is currently in the process." + Environment.NewLine)
        End If

        If sb.ToString <> String.Empty Then
            MessageBox.Show("You cannot close this screen as there is a test connection currently being processed.", "Close Configuration Screen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub frmConfiguration_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The filter is attached before ReadConfig, so values loaded into the editor already pass
        ' through it.
        uneTaxRate.DataFilter = New PercentageDataFilter(PercentageDataFilter.PercentageSettings.DivideByOneHundred)

        PopulateComboBox()
        ReadConfig()
        SetErrorMessage()

        Text = String.Format("Velriren Integration for MYOB Classic - v{0}", My.Application.Info.Version.ToString)


        ' The update check runs on a worker, so the form finishes loading without waiting for it.
        bgwCheckUpdates.RunWorkerAsync()
    End Sub

End Class
