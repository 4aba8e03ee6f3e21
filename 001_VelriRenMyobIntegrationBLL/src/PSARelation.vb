Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Linq

#Region "PSARelation class"
''' <summary>The PSARelation class is used to create instances of relationship objects between tables
''' within the VelriRenPSA database. Typically a PSARelation will refer to a pair of PSATables
''' identified by their respective TableNames contained in the object, previously stored in the PSA
''' TableSchema vif. These may also represent Relationships that are derived from PSACustomFields.
''' The PSA_CustomFieldValues PSACustomFields are loaded as Relationship objects that are derived
''' during PSATableSchema loading save occuring at the RefreshPSATableSchema stage of loading.
''' </summary>
Public Class PSARelation

#Region "Constructors"
    ''' <summary>
    ''' Leaves all three names as Nothing until they are set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>Overloaded constructor to populate the object at creation time.
    ''' </summary>
    ''' <param name="RelationName">The name of the relation.</param>
    ''' <param name="ParentTableName">The name of the Parent table in the constraint.</param>
    ''' <param name="ChildTableName">The name of the child table in the constraint.</param>
    Public Sub New(ByVal RelationName As String, _
                   ByVal ParentTableName As String, _
                   ByVal ChildTableName As String)
        MyBase.New()

        Me._RelationName = RelationName
        Me._ParentTableName = ParentTableName
        Me._ChildTableName = ChildTableName
    End Sub

#End Region

#Region "Public properties"
    ' The RelationName is used to identify the relationship involved
    ' and is usually the name of the table and primary key value used
    ' in its formatting e.g. "Company_id"
    Public Property RelationName() As String
        Get
            Return Me._RelationName
        End Get
        Set(ByVal Value As String)
            Me._RelationName = Value
        End Set
    End Property

    ' The name of the Parent table in a parent/child pairing
    Public Property ParentTableName() As String
        Get
            Return Me._ParentTableName
        End Get
        Set(ByVal Value As String)
            Me._ParentTableName = Value
        End Set
    End Property

    ' The name of the Child table in a parent/child pairing
    Public Property ChildTableName() As String
        Get
            Return Me._ChildTableName
        End Get
        Set(ByVal Value As String)
            Me._ChildTableName = Value
        End Set
    End Property
#End Region

#Region "Public functions"

    ' Override the object.Equals function
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' If the objects themselves are equal, return True
        If MyBase.Equals(obj) Then
            Return True
        End If

        Return False
    End Function

#End Region

#Region "Private variables"
    Private _RelationName As String
    Private _ParentTableName As String
    Private _ChildTableName As String
#End Region
End Class
#End Region

#Region "PSARelationList class"
''' <summary>
''' Holds relations in insertion order. Duplicates are allowed, since Add performs no check.
''' </summary>
Public Class PSARelationList
    Inherits CollectionBase

#Region "Collection base implementation"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Contains(ByVal oPSARelation As PSARelation) As Boolean
        Return List.Contains(oPSARelation)
    End Function

    ''' <summary>
    ''' Returns a new list on each call, empty rather than Nothing when no relation has that child.
    ''' The relations in it are the same objects held by this collection, so editing one changes the
    ''' stored relation.
    ''' </summary>
    Public Function GetRelationsWithChild(ByVal oChildTableName As String) As List(Of PSARelation)
        Dim oReturn As New List(Of PSARelation)

        For Each oItem As PSARelation In List
            ' Uses the VB string = operator, so a Nothing name matches relations whose child name
            ' is Nothing or empty.
            If oItem.ChildTableName = oChildTableName Then
                oReturn.Add(oItem)
            End If
        Next

        Return oReturn
    End Function

    ''' <summary>
    ''' Follows the same rules as GetRelationsWithChild, matching on the parent name.
    ''' </summary>
    Public Function GetRelationsWithParent(ByVal oParentTableName As String) As List(Of PSARelation)
        Dim oReturn As New List(Of PSARelation)

        For Each oItem As PSARelation In List
            If oItem.ParentTableName = oParentTableName Then
                oReturn.Add(oItem)
            End If
        Next

        Return oReturn
    End Function

    Default Public Property Item(ByVal index As Integer) As PSARelation
        ' The appropriate item is retrieved from the List object and
        ' explicitly cast to the PSARelation type, then returned to the 
        ' caller.
        Get
            Return CType(List(index), PSARelation)
        End Get

        ' The appropriate item in the List is set to the value
        ' passed in through the value parameter.
        Set(ByVal Value As PSARelation)
            List(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal item As PSARelation)

        ' Invokes the List object's Add method to add the given
        ' PSARelation to the internal list.
        List.Add(item)

    End Sub

    Public Function IndexOf(ByVal item As PSARelation) As Integer

        ' Invokes the List object's IndexOf method, which returns
        ' the index of the given PSARelation in the internal list.
        Return List.IndexOf(item)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As PSARelation)

        ' Invokes the List object's Insert method to add the given
        ' PSARelation to the internal list at the specified index.
        List.Insert(index, item)

    End Sub

    ''' <summary>
    ''' Removing a relation not in the list does nothing. Only the first occurrence of that same
    ''' instance is removed.
    ''' </summary>
    Public Sub Remove(ByVal item As PSARelation)

        ' If the given PSARelation is in the internal list, then
        ' invoke the List object's Remove method to remove it.
        If List.Contains(item) Then List.Remove(item)

    End Sub
#End Region
End Class
#End Region
