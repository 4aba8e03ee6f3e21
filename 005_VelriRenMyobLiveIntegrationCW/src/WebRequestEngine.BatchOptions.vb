Partial Public Class WebRequestEngine

    ' Program 1 sets these from its configuration before it retrieves a batch; its validation of
    ' the batch against the company file reads them.

    ''' <summary>Gets or sets whether missing MYOB customer cards are added rather than reported</summary>
    Public Property IsAddMYOBCustomerCards As Boolean

    ''' <summary>Gets or sets whether missing MYOB supplier cards are added rather than reported</summary>
    Public Property IsAddMYOBSupplierCards As Boolean

    ''' <summary>Gets or sets whether missing MYOB item cards are added rather than reported</summary>
    Public Property IsAddMYOBItemCards As Boolean

    ''' <summary>Gets or sets whether credits come from the PSA</summary>
    Public Property IsCreditsFromCW As Boolean

End Class
