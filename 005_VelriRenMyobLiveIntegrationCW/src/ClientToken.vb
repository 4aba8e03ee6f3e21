''' <summary>
''' Pairs an integer with a Guid, both fixed by the constructor and exposed only through read-only
''' properties, so an instance never changes after creation.
''' </summary>
Public Class ClientToken
    Private _RandomInt As Integer = 0
    Private _ClientToken As Guid

    Public Sub New(oRandomInt As Integer, oClientToken As Guid)
        _RandomInt = oRandomInt
        _ClientToken = oClientToken
    End Sub

    Public ReadOnly Property RandomInt() As Integer
        Get
            Return _RandomInt
        End Get
    End Property

    Public ReadOnly Property ClientGuid() As Guid
        Get
            Return _ClientToken
        End Get
    End Property
End Class
