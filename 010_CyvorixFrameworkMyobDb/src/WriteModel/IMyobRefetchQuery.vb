' Supplies an OdbcCommand query built for a given MyobRecord.
Imports System.Data.Odbc

Namespace WriteModel

  Public Interface IMyobRefetchQuery

    Function GetRefetchQuery(ByVal record As MyobRecord) As OdbcCommand

  End Interface

End Namespace
