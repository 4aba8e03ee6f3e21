' Finds a tax code by its code. It searches the in-memory cache first, then pulls further pages
' from the AccountRight tax code service until one matches or no pages remain. GetEntity drives
' the paging, while FetchNextPage makes one request with retries and adds every returned item to
' the shared cache, so later lookups search all pages already read. Page number and first and last
' page flags live on the instance, so each lookup carries on where the previous one stopped.
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.GeneralLedger
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2
Public Class MyobEntityCacheIndexTaxCode
    Inherits MyobEntityCacheIndex

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        Dim myEntity As BaseEntity = Nothing
        ' The cache is searched only after at least one page has been requested.
        If _FetchedFirstPage Then
            'Retrieve it from the disconnected cache...
            myEntity = (From entity As BaseEntity In _entityCache
                       Where DirectCast(entity, TaxCode).Code = Code
                       Select entity).FirstOrDefault
        End If

        If myEntity Is Nothing Then
            ' The loop ends on a match or once the last page has been read. An exception from
            ' FetchNextPage ends it by passing out of GetEntity.
            Do While myEntity Is Nothing And Not _FetchedLastPage
                Dim entities As List(Of TaxCode) = FetchNextPage()
                ' Retrieve the entity if it's in this page...
                myEntity = (From entity As TaxCode In entities
                           Where entity.Code = Code
                           Select entity).FirstOrDefault
                ' As always, don't hammer MYOB's servers...
                If myEntity Is Nothing Then
                    Threading.Thread.Sleep(500)
                End If
            Loop
        End If

        ' we allow for null result, in this case we will create a new entity on saving...
        Return myEntity
    End Function

    Private Function FetchNextPage() As List(Of TaxCode)
        ' This is set before the request, so the next GetEntity searches the cache even if this
        ' fetch fails.
        _FetchedFirstPage = True
        Dim retryCount = 3
        Dim lastException As Exception
        Dim success As Boolean = False
        Dim query As String
        Dim results As PagedCollection(Of TaxCode)
        lastException = Nothing
        Dim concreteList As List(Of TaxCode) = Nothing

        ' Up to three attempts one second apart; a success ends the loop at once.
        Do While Not success And retryCount > 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' With, say, 100 records per page and a current page of 2, this gives
                    ' $top=100&$skip=200.
                    query = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' Limits results to codes starting with the index text. Single quotes are
                    ' doubled for the filter literal before URL escaping, so O'B becomes O''B.
                    query = String.Format("$filter=startswith(Code,'{0}') eq true&$top={1}&$skip={2}", Uri.EscapeDataString(_Index.Replace("'", "''")), _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim service As New TaxCodeService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
                results = service.GetRange(ConnectionProperties.CompanyFile, query, ConnectionProperties.CompanyFileCredentials, Nothing)
                success = True
                ' A missing NextPageLink marks the last page. The page counter moves on only after
                ' a successful call, so a retry asks for the same page.
                _FetchedLastPage = (results.NextPageLink Is Nothing)
                _currentPage = _currentPage + 1

                concreteList = results.Items.ToList
                _entityCache.AddRange(concreteList.ConvertAll(Of BaseEntity)(AddressOf ConvertTaxCodeToBaseEntity))
            Catch ex As Exception
                retryCount = retryCount - 1
                lastException = ex
                Threading.Thread.Sleep(1000)
            End Try
        Loop

        If Not success Then
            ' After three failures the last exception is wrapped, and its inner exception text is
            ' put into the message.
            Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", lastException.InnerException), lastException)
        End If

        Return concreteList
    End Function
    Private Function ConvertTaxCodeToBaseEntity(entity As TaxCode) As BaseEntity
        Return entity
    End Function
End Class
