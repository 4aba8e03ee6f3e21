' Holds application-wide settings for binding to a view: advanced logging on or off, a
' synchronisation interval id and a default supplier currency code. Each of these three setters
' stores the value and notifies only on a real change, passing a name from the nested Properties
' class to DomainObjectBase's NotifyPropertyChanged. IsNew is a plain flag that raises no event.
Namespace Entities
Public Class SystemSetting
    Inherits DomainObjectBase

    Private _enableAdvancedLogging As Boolean
    Private _synchronisationIntervalId As Integer
    ''' <summary>
    ''' Starts empty rather than Nothing.
    ''' </summary>
    Private _defaultSupplierCurrencyCode As String = String.Empty
    Private m_IsNew As Boolean

    ''' <summary>
    ''' Names passed to NotifyPropertyChanged, each equal to its property's name.
    ''' </summary>
    Public Class Properties
        Public Const EnableAdvancedLogging As String = "EnableAdvancedLogging"
        Public Const SynchronisationIntervalId As String = "SynchronisationIntervalId"
        Public Const DefaultSupplierCurrencyCode As String = "DefaultSupplierCurrencyCode"
    End Class

    Public Property IsNew As Boolean
        Get
            Return m_IsNew
        End Get
        Set(ByVal value As Boolean)
            m_IsNew = value
        End Set
    End Property

    Public Property EnableAdvancedLogging As Boolean
        Get
            Return _enableAdvancedLogging
        End Get
        Set(ByVal value As Boolean)
            ' Setting the same value again raises nothing.
            If _enableAdvancedLogging <> value Then
                _enableAdvancedLogging = value
                NotifyPropertyChanged(Properties.EnableAdvancedLogging)
            End If
        End Set
    End Property

    Public Property DefaultSupplierCurrencyCode As String
        Get
            Return _defaultSupplierCurrencyCode
        End Get
        Set(ByVal value As String)
            ' The comparison ignores case, so setting "aud" over a stored "AUD" keeps "AUD" and
            ' raises no event.
            If Not String.Equals(_defaultSupplierCurrencyCode, value, StringComparison.OrdinalIgnoreCase) Then
                _defaultSupplierCurrencyCode = value
                NotifyPropertyChanged(Properties.DefaultSupplierCurrencyCode)
            End If
        End Set
    End Property

    Public Property SynchronisationIntervalId As Integer
        Get
            Return _synchronisationIntervalId
        End Get
        Set(ByVal value As Integer)
            ' Plain integer comparison; only the id is kept here, with no check against a list of
            ' valid ids.
            If _synchronisationIntervalId <> value Then
                _synchronisationIntervalId = value
                NotifyPropertyChanged(Properties.SynchronisationIntervalId)
            End If
        End Set
    End Property
End Class
End Namespace
