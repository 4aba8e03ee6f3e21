' Holds one unit of work queued on a company file: the action and its message, the API endpoint,
' the entity with its related row or entity, and whether it completed or failed with an error.
Namespace Entities
Public Class CompanyFileTask

    Public Sub New()

    End Sub

    Private m_EntityType As DataEntityType
    Public Property ActionType As ActionType
    Public Property ActionMessage As String
    Public Property ApiEndPoint As String
    Public Property RelateDataRow As DataRow
    Public Property RelatedEntity As Object
    Public Property Entity As Object
    Public Property Completed As Boolean
    Public Property ErrorMessage As String

    Public Property EntityType As DataEntityType
        Get
            Return m_EntityType
        End Get
        Private Set(value As DataEntityType)
            m_EntityType = value
        End Set
    End Property

End Class
End Namespace
