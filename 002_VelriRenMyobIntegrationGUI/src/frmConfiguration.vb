' Keeps the configuration form's state flags, disposes its components, and lets callers replace
' the form's TestErrorMessage instance.
Imports VelriRen.MyobIntegration.BLL.Helper
Imports Cyvorix.Framework.LicenseValidator

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    Private _TestConnectionPassed As Boolean = True
    Private _TestCWConnectionPassed As Boolean = True
    Private _MyobLicenseValidation As New LicenseValidationEntity(Of MyobSerial)
    Private _IsReadConfig As Boolean = True
    Private _TestLicense As Boolean = False
    Private _IsForceCheck As Boolean = False
    ''' <summary>
    ''' Starts as a new instance so the field is not Nothing before the TestErrorMessage property is
    ''' set.
    ''' </summary>
    Private _TestErrorMessage As New TestErrorMessage()
    Private _IsFromLoadApplication As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "CW Configuration"

    ''' <summary>
    ''' Write-only, so callers can supply the object but cannot read it back through this property.
    ''' </summary>
    Public WriteOnly Property TestErrorMessage() As TestErrorMessage
        Set(ByVal value As TestErrorMessage)
            _TestErrorMessage = value

        End Set
    End Property

#End Region
End Class
