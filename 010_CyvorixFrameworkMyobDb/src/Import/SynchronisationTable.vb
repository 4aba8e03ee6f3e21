' Describes one table to synchronise by its name, the column or columns that identify a record,
' and an ordered list of extra where-clause conditions. A table is set up in one of two ways: from
' the enumeration, which fills in a fixed name and key column, or from an explicit name and column
' array. Conditions are then appended one at a time, and each is stored with its own leading OR or
' AND connective.
Namespace Import

    ''' <summary>
    ''' Describes a MYOB table to synchronise, its unique columns and its conditions.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SynchronisationTable

#Region " Properties "

        Private _TableName As String
        Private _UniqueColumnName() As String
        ''' <summary>
        ''' Starts as an empty list, so the Add*WhereClause methods work straight away. Replacing it
        ''' through ConditionList with Nothing makes them throw NullReferenceException.
        ''' </summary>
        Private _ConditionList As New List(Of String)

#Region " Accessors "

        ''' <summary>
        ''' Gets or sets the name of the MYOB table.
        ''' </summary>
        Public Property TableName() As String
            Get
                Return _TableName
            End Get
            Set(ByVal value As String)
                _TableName = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the columns that uniquely identify a record.
        ''' </summary>
        Public Property UniqueColumnName() As String()
            Get
                Return _UniqueColumnName
            End Get
            Set(ByVal value As String())
                _UniqueColumnName = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the list of where clause conditions.
        ''' </summary>
        Public Property ConditionList() As List(Of String)
            Get
                Return _ConditionList
            End Get
            Set(ByVal value As List(Of String))
                _ConditionList = value
            End Set
        End Property

#End Region 'Region " Accessors "

#End Region 'Region " Properties "

#Region " Constructor "

        Public Sub New(ByVal tableType As SynchronisationTableTypeEnum)
            InitialiseForTableType(tableType)
        End Sub

        Public Sub New(ByVal tableName As String, ByVal uniqueColumnName As String())
            _TableName = tableName
            _UniqueColumnName = uniqueColumnName
        End Sub

#End Region 'Region " Constructor "

#Region " Members "

        ''' <summary>
        ''' Customers, Employees and Suppliers all use CardIdentification as the key column. An
        ''' Integer cast to the enumeration that matches no case leaves both the name and the key
        ''' columns Nothing.
        ''' </summary>
        Private Sub InitialiseForTableType(ByVal tableType As SynchronisationTableTypeEnum)
            Select Case tableType
                Case SynchronisationTableTypeEnum.Accounts
                    _TableName = "Accounts"
                    Me._UniqueColumnName = New String() {"AccountNumber"}
                Case SynchronisationTableTypeEnum.Customers
                    _TableName = "Customers"
                    Me._UniqueColumnName = New String() {"CardIdentification"}
                Case SynchronisationTableTypeEnum.Employees
                    _TableName = "Employees"
                    Me._UniqueColumnName = New String() {"CardIdentification"}
                Case SynchronisationTableTypeEnum.Jobs
                    _TableName = "Jobs"
                    Me._UniqueColumnName = New String() {"JobNumber"}
                Case SynchronisationTableTypeEnum.Suppliers
                    _TableName = "Suppliers"
                    Me._UniqueColumnName = New String() {"CardIdentification"}
            End Select
        End Sub

        ''' <summary>
        ''' Always prepends "OR " without checking for an existing prefix, so "OR A = 1" is stored
        ''' as "OR OR A = 1". AddOrWhereClause checks for the prefix first.
        ''' </summary>
        Public Sub AddWhereClause(ByVal whereClause As String)
            whereClause = whereClause.Trim()
            _ConditionList.Add(String.Format("OR {0}", whereClause))
        End Sub

        Public Sub AddOrWhereClause(ByVal whereClause As String)
            whereClause = whereClause.Trim()
            ' Upper-casing makes the check case-insensitive, and the trailing space keeps words
            ' such as ORDER from matching. For example, " or B = 2 " is stored as "or B = 2",
            ' while "B = 2" becomes "OR B = 2".
            If whereClause.ToUpper().StartsWith("OR ") Then
                _ConditionList.Add(whereClause)
            Else
                _ConditionList.Add(String.Format("OR {0}", whereClause))
            End If
        End Sub

        Public Sub AddAndWhereClause(ByVal whereClause As String)
            whereClause = whereClause.Trim()
            ' The same rule applies with AND: "and C = 3" is kept after trimming, but "ANDX = 1"
            ' lacks the space and becomes "AND ANDX = 1".
            If whereClause.ToUpper().StartsWith("AND ") Then
                _ConditionList.Add(whereClause)
            Else
                _ConditionList.Add(String.Format("AND {0}", whereClause))
            End If
        End Sub

#End Region 'Region " Members "

        Public Enum SynchronisationTableTypeEnum As Integer
            Accounts = 0
            Customers = 1
            Employees = 2
            Jobs = 3
            Suppliers = 4
        End Enum

    End Class
End Namespace
