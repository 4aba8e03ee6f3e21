Imports System.ComponentModel

Namespace Global.Cyvorix.Framework.NiniConfiguration

    ''' <summary>
    ''' A list source for binding a lookup: the rows come from the derived class (held in _Data),
    ''' with the column that keys a row, the column shown for it and the columns listed.
    ''' </summary>
    Public MustInherit Class ListSourceProxyBase
        Implements IListSource

        ''' <summary>
        ''' Left for the derived class to fill with the rows that its GetList override returns.
        ''' </summary>
        Protected _Data As Object
        Private _KeyColumn As String
        Private _DisplayTextColumn As String
        Private _DisplayColumns As String()

        ''' <summary>
        ''' The listed columns default to a one-element array holding only the display text column.
        ''' </summary>
        Protected Sub New(ByVal keyColumn As String, ByVal displayTextColumn As String)
            Me.New(keyColumn, displayTextColumn, New String() {displayTextColumn})
        End Sub

        Protected Sub New(ByVal keyColumn As String, ByVal displayTextColumn As String, ByVal displayColumns() As String)
            ' An empty name is rejected with the same ArgumentNullException as Nothing, for both
            ' the key and the display text column.
            If keyColumn Is Nothing OrElse keyColumn = String.Empty Then Throw New ArgumentNullException("keyColumn")
            If displayTextColumn Is Nothing OrElse displayTextColumn = String.Empty Then Throw New ArgumentNullException("displayTextColumn")
            _KeyColumn = keyColumn
            _DisplayTextColumn = displayTextColumn
            ' displayColumns is stored unchecked, so it may be Nothing or empty.
            _DisplayColumns = displayColumns
        End Sub

        Public ReadOnly Property KeyColumn() As String
            Get
                Return _KeyColumn
            End Get
        End Property

        Public ReadOnly Property DisplayTextColumn() As String
            Get
                Return _DisplayTextColumn
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored array itself, so a caller that changes an element changes what this
        ''' proxy reports.
        ''' </summary>
        Public ReadOnly Property DisplayColumns() As String()
            Get
                Return _DisplayColumns
            End Get
        End Property

        ''' <summary>
        ''' Under IListSource, True tells data binding that GetList returns a list of lists rather
        ''' than the rows themselves.
        ''' </summary>
        Public MustOverride ReadOnly Property ContainsListCollection() As Boolean Implements IListSource.ContainsListCollection

        Public MustOverride Function GetList() As IList Implements IListSource.GetList

    End Class

End Namespace
