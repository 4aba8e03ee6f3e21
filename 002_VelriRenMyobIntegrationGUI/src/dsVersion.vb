' The typed data set behind the version history grids (no folder holds it): one table, Version, with
' the columns Version, Date and Details that the forms fill and the grid layouts name.
<System.ComponentModel.DesignerCategory("code")>
Public Class dsVersion
    Inherits System.Data.DataSet

    Public Sub New()
        DataSetName = "dsVersion"
        ' The constructor adds the only table, so Version is present on every instance from the
        ' start.
        Tables.Add(New VersionDataTable)
    End Sub

    Public ReadOnly Property Version As VersionDataTable
        Get
            Return CType(Tables("Version"), VersionDataTable)
        End Get
    End Property

    Public Class VersionDataTable
        Inherits System.Data.DataTable

        Public Sub New()
            MyBase.New("Version")
            Columns.Add("Version", GetType(String))
            ' The column is typed Date, so any value assigned to it must convert to a Date.
            Columns.Add("Date", GetType(Date))
            Columns.Add("Details", GetType(String))
        End Sub

        Public Function NewVersionRow() As VersionRow
            ' NewRow builds its row through NewRowFromBuilder, so this cast to VersionRow
            ' succeeds.
            Return CType(NewRow(), VersionRow)
        End Function

        Public Sub AddVersionRow(ByVal row As VersionRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' DataTable calls this override, together with GetRowType, for every row it creates, which
        ''' makes each row of this table typed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New VersionRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(VersionRow)
        End Function
    End Class

    Public Class VersionRow
        Inherits System.Data.DataRow

        Friend Sub New(ByVal builder As System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Version As String
            Get
                Return CStr(Me("Version"))
            End Get
            Set(value As String)
                Me("Version") = value
            End Set
        End Property

        ''' <summary>
        ''' The property is named _Date, but the column it reads and writes is "Date".
        ''' </summary>
        Public Property _Date As Date
            Get
                ' CDate throws on DBNull, so reading this property before the column is set fails.
                Return CDate(Me("Date"))
            End Get
            Set(value As Date)
                Me("Date") = value
            End Set
        End Property

        Public Property Details As String
            Get
                Return CStr(Me("Details"))
            End Get
            Set(value As String)
                Me("Details") = value
            End Set
        End Property
    End Class

End Class
