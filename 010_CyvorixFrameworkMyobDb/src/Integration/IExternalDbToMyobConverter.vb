' Convert accepts one ExternalDbEntity or a collection and returns nothing, so its output is read
' from ConvertedEntities, a MyobWriteQueue. Progress and configuration are settable.
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy

Namespace Integration

  Public Interface IExternalDbToMyobConverter

    Sub Convert(ByVal entity As ExternalDbEntity)
    Sub Convert(ByVal entities As ExternalDbEntityCollection)
    Sub Clear()

    ReadOnly Property ConvertedEntities() As MyobWriteQueue
    Property Progress() As ProgressProxy.ProgressProxy
    Sub InitialiseFromConfiguration()
    Sub InitialiseFromConfiguration(ByVal configurationSection As String)

  End Interface

End Namespace
