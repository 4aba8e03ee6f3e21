''' <summary>
''' Provides data for the DeserialisationError event.
''' </summary>
Public Class DeserialisationErrorEventArgsMulti(Of T)
    Inherits EventArgs

    ''' <summary>
    ''' Stream and Exception are fixed at construction. Value and ReThrow are the only members a
    ''' handler can change.
    ''' </summary>
    Private ReadOnly _Stream As System.IO.Stream

    Private _Value As LicenseValidationMultiEntity(Of T)

    Public ReadOnly Property Stream As IO.Stream
        Get
            Return _Stream
        End Get
    End Property

    Private ReadOnly _Exception As Exception
    Public ReadOnly Property Exception As Exception
        Get
            Return _Exception
        End Get
    End Property

    Dim _ReThrow As Boolean = False
    ''' <summary>
    ''' Gets or sets whether the error should be rethrown (if there is no "catch" pathway) after the event is raised. The default is false.
    ''' </summary>
    Public Property ReThrow As Boolean
        Get
            Return _ReThrow
        End Get
        Set(value As Boolean)
            _ReThrow = value
        End Set
    End Property

    Public Property Value As LicenseValidationMultiEntity(Of T)
        Get
            Return _Value
        End Get
        Set(value As LicenseValidationMultiEntity(Of T))
            _Value = value
        End Set
    End Property

    ''' <summary>
    ''' Friend: instances are only created inside this assembly.
    ''' </summary>
    Friend Sub New(exception As Exception, stream As IO.Stream, value As LicenseValidationMultiEntity(Of T))
        _Exception = exception
        _Stream = stream
        _Value = value
    End Sub

End Class
