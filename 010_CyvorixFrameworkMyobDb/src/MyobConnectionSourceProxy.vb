' Builds a data-binding list by running one select statement against a MYOB connection the first
' time the list is requested. Both constructors hand the key, display-text and (optionally)
' display columns to the base class, then refuse a missing connection or an empty statement. The
' loaded table is cached in the base class's _Data, so once it is filled, later GetList calls
' return it without touching the connection.
Imports System.ComponentModel
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.NiniConfiguration


Public Class MyobConnectionSourceProxy
    Inherits ListSourceProxyBase

    Private _MyobConn As IMyobConnection
    Private _SelectStatement As String

    Public Sub New(ByVal conn As IMyobConnection, ByVal selectStatement As String, ByVal keyColumn As String, ByVal displayTextColumn As String)
        MyBase.New(keyColumn, displayTextColumn)

        If conn Is Nothing Then Throw New ArgumentNullException("conn")
        If selectStatement Is Nothing OrElse selectStatement = String.Empty Then Throw New ArgumentNullException("selectStatement")

        _MyobConn = conn
        _SelectStatement = selectStatement
    End Sub
    Public Sub New(ByVal conn As IMyobConnection, _
                   ByVal selectStatement As String, _
                   ByVal keyColumn As String, _
                   ByVal displayTextColumn As String, _
                   ByVal displayColumns() As String)
        MyBase.New(keyColumn, displayTextColumn, displayColumns)

        If conn Is Nothing Then Throw New ArgumentNullException("conn")
        If selectStatement Is Nothing OrElse selectStatement = String.Empty Then Throw New ArgumentNullException("selectStatement")

        _MyobConn = conn
        _SelectStatement = selectStatement
    End Sub

    Public Overrides ReadOnly Property ContainsListCollection() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Function GetList() As System.Collections.IList
        If _Data Is Nothing Then
            ' The connection is opened only for this single read and closed in the Finally, so a
            ' failing query still closes it. Because _Data stays Nothing after a failure, the next
            ' call tries the read again.
            _MyobConn.Open()
            Try
                _Data = _MyobConn.ReadDataTable(_SelectStatement)
            Finally
                If Not _MyobConn Is Nothing Then _MyobConn.Close()
            End Try
        End If
        ' Whatever ReadDataTable returned must implement IListSource; its own list is what binding
        ' controls see.
        Return CType(_Data, IListSource).GetList
    End Function
End Class
