' Describes how one MYOB field relates to a PSA table and field, wrapping a MyobMapping together
' with three flags: truncate, identifier and MYOB account number. FieldMappingList stores these
' and finds them by MyobFieldName. An instance made with the full constructor always has a
' MyobMapping; one made with the parameterless constructor never gets one, because the MyobMapping
' property has no setter.
Imports Cyvorix.Framework.MyobDb.Common

Public Class FieldMapping
    Private _MyobMapping As MyobMapping = Nothing
    Private _MyobFileName As String
    Private _PSATableName As String
    Private _PSAFileName As String
    Private _IsTruncate As Boolean
    Private _IsIdentifier As Boolean
    Private _IsMyobAccountNumber As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The boolean arguments come in the order IsTruncate, IsMyobAccountNumber, IsIdentifier, which
    ''' differs from the field order; swapping the last two at a call site still compiles but flips
    ''' those flags.
    ''' </summary>
    Public Sub New(ByVal oMapping As MyobMapping, ByVal MyobFileName As String, _
                   ByVal PSATableName As String, ByVal PSAFileName As String, ByVal IsTruncate As Boolean, ByVal IsMyobAccountNumber As Boolean, ByVal IsIdentifier As Boolean)
        ' Fails fast on a missing mapping; the name strings and flags are stored without any
        ' check.
        If IsNothing(oMapping) Then Throw New ArgumentNullException("oMapping")
        Me._MyobMapping = oMapping
        Me._MyobFileName = MyobFileName
        Me._PSATableName = PSATableName
        Me._PSAFileName = PSAFileName
        Me._IsTruncate = IsTruncate
        Me._IsIdentifier = IsIdentifier
        Me._IsMyobAccountNumber = IsMyobAccountNumber 'TT7721
    End Sub

    Public ReadOnly Property MyobMapping() As MyobMapping
        Get
            Return _MyobMapping
        End Get
    End Property

    ''' <summary>
    ''' Backed by _MyobFileName; this value is the key FieldMappingList compares against in its
    ''' name-based Contains and indexer.
    ''' </summary>
    Public Property MyobFieldName() As String
        Get
            Return _MyobFileName
        End Get
        Set(ByVal Value As String)
            _MyobFileName = Value
        End Set
    End Property

    Public Property PSATableName() As String
        Get
            Return _PSATableName
        End Get
        Set(ByVal Value As String)
            _PSATableName = Value
        End Set
    End Property

    Public Property PSAFieldName() As String
        Get
            Return _PSAFileName
        End Get
        Set(ByVal Value As String)
            _PSAFileName = Value
        End Set
    End Property

    Public Property IsTruncate() As Boolean
        Get
            Return _IsTruncate
        End Get
        Set(ByVal Value As Boolean)
            _IsTruncate = Value
        End Set
    End Property

    Public Property IsIdentifier() As Boolean
        Get
            Return _IsIdentifier
        End Get
        Set(ByVal Value As Boolean)
            _IsIdentifier = Value
        End Set
    End Property
    'TT7721
    Public Property IsMyobAccountNumber() As Boolean
        Get
            Return _IsMyobAccountNumber
        End Get
        Set(ByVal Value As Boolean)
            _IsMyobAccountNumber = Value
        End Set
    End Property
End Class
