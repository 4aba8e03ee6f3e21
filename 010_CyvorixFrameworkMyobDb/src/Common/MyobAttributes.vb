Imports System.Runtime.InteropServices

Namespace Common

    ''' <summary>
    ''' The code an enum member stands for in the company file and the connection string.
    ''' </summary>
    <ComVisible(True), AttributeUsage(AttributeTargets.Field)> _
    Public Class MyobEnumAttribute
        Inherits Attribute

        Private _StringRepresentation As String

        Public Sub New(ByVal stringRepresentation As String)
            _StringRepresentation = stringRepresentation
        End Sub

        Public ReadOnly Property StringRepresentation() As String
            Get
                Return _StringRepresentation
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The connection string key a connection property is written under.
    ''' </summary>
    <ComVisible(True), AttributeUsage(AttributeTargets.Property)> _
    Public Class MyobConnectionStringKeyAttribute
        Inherits Attribute

        Private _StringRepresentation As String

        Public Sub New(ByVal stringRepresentation As String)
            _StringRepresentation = stringRepresentation
        End Sub

        Public ReadOnly Property StringRepresentation() As String
            Get
                Return _StringRepresentation
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The schema version number a schema enum member stands for.
    ''' </summary>
    <ComVisible(True), AttributeUsage(AttributeTargets.Field)> _
    Public Class MyobSchemaVersionAttribute
        Inherits Attribute

        Private _SchemaVersion As Double

        Public Sub New(ByVal schemaVersion As Double)
            _SchemaVersion = schemaVersion
        End Sub

        Public ReadOnly Property SchemaVersion() As Double
            Get
                Return _SchemaVersion
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The Import table a MyobTableEnum member writes to, its place in the insert order and whether
    ''' its records are header and line rows.
    ''' </summary>
    <ComVisible(True), AttributeUsage(AttributeTargets.Field)> _
    Public Class MyobTableInformationAttribute
        Inherits Attribute

        Private _TableName As String
        Private _InsertOrder As Integer
        Private _MultiLine As Boolean

        Public Sub New(ByVal tableName As String, ByVal insertOrder As Integer, ByVal multiLine As Boolean)
            _TableName = tableName
            _InsertOrder = insertOrder
            _MultiLine = multiLine
        End Sub

        Public ReadOnly Property TableName() As String
            Get
                Return _TableName
            End Get
        End Property

        Public ReadOnly Property InsertOrder() As Integer
            Get
                Return _InsertOrder
            End Get
        End Property

        Public ReadOnly Property MultiLine() As Boolean
            Get
                Return _MultiLine
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The DataFileCountry code of a MyobCountryEnum member, as the schema's countryCode holds it.
    ''' </summary>
    <ComVisible(True), AttributeUsage(AttributeTargets.Field)> _
    Public Class MyobCountryCodeAttribute
        Inherits Attribute

        Private _CountryCode As String

        Public Sub New(ByVal countryCode As String)
            _CountryCode = countryCode
        End Sub

        Public ReadOnly Property CountryCode() As String
            Get
                Return _CountryCode
            End Get
        End Property
    End Class

End Namespace
