' Wraps one entity object bound for an external database together with a type label, a validation
' message and a transaction identifier. LGenExternalDbEntity narrows the untyped Entity to an
' LLBLGen entity, and the collection class checks HasValidationError across its items.
Option Strict On
Option Explicit On

Namespace Integration
    Public Class ExternalDbEntity

#Region " Properties "

        Private _Entity As Object
        Private _EntityType As String
        Private _ValidationError As String
        ''' <summary>
        ''' Held as Object with no conversion, so its type is whatever the caller supplies.
        ''' </summary>
        Private _TransactionIdentifier As Object

        Public Property Entity() As Object
            Get
                Return _Entity
            End Get
            Set(ByVal value As Object)
                _Entity = value
            End Set
        End Property

        Public Property EntityType() As String
            Get
                Return _EntityType
            End Get
            Set(ByVal value As String)
                _EntityType = value
            End Set
        End Property

        Public Property ValidationError() As String
            Get
                Return _ValidationError
            End Get
            Set(ByVal value As String)
                _ValidationError = value
            End Set
        End Property

        ''' <summary>
        ''' Any non-empty message counts as an error, including whitespace such as " ". Nothing and
        ''' the empty string both read as no error.
        ''' </summary>
        Public ReadOnly Property HasValidationError() As Boolean
            Get
                If _ValidationError IsNot Nothing AndAlso Not _ValidationError = String.Empty Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Property TransactionIdentifier() As Object
            Get
                Return _TransactionIdentifier
            End Get
            Set(ByVal value As Object)
                _TransactionIdentifier = value
            End Set
        End Property

#End Region 'Region " Properties "

#Region " Constructor "

        Public Sub New()

        End Sub

        Public Sub New(ByVal entity As Object)
            _Entity = entity
        End Sub

        ''' <summary>
        ''' Leaves ValidationError as Nothing, so a new entity reports no validation error.
        ''' </summary>
        Public Sub New(ByVal entity As Object, ByVal entityType As String)
            _Entity = entity
            _EntityType = entityType
        End Sub

#End Region 'Region " Constructor "

    End Class
End Namespace
