' Stand-in for the MYOB AccountRight SDK: the card contracts (customers, suppliers, employees) and their links.
Imports MYOB.AccountRight.SDK.Contracts.Version2

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Contact

    ''' <summary>
    ''' The SDK's Card also holds addresses, notes and a balance; this stub keeps only names,
    ''' display ID and flags.
    ''' </summary>
    Public MustInherit Class Card
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property CompanyName As String
        Public Property FirstName As String
        Public Property LastName As String
        Public Property IsIndividual As Boolean
        Public Property IsActive As Boolean = True
    End Class

    Public Class Customer
        Inherits Card
    End Class

    Public Class Supplier
        Inherits Card
    End Class

    Public Class Employee
        Inherits Card
    End Class

    Public Class CustomerLink
        Inherits BaseLink
        Public Property DisplayID As String
        Public Property Name As String
    End Class

    Public Class SupplierLink
        Inherits BaseLink
        Public Property DisplayID As String
        Public Property Name As String
    End Class

    Public Class EmployeeLink
        Inherits BaseLink
        Public Property DisplayID As String
        Public Property Name As String
    End Class

End Namespace
