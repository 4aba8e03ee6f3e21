' Serializable ApplicationException subclass that adds no members. Its four constructors pass
' straight to the base, and the SerializationInfo constructor lets a serialized instance be
' rebuilt.
Imports System.Runtime.Serialization

<Serializable()> Public Class PublishException
       Inherits System.ApplicationException

       Public Sub New(ByVal message As String, ByVal innerException As Exception)
           MyBase.New(message, innerException)
       End Sub

       Public Sub New(ByVal message As String)
           MyBase.New(message)
       End Sub

       Public Sub New()
           MyBase.New()
       End Sub

       Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
           MyBase.New(info, context)
       End Sub

   End Class
