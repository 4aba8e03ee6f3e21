Imports System.Text.RegularExpressions

''' <summary>
''' Builds a MYOB job number from the Job Number Format setting. The format is text with column
''' tokens in braces, e.g. "{ProjectName}" or "{CompanyAccountNumber}-{JobNumber}". An empty
''' format keeps the job number of the accounting line.
''' </summary>
Public Class JobNumberColumns

    Public Enum TransactionType
        Invoice
        Expense
        Purchase
    End Enum

    ''' <summary>
    ''' The tokens a format may hold. ProjectName is filled only for sales, cut at the project
    ''' name delimiter; Prefix is the supplier card prefix.
    ''' </summary>
    Public Shared ReadOnly Columns As String() = {"JobNumber", "ProjectName", "Prefix", "CompanyAccountNumber", "SalesTerritory"}

    Private ReadOnly _Format As String = String.Empty

    Public Sub New()
    End Sub

    Public Sub New(ByVal oFormat As String)
        _Format = If(oFormat, String.Empty)
    End Sub

    ''' <summary>True when every brace pair names a known column and no brace is left open.</summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Dim rest As String = Regex.Replace(_Format, "\{(\w+)\}", Function(m) If(Columns.Contains(m.Groups(1).Value), String.Empty, "{"))
            Return Not rest.Contains("{") AndAlso Not rest.Contains("}")
        End Get
    End Property

    Public Function BuildJobNumber(ByVal oFormat As String, ByVal oProjectNameDelimiter As String, ByVal oRow As DataRow,
                                   ByVal oJobNumber As String, ByVal oPrefix As String, ByVal oType As TransactionType) As String
        If String.IsNullOrEmpty(oFormat) Then Return oJobNumber

        Return Regex.Replace(oFormat, "\{(\w+)\}",
            Function(m)
                Select Case m.Groups(1).Value
                    Case "JobNumber"
                        Return oJobNumber
                    Case "Prefix"
                        Return oPrefix
                    Case "ProjectName"
                        If oType <> TransactionType.Invoice Then Return String.Empty
                        Dim projectName As String = ColumnText(oRow, "ProjectName")
                        If Not String.IsNullOrEmpty(oProjectNameDelimiter) AndAlso projectName.Contains(oProjectNameDelimiter) Then
                            projectName = projectName.Substring(0, projectName.IndexOf(oProjectNameDelimiter))
                        End If
                        Return projectName.Trim()
                    Case Else
                        Return ColumnText(oRow, m.Groups(1).Value)
                End Select
            End Function)
    End Function

    Private Shared Function ColumnText(ByVal oRow As DataRow, ByVal oColumn As String) As String
        If oRow Is Nothing OrElse Not oRow.Table.Columns.Contains(oColumn) Then Return String.Empty
        Return Convert.ToString(oRow(oColumn))
    End Function

End Class
