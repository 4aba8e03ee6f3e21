Imports System.Threading
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Inventory
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory

Public Class MyobEntityCacheIndexItem
    Inherits MyobEntityCacheIndex

    ''' <summary>
    ''' Looks up an item by Number and loads pages from the company file only as they are needed.
    ''' Pages already loaded are searched first. After that, new pages are fetched one at a time
    ''' until a match appears or the last page is read, and then Nothing is returned.
    ''' </summary>
    Public Overrides Function GetEntity(ByVal Code As String) As BaseEntity
        Dim match As BaseEntity = Nothing

        If _FetchedFirstPage Then
            match = (From x In _entityCache Where CType(x, Item).Number = Code Select x).FirstOrDefault
        End If

        If match Is Nothing Then
            ' If the last page is already loaded, a miss returns Nothing without a request. With
            ' duplicate Numbers, the first one in cache order wins.
            Do Until match IsNot Nothing Or _FetchedLastPage
                Dim page As List(Of Item) = FetchNextPage()
                ' Only the new page is searched, because the cache scan already covered the
                ' earlier pages.
                match = (From x In page Where x.Number = Code Select x).FirstOrDefault
                If match Is Nothing Then
                    Thread.Sleep(500)
                End If
            Loop
        End If

        Return match
    End Function

    Private Function FetchNextPage() As List(Of Item)
        ' This is set before the request, so it stays set even if every attempt fails.
        _FetchedFirstPage = True

        Dim Attempts As Integer = 3
        Dim Succeeded As Boolean = False
        Dim lastException As Exception = Nothing
        Dim returnValue As List(Of Item) = Nothing

        Dim queryString As String
        Do Until Succeeded Or Attempts <= 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' For example, with 100 records per page and _currentPage at 2, the request
                    ' skips 200 records.
                    queryString = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    queryString = String.Format("$filter=startswith(Number,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim result As PagedCollection(Of Item) = New ItemService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService).GetRange(ConnectionProperties.CompanyFile, queryString, ConnectionProperties.CompanyFileCredentials, Nothing)
                Succeeded = True
                _FetchedLastPage = (result.NextPageLink Is Nothing)
                ' The page counter moves only after a success, so a retry asks for the same page
                ' again.
                _currentPage += 1
                returnValue = result.Items.ToList
                _entityCache.AddRange(returnValue.ConvertAll(AddressOf ConvertItemToBaseEntity))
            Catch ex As Exception
                ' There are three attempts, one second apart. After the third failure the last
                ' exception is wrapped and thrown below.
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

    ''' <summary>
    ''' Passed to ConvertAll so that the fetched Items can be added to the BaseEntity cache.
    ''' </summary>
    Private Function ConvertItemToBaseEntity(ByVal entity As Item) As BaseEntity
        Return entity
    End Function

End Class
