Imports System.Threading
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Contact
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact

Public Class MyobEntityCacheIndexSupplier
    Inherits MyobEntityCacheIndex

    ''' <summary>
    ''' Finds a supplier by DisplayID. It first searches the suppliers already cached, then loads
    ''' further pages one at a time until the code is found or the server reports no further page.
    ''' If nothing is found, it returns Nothing.
    ''' </summary>
    Public Overrides Function GetEntity(ByVal Code As String) As BaseEntity
        Dim match As BaseEntity = Nothing

        If _FetchedFirstPage Then
            match = (From x In _entityCache Where CType(x, Supplier).DisplayID = Code Select x).FirstOrDefault
        End If

        If match Is Nothing Then
            ' If _FetchedLastPage is already true, a miss returns Nothing without contacting the
            ' server.
            Do Until match IsNot Nothing Or _FetchedLastPage
                Dim page As List(Of Supplier) = FetchNextPage()
                ' Each new page is searched on its own, because the earlier pages were covered by
                ' the cache scan. If DisplayIDs repeat, the first one in the page wins.
                match = (From x In page Where x.DisplayID = Code Select x).FirstOrDefault
                If match Is Nothing Then
                    ' When the code is still missing, there is a half-second pause before the next
                    ' page is requested.
                    Thread.Sleep(500)
                End If
            Loop
        End If

        Return match
    End Function

    Private Function FetchNextPage() As List(Of Supplier)
        ' Set before the request, so later lookups scan the cache even if this fetch fails.
        _FetchedFirstPage = True

        Dim Attempts As Integer = 3
        Dim Succeeded As Boolean = False
        Dim lastException As Exception = Nothing
        Dim returnValue As List(Of Supplier) = Nothing

        Dim queryString As String
        ' There are at most three attempts, with a one-second wait after each failure. The error
        ' thrown below wraps the last exception.
        Do Until Succeeded Or Attempts <= 0
            Try
                If _Index.Equals(String.Empty) Then
                    queryString = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' Restricts loading to DisplayIDs beginning with _Index.
                    queryString = String.Format("$filter=startswith(DisplayID,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                ' A new SupplierService is created for each attempt from the shared connection
                ' settings.
                Dim result As PagedCollection(Of Supplier) = New SupplierService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService).GetRange(ConnectionProperties.CompanyFile, queryString, ConnectionProperties.CompanyFileCredentials, Nothing)
                Succeeded = True
                ' Set from the response before the page counter moves on; no next-page link means
                ' the list is complete.
                _FetchedLastPage = (result.NextPageLink Is Nothing)
                ' The counter advances only on success, so a retry requests the same $skip. For
                ' example, with 100 records per page, the second page skips 100.
                _currentPage += 1
                returnValue = result.Items.ToList
                ' The page is added to the cache in fetch order, so later calls to GetEntity find
                ' it without a request.
                _entityCache.AddRange(returnValue.ConvertAll(AddressOf ConvertSupplierToBaseEntity))
            Catch ex As Exception
                Attempts -= 1
                lastException = ex
                Thread.Sleep(1000)
            End Try
        Loop

        If Not Succeeded Then
            Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", lastException.InnerException), lastException)
        End If

        Return returnValue
    End Function

    Private Function ConvertSupplierToBaseEntity(ByVal entity As Supplier) As BaseEntity
        ' Widening to BaseEntity lets the page be stored in the shared cache list.
        Return entity
    End Function

End Class
