Imports System.Threading
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger

Public Class MyobEntityCacheIndexJob
    Inherits MyobEntityCacheIndex

    ''' <summary>
    ''' Finds a non-header job by Number. Pages already loaded are searched first. More pages are
    ''' then requested until a match turns up or the last page is read, and if no job matches,
    ''' Nothing is returned.
    ''' </summary>
    Public Overrides Function GetEntity(ByVal Code As String) As BaseEntity
        Dim match As BaseEntity = Nothing

        ' The cache is searched only after a page has been requested.
        If _FetchedFirstPage Then
            match = (From x In _entityCache Where CType(x, Job).Number = Code Select x).FirstOrDefault
        End If

        If match Is Nothing Then
            ' Once the last page is known, a miss returns Nothing at once with no further request.
            ' If several jobs share a Number, the first one in cache order is returned.
            Do Until match IsNot Nothing Or _FetchedLastPage
                Dim page As List(Of Job) = FetchNextPage()
                ' Only the new page needs searching, because the earlier pages were covered by the
                ' cache scan.
                match = (From x In page Where x.Number = Code Select x).FirstOrDefault
                If match Is Nothing Then
                    Thread.Sleep(500)
                End If
            Loop
        End If

        Return match
    End Function

    Private Function FetchNextPage() As List(Of Job)
        ' This is marked before the request, so it stays set even if the fetch throws.
        _FetchedFirstPage = True

        Dim Attempts As Integer = 3
        Dim Succeeded As Boolean = False
        Dim lastException As Exception = Nothing
        Dim returnValue As List(Of Job) = Nothing

        Dim queryString As String
        ' There are up to three attempts, one second apart. A failed attempt leaves _currentPage
        ' unchanged, so the retry asks for the same page.
        Do Until Succeeded Or Attempts <= 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' Header jobs are excluded from every page, so $skip counts only non-header
                    ' jobs.
                    queryString = String.Format("$filter=IsHeader eq false&$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' The prefix filter and the header filter both apply; codes outside the prefix
                    ' are never fetched.
                    queryString = String.Format("$filter=IsHeader eq false and startswith(Number,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                ' Each attempt builds a new JobService from the shared ConnectionProperties and
                ' requests one page.
                Dim result As PagedCollection(Of Job) = New JobService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService).GetRange(ConnectionProperties.CompanyFile, queryString, ConnectionProperties.CompanyFileCredentials, Nothing)
                Succeeded = True
                _FetchedLastPage = (result.NextPageLink Is Nothing)
                ' For example, with 50 records per page, after two pages _currentPage is 2 and the
                ' next $skip is 100.
                _currentPage += 1
                returnValue = result.Items.ToList
                ' Jobs are appended in the order they are fetched, so the cache follows the
                ' server's paging order.
                _entityCache.AddRange(returnValue.ConvertAll(AddressOf ConvertJobToBaseEntity))
            Catch ex As Exception
                Attempts -= 1
                lastException = ex
                Thread.Sleep(1000)
            End Try
        Loop

        If Not Succeeded Then
            ' Reached only after three failed attempts, so lastException is set.
            Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", lastException.InnerException), lastException)
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Passed to ConvertAll so that the fetched Jobs can be added to the BaseEntity cache.
    ''' </summary>
    Private Function ConvertJobToBaseEntity(ByVal entity As Job) As BaseEntity
        Return entity
    End Function

End Class
