''' <summary>
''' Serializable exception type whose three constructors pass any message and inner exception
''' unchanged to Exception.
''' </summary>
<Serializable()> _
Public Class ConfigurationException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerEx As Exception)
        MyBase.New(message, innerEx)
    End Sub

End Class
