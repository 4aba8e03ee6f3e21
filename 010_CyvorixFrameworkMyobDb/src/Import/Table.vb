Option Strict On
Option Explicit On

Namespace Import
    ''' <summary>
    ''' Encapsulates mapping of a Myob table to its database equivalent.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Table : Implements ICloneable

        Public Const TablePrefixDefault As String = "MYOB_"

#Region " Constructor "

        ''' <summary>
        ''' TablePrefix is shared by all instances and is read only by the one-argument constructor.
        ''' Changing it renames only tables created afterwards. With the default, New Table("Card")
        ''' maps to "MYOB_Card".
        ''' </summary>
        Public Shared TablePrefix As String = TablePrefixDefault

        Public Sub New(ByVal myobTableName As String)
            _MyobTableName = myobTableName
            _DbTableName = TablePrefix + myobTableName
        End Sub

        Public Sub New(ByVal myobTableName As String, ByVal dbTableName As String)
            _MyobTableName = myobTableName
            _DbTableName = dbTableName
        End Sub

#End Region '" Constructor "

#Region " Properties "

        Private _MyobTableName As String
        Private _DbTableName As String

#Region " Accessors "

        ''' <summary>
        ''' Gets or sets the name of the MYOB table.
        ''' </summary>
        ''' <value>The name of the MYOB table.</value>
        ''' <returns>The name of the MYOB table.</returns>
        Public Property MyobTableName() As String
            Get
                Return _MyobTableName
            End Get
            Set(ByVal value As String)
                _MyobTableName = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the name of the DB table name equivalent to
        ''' the MYOB File name.
        ''' </summary>
        ''' <value>The name of the DB table.</value>
        ''' <returns>The name of the DB table.</returns>
        Public Property DbTableName() As String
            Get
                Return _DbTableName
            End Get
            Set(ByVal value As String)
                _DbTableName = value
            End Set
        End Property

#End Region '" Accessors "

#End Region '" Properties "

#Region " ICloneable Implementation "

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The copy takes both names as they stand, so it keeps the current DbTableName even if
            ' TablePrefix has changed since.
            Return New Table(_MyobTableName, _DbTableName)
        End Function

#End Region 'Region " ICloneable Implementation "

    End Class
End Namespace
