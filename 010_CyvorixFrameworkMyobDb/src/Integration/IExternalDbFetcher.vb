Imports Cyvorix.Framework.ProgressProxy

Namespace Integration

  Public Interface IExternalDbFetcher

    '#### The ExternalDb Entities fetched by or to be written by the Fetcher.
    ReadOnly Property Entities() As ExternalDbEntityCollection
    '#### This should contain an open connection to the ExternalDb.
    Property Data() As ExternalDbRootData
    ReadOnly Property TransactionFailed() As Boolean
    Property Progress() As ProgressProxy.ProgressProxy
    ''' <summary>Performs the actual operation of fetching data
    ''' into the Entities List.</summary>
    Sub Fetch()
    ''' <summary>
    ''' The overload picks whether a validation failure raises or is only recorded.
    ''' </summary>
    Sub Validate()
    Sub Validate(ByVal throwOnError As Boolean)
    ''' <summary>
    ''' TransactionIdentifier is the read-back for CreateTransaction; TransactionFailed reports its
    ''' outcome.
    ''' </summary>
    Sub CreateTransaction()
    ReadOnly Property TransactionIdentifier() As Object
    ''' <summary>
    ''' Every pipeline interface has this pair; the overload takes a named configuration section.
    ''' </summary>
    Sub InitialiseFromConfiguration()
    Sub InitialiseFromConfiguration(ByVal configurationSection As String)

  End Interface

End Namespace
