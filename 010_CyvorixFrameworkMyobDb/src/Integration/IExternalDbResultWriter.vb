' Write takes no arguments, so it works on state set beforehand, such as the MyobResults array.
' Configuration loads from the default section or from a named one.
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy

Namespace Integration

  Public Interface IExternalDbResultWriter

    Property MyobResults() As MyobResultObject()
    Sub Write()
    Property Progress() As ProgressProxy.ProgressProxy
    Sub InitialiseFromConfiguration()
    Sub InitialiseFromConfiguration(ByVal configurationSection As String)

  End Interface

End Namespace
