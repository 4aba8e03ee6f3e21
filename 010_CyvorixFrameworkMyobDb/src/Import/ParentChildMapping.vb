Namespace Import

    ''' <summary>
    ''' One MYOB table with its key column and, for a detail table, the header table and the column
    ''' that points at it.
    ''' </summary>
    Public Class ParentChildMapping

        Private _MyobTableName As String
        Private _MyobTablePkColumnName As String
        Private _MyobParentName As String
        Private _MyobTableForeignKeyColumnName As String

        ''' <summary>
        ''' Constructor for a table with no header table: parent and foreign key are both Nothing,
        ''' so HasParent is False.
        ''' </summary>
        Public Sub New(ByVal myobTableName As String, ByVal myobTablePkColumnName As String)
            Me.New(myobTableName, myobTablePkColumnName, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Stores the four names as given, with no checks; a parent name passed without a foreign
        ''' key column still makes HasParent True.
        ''' </summary>
        Public Sub New(ByVal myobTableName As String, ByVal myobTablePkColumnName As String, ByVal myobParentName As String, ByVal myobTableForeignKeyColumnName As String)
            _MyobTableName = myobTableName
            _MyobTablePkColumnName = myobTablePkColumnName
            _MyobParentName = myobParentName
            _MyobTableForeignKeyColumnName = myobTableForeignKeyColumnName
        End Sub

        Public ReadOnly Property MyobTableName() As String
            Get
                Return _MyobTableName
            End Get
        End Property

        Public ReadOnly Property MyobTablePkColumnName() As String
            Get
                Return _MyobTablePkColumnName
            End Get
        End Property

        Public ReadOnly Property MyobParentName() As String
            Get
                Return _MyobParentName
            End Get
        End Property

        Public ReadOnly Property MyobTableForeignKeyColumnName() As String
            Get
                Return _MyobTableForeignKeyColumnName
            End Get
        End Property

        ''' <summary>
        ''' Decided by the parent name alone: Nothing or "" gives False, and the foreign key column
        ''' is not looked at. For example, ("Lines", "LineID", "Headers", "HeaderID") gives True,
        ''' while ("Headers", "HeaderID") gives False.
        ''' </summary>
        Public ReadOnly Property HasParent() As Boolean
            Get
                Return Not String.IsNullOrEmpty(_MyobParentName)
            End Get
        End Property

    End Class

End Namespace
