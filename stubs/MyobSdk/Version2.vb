' Stand-in for the MYOB AccountRight SDK: the base record, link and page contracts.
Namespace MYOB.AccountRight.SDK.Contracts.Version2

    Public MustInherit Class BaseEntity
        Public Property UID As Guid
        Public Property URI As Uri
        Public Property RowVersion As String
    End Class

    ''' <summary>
    ''' A reference from one record to another, by UID.
    ''' </summary>
    Public MustInherit Class BaseLink
        Public Property UID As Guid
        Public Property URI As Uri
    End Class

    ''' <summary>
    ''' One page of a GetRange; NextPageLink is Nothing on the last page.
    ''' </summary>
    Public Class PagedCollection(Of T)
        Public Property Items As T()
        Public Property NextPageLink As Uri
        Public Property Count As Long
    End Class

End Namespace
