' Writes one MyobWriteQueue or an array of them and exposes the results as MyobResultObject
' entries, the same array type that IExternalDbResultWriter.MyobResults takes.
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy

Namespace Integration

  Public Interface IMyobWriter

    ReadOnly Property WriteResultsCollection() As MyobResultObject()
    Property Progress() As ProgressProxy.ProgressProxy
    Sub Write(ByVal queue As MyobWriteQueue)
    Sub Write(ByVal queueCollection() As MyobWriteQueue)
    Sub InitialiseFromConfiguration()
    Sub InitialiseFromConfiguration(ByVal configurationSection As String)

  End Interface

End Namespace
