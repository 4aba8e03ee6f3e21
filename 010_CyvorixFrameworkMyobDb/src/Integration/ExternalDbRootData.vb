Option Strict On
Option Explicit On

Namespace Integration
    Public Class ExternalDbRootData

#Region " Constructors "

        Public Sub New()

        End Sub

        Public Sub New(ByVal data As ExternalDbEntity)
            _Data = data
        End Sub

        ''' <summary>
        ''' Only this constructor sets Resend and FailedTransactionId. The others leave them as
        ''' False and Nothing.
        ''' </summary>
        Public Sub New(ByVal data As ExternalDbEntity, ByVal resend As Boolean, ByVal failedTransactionId As Object)
            _Data = data
            _Resend = resend
            _FailedTransactionId = failedTransactionId
        End Sub

#End Region 'Region " Constructors "

#Region " Properties "

        Private _Data As ExternalDbEntity

        Public Property Data() As ExternalDbEntity
            Get
                Return _Data
            End Get
            Set(ByVal value As ExternalDbEntity)
                _Data = value
            End Set
        End Property

        ''' <summary>
        ''' Resend is stored as given. Nothing in this class requires FailedTransactionId to be set
        ''' when Resend is True.
        ''' </summary>
        Private _Resend As Boolean

        ''' <summary>
        ''' If you want to resend a failed transaction to the Myob file, set the Resend
        ''' property to true and set the FailedTransactionId of this transaction. The transaction will be
        ''' restored and resent.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Resend() As Boolean
            Get
                Return _Resend
            End Get
            Set(ByVal value As Boolean)
                _Resend = value
            End Set
        End Property

        Private _FailedTransactionId As Object

        ''' <summary>
        ''' If you are writing data to a DB which also contains Myob failures, you can resend those failures
        ''' by setting this property to the id of the failed transaction.
        ''' </summary>        
        Public Property FailedTransactionId() As Object
            Get
                Return _FailedTransactionId
            End Get
            Set(ByVal value As Object)
                _FailedTransactionId = value
            End Set
        End Property

#End Region 'Region " Properties "

    End Class
End Namespace
