''' <summary>
''' The accounting package's view of one PSA line: the GL account it posts to and the job (the
''' line's GL class) it is booked against.
''' </summary>
Public Class PSAAccountingPackageClass

    Private ReadOnly _AccountNumber As String
    Private ReadOnly _JobNumber As String

    Public Sub New(ByVal oRow As DataRow)
        _AccountNumber = Convert.ToString(oRow("AccountNumber")).Trim()
        _JobNumber = Convert.ToString(oRow("Class")).Trim()
    End Sub

    Public ReadOnly Property AccountNumber As String
        Get
            Return _AccountNumber
        End Get
    End Property

    Public ReadOnly Property JobNumber As String
        Get
            Return _JobNumber
        End Get
    End Property

End Class
