Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Linq

#Region "MyobMapping class"
'''<summary>An object to represent a mapping between a Myob table and and array of one or
''' more mapping datasources
''' </summary>
Public Class MyobMapping

#Region "Constructors"
    ''' <summary>
    ''' Leaves MyobTableName empty and MappingDatasourceList as a new empty list.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The list passed in is stored as given, so later changes the caller makes to it show in this
    ''' mapping. Passing Nothing replaces the empty default list.
    ''' </summary>
    Public Sub New(ByVal MyobTableName As String, ByVal oMappingDatasourceList As IList(Of MappingDatasource))
        MyBase.New()

        Me._MyobTableName = MyobTableName
        Me._MappingDatasourceList = oMappingDatasourceList
    End Sub
#End Region

#Region "Private and public variables"
    Private _MyobTableName As String = String.Empty
#End Region

#Region "Public interface"

    ''' <summary>The non-qualified name of the Myob table</summary>
    Public Property MyobTableName() As String
        Get
            Return Me._MyobTableName
        End Get
        Set(ByVal Value As String)
            Me._MyobTableName = Value
        End Set
    End Property

    ''' <summary> The list of mapping datasources for the Myob table (one for Myob default mappings, 
    ''' and any for the source datasources to which the mapping applies) </summary>
    Public Property MappingDatasourceList() As IList(Of MappingDatasource)
        Get
            Return Me._MappingDatasourceList
        End Get
        Set(ByVal Value As IList(Of MappingDatasource))
            Me._MappingDatasourceList = Value
        End Set
    End Property
#End Region

#Region "Private variables"
    ''' <summary>
    ''' This initialiser runs before any constructor body, so the second constructor's assignment
    ''' overrides it.
    ''' </summary>
    Private _MappingDatasourceList As IList(Of MappingDatasource) = New List(Of MappingDatasource)
#End Region
End Class
#End Region

#Region "MyobMappingList class"
'''<summary>A Collection object used to store MyobMapping objects, and contains Add and other
''' relevant facility functions
''' </summary>
Public Class MyobMappingList
    Inherits CollectionBase

#Region "Collection base implementation"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Contains(ByVal oMyobMapping As MyobMapping) As Boolean
        Return List.Contains(oMyobMapping)
    End Function

    ''' <summary>
    ''' Compares with the VB string = operator, under which Nothing and an empty string are equal. A
    ''' Nothing name therefore matches an unnamed mapping.
    ''' </summary>
    Public Function Contains(ByVal oMyobTableName As String) As Boolean
        For Each oItem As MyobMapping In List
            If oItem.MyobTableName = oMyobTableName Then
                Return True
            End If
        Next

        Return False
    End Function

    Default Public Property Item(ByVal index As Integer) As MyobMapping
        ' The appropriate item is retrieved from the List object and
        ' explicitly cast to the MyobMapping type, then returned to the 
        ' caller.
        Get
            Return CType(List(index), MyobMapping)
        End Get

        ' The appropriate item in the List is set to the value
        ' passed in through the value parameter.
        Set(ByVal Value As MyobMapping)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first mapping with the name, so a later duplicate is never reached by name.
    ''' Throws InvalidOperationException rather than returning Nothing when none matches.
    ''' </summary>
    Default Public Property Item(ByVal oMyobTableName As String) As MyobMapping
        Get
            Dim oMyobMapping As MyobMapping = Nothing
            For Each oItem As MyobMapping In List
                If oItem.MyobTableName = oMyobTableName Then
                    oMyobMapping = oItem
                    Exit For
                End If
            Next

            ' if no mapping is found with the given name, throw an exception
            If IsNothing(oMyobMapping) Then
                Throw New InvalidOperationException(String.Format("Could not find MyobMapping in list with Myob Table Name '{0}'.", oMyobTableName))
            Else
                Return oMyobMapping
            End If
        End Get
        Set(value As MyobMapping)
            ' Replaces an existing mapping in place. A name not already in the list throws from
            ' the getter, so this setter cannot add.
            Me(IndexOf(Me(oMyobTableName))) = value
        End Set
    End Property

    Public Sub Add(ByVal item As MyobMapping)

        ' Invokes the List object's Add method to add the given
        ' MyobMapping to the internal list.
        List.Add(item)

    End Sub

    ''' <summary>
    ''' Matches by Equals, which MyobMapping does not override, so only the same instance is found.
    ''' </summary>
    Public Function IndexOf(ByVal item As MyobMapping) As Integer

        ' Invokes the List object's IndexOf method, which returns
        ' the index of the given MyobMapping in the internal list.
        Return List.IndexOf(item)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As MyobMapping)

        ' Invokes the List object's Insert method to add the given
        ' MyobMapping to the internal list at the specified index.
        List.Insert(index, item)

    End Sub

    ''' <summary>
    ''' Removing an item that is not in the list does nothing.
    ''' </summary>
    Public Sub Remove(ByVal item As MyobMapping)

        ' If the given MyobMapping is in the internal list, then
        ' invoke the List object's Remove method to remove it.
        If List.Contains(item) Then List.Remove(item)

    End Sub
#End Region
End Class
#End Region
