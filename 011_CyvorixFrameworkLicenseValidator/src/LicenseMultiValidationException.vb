''' <summary>
''' Signals multi-licence validation failures and keeps the usual message, inner-exception and
''' serialisation constructors.
''' </summary>
<Serializable()>
Public Class LicenseMultiValidationException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception)

        MyBase.New(message, inner)

    End Sub

    ''' <summary>
    ''' Rebuilds the exception from stored data when it is deserialised.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        MyBase.New(info, context)

    End Sub

End Class
