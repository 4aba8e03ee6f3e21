' Stand-in for the MYOB AccountRight SDK: the general-ledger contracts (accounts, tax codes, jobs, categories) and their links.
Imports MYOB.AccountRight.SDK.Contracts.Version2

Namespace MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger

    Public Class Account
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
        Public Property IsHeader As Boolean
        ''' <summary>
        ''' Type is a plain string in this stub, whereas the SDK types it with its AccountType
        ''' enumeration.
        ''' </summary>
        Public Property Type As String
    End Class

    Public Class TaxCode
        Inherits BaseEntity
        Public Property Code As String
        Public Property Description As String
        Public Property Rate As Decimal
    End Class

    Public Class Job
        Inherits BaseEntity
        Public Property Number As String
        Public Property Name As String
        Public Property IsHeader As Boolean
    End Class

    Public Class Category
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
    End Class

    Public Class AccountLink
        Inherits BaseLink
        Public Property DisplayID As String
        Public Property Name As String
    End Class

    Public Class TaxCodeLink
        Inherits BaseLink
        Public Property Code As String
    End Class

    Public Class JobLink
        Inherits BaseLink
        Public Property Number As String
        Public Property Name As String
    End Class

    Public Class CategoryLink
        Inherits BaseLink
        Public Property DisplayID As String
        Public Property Name As String
    End Class

End Namespace
