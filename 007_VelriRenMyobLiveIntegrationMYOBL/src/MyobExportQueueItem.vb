' Wraps one SDK entity for the export queue with a caller-supplied tag and an export status. New
' items start Ready with an empty tag and no entity until one is assigned.
Imports MYOB.AccountRight.SDK.Contracts.Version2

Public Class MyobExportQueueItem
    Private _exportStatus As ExportStatusEnum = ExportStatusEnum.Ready
    Private _entity As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity = Nothing
    Private _tag As String = String.Empty

    Public Property ExportStatus() As ExportStatusEnum
        Get
            Return _exportStatus
        End Get
        Set(value As ExportStatusEnum)
            _exportStatus = value
        End Set
    End Property

    Public Property Entity() As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Get
            Return _entity
        End Get
        Set(value As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity)
            _entity = value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Return _tag
        End Get
        Set(value As String)
            _tag = value
        End Set
    End Property

    ''' <summary>
    ''' Only two states; MyobExportQueue counts Ready as pending and Exported as done.
    ''' </summary>
    Public Enum ExportStatusEnum
        Ready
        Exported
    End Enum
End Class
