''' <summary>
''' The MYOB item number and description for one PSA line. With ProductIDOnly a line carrying a
''' product uses the product ID with the memo; any other line is the item of its GL account. A
''' condensed invoice summary ("1") has one line per GL type, so its item is the GL type.
''' An empty Description means the line keeps its own.
''' </summary>
Public Class RecordItemDisplay

    Private ReadOnly _ItemNumber As String = String.Empty
    Private ReadOnly _Description As String = String.Empty

    Public Sub New(ByVal oItemIDOption As String, ByVal oItemID As String, ByVal oGLTypeID As String, ByVal oMemo As String,
                   ByVal oAccount As PSAAccountingPackageClass, ByVal oInvoiceSummary As String)
        If oInvoiceSummary = "1" Then
            _ItemNumber = oGLTypeID
            _Description = oMemo
        ElseIf oItemIDOption = Constants.ItemID.ProductIDOnly AndAlso Not String.IsNullOrEmpty(oItemID) Then
            _ItemNumber = oItemID
            _Description = oMemo
        Else
            _ItemNumber = oAccount.AccountNumber
        End If
    End Sub

    Public ReadOnly Property ItemNumber As String
        Get
            Return _ItemNumber
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return _Description
        End Get
    End Property

End Class
