' Holds the outcome of exporting one record: its table, reference, tag, description, an optional
' Guid, the SDK errors reported for it, and links to parent and child results. ExportResult
' decides success or failure solely from whether Errors is empty, and FormattedErrors turns those
' errors into one display string.
Imports MYOB.AccountRight.SDK

Public Class ExportResultItem
    Private m_TableName As String
    Private m_ReferenceNumber As String
    Private m_Tag As String
    Private _UID As Guid
    ''' <summary>
    ''' Created with the object and exposed only through a read-only property, so callers add errors
    ''' to this same list and Errors is never Nothing.
    ''' </summary>
    Private m_Errors As New List(Of MYOB.AccountRight.SDK.Error)
    Private m_Description As String
    Private _parentExportResultItem As ExportResultItem
    Private _childExportResultItems As New List(Of ExportResultItem)

    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property

    Public Property ReferenceNumber() As String
        Get
            Return m_ReferenceNumber
        End Get
        Set(value As String)
            m_ReferenceNumber = value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Return m_Tag
        End Get
        Set(value As String)
            m_Tag = value
        End Set
    End Property

    Public Property UID() As Guid
        Get
            Return _UID
        End Get
        Set(value As Guid)
            _UID = value
        End Set
    End Property

    Public ReadOnly Property Errors() As System.Collections.Generic.List(Of MYOB.AccountRight.SDK.Error)
        Get
            Return m_Errors
        End Get
    End Property

    Public ReadOnly Property FormattedErrors() As String
        Get
            ' An empty error list yields an empty string; messages are joined with a bare comma,
            ' so two errors "A" and "B" become "A,B".
            Dim errorList As New List(Of String)
            For Each err As MYOB.AccountRight.SDK.Error In m_Errors
                errorList.Add(err.Message)
            Next
            Return String.Join(",", errorList.ToArray)
        End Get
    End Property

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(value As String)
            m_Description = value
        End Set
    End Property

    Public Property ParentExportResultItem() As ExportResultItem
        Get
            Return _parentExportResultItem
        End Get
        Set(value As ExportResultItem)
            ' Setting a parent also registers this item in that parent's child list, so the value
            ' must not be Nothing; assigning the same parent twice adds this item twice, and
            ' switching parents leaves it in the old parent's list.
            _parentExportResultItem = value
            value.ChildExportResultItems.Add(Me)
        End Set
    End Property

    Public ReadOnly Property ChildExportResultItems() As List(Of ExportResultItem)
        Get
            Return _childExportResultItems
        End Get
    End Property

End Class
