''' <summary>
''' Bounds of the random wait before a cached licence result is checked again.
''' </summary>
Public Class CheckDateRange

    Public ReadOnly Property Minimum As TimeSpan
    Public ReadOnly Property Maximum As TimeSpan

    Public Sub New(minimum As TimeSpan, maximum As TimeSpan)
        _Minimum = minimum
        _Maximum = maximum
    End Sub

End Class
