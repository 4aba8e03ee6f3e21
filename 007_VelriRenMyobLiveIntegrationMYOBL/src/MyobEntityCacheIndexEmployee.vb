' Looks up employees by DisplayID through a cache that fills one page at a time from the
' AccountRight employee service, fetching only while the cache lacks a match. GetEntity scans the
' inherited _entityCache first, then calls FetchNextPage until a page holds the code or the last
' page arrives. Each fetched page is appended to the cache and advances _currentPage, so later
' lookups resume where earlier ones stopped.
Imports System.Threading
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Contact
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact


Public Class MyobEntityCacheIndexEmployee
    Inherits MyobEntityCacheIndex

    Public Overrides Function GetEntity(ByVal Code As String) As BaseEntity
        Dim match As BaseEntity = Nothing

        ' Before any page is fetched the cache is not searched.
        If _FetchedFirstPage Then
            match = (From x In _entityCache Where CType(x, Employee).DisplayID = Code Select x).FirstOrDefault
        End If

        If match Is Nothing Then
            ' Once _FetchedLastPage is set, a code missing from the cache returns Nothing with no
            ' further request.
            Do Until match IsNot Nothing Or _FetchedLastPage
                Dim page As List(Of Employee) = FetchNextPage()
                match = (From x In page Where x.DisplayID = Code Select x).FirstOrDefault
                If match Is Nothing Then
                    Thread.Sleep(500)
                End If
            Loop
        End If

        Return match
    End Function

    Private Function FetchNextPage() As List(Of Employee)
        _FetchedFirstPage = True

        Dim Attempts As Integer = 3
        Dim Succeeded As Boolean = False
        Dim lastException As Exception = Nothing
        Dim returnValue As List(Of Employee) = Nothing

        Dim queryString As String
        Do Until Succeeded Or Attempts <= 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' $skip is computed as _recordsPerPage * _currentPage, so with 100 per page
                    ' and _currentPage 2 the query skips 200 rows.
                    queryString = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' A non-empty _Index limits results to DisplayIDs that start with it.
                    queryString = String.Format("$filter=startswith(DisplayID,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim result As PagedCollection(Of Employee) = New EmployeeService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService).GetRange(ConnectionProperties.CompanyFile, queryString, ConnectionProperties.CompanyFileCredentials, Nothing)
                Succeeded = True
                ' A missing NextPageLink marks this page as the last one.
                _FetchedLastPage = (result.NextPageLink Is Nothing)
                _currentPage += 1
                returnValue = result.Items.ToList
                _entityCache.AddRange(returnValue.ConvertAll(AddressOf ConvertEmployeeToBaseEntity))
            Catch ex As Exception
                ' There are three attempts one second apart, and then the last exception is
                ' wrapped and thrown.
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

    Private Function ConvertEmployeeToBaseEntity(ByVal entity As Employee) As BaseEntity
        Return entity
    End Function

End Class
