' Moves data as TransportPackage objects. Send accepts a package or any Object, ReceiveAll returns
' an array and ReceiveNext returns one package, and LastTransportId is typed as Object.
Imports Cyvorix.Framework.ProgressProxy

Namespace Integration

  Public Interface ITransport

    Property Progress() As ProgressProxy.ProgressProxy
    Sub Send(ByVal data As Object)
    Sub Send(ByVal data As TransportPackage)
    Function ReceiveAll() As TransportPackage()
    Function ReceiveNext() As TransportPackage
    Sub UpdateDatabaseTransportId()
    ReadOnly Property LastTransportId() As Object
    Sub InitialiseFromConfiguration()
    Sub InitialiseFromConfiguration(ByVal configurationSection As String)

  End Interface

End Namespace
