' Contract for an import job: Import, Delete and PurgeAll, alongside a Tables collection and a
' settable progress reporter.
Imports Cyvorix.Framework.ProgressProxy

Namespace Import

  Public Interface IImport

    Sub Import()
    Sub Delete()
    Sub PurgeAll()

    ReadOnly Property Tables() As TableCollection
    Property Progress() As ProgressProxy.ProgressProxy

  End Interface

End Namespace
