Option Strict On
Option Explicit On

Namespace Integration

    ''' <summary>
    ''' Binary serialization of the collection also needs every stored entity and
    ''' TransactionIdentifier to be serializable.
    ''' </summary>
    <Serializable()> _
    Public Class ExternalDbEntityCollection : Inherits CollectionBase

#Region " Constructor "

        Public Sub New()

        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' This identifier belongs to the batch as a whole. It is separate from the one each
        ''' ExternalDbEntity carries.
        ''' </summary>
        Private _TransactionIdentifier As Object

        Public Property TransactionIdentifier() As Object
            Get
                Return _TransactionIdentifier
            End Get
            Set(ByVal value As Object)
                _TransactionIdentifier = value
            End Set
        End Property

#End Region

#Region "Accessors"

        ''' <summary>
        ''' Gets or sets the ExternalDbEntity at the specified index.
        ''' </summary>
        ''' <param name="index">The index of the ExternalDbEntity to get or set.</param>
        ''' <value>The ExternalDbEntity to set.</value>
        ''' <returns>The ExternalDbEntity at the specified index.</returns>
        Default Public Property Item(ByVal index As Integer) As ExternalDbEntity
            Get
                Return DirectCast(List.Item(index), ExternalDbEntity)
            End Get
            Set(ByVal value As ExternalDbEntity)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region " Members "

        ''' <summary>
        ''' Adds a ExternalDbEntity to the collection.
        ''' </summary>
        ''' <param name="entity">The ExternalDbEntity to add.</param>
        ''' <remarks></remarks>
        Public Overloads Sub Add(ByVal entity As ExternalDbEntity)
            ' There is no null check here. A Nothing entity is rejected by OnValidate with
            ' NullReferenceException.
            List.Add(entity)
        End Sub


        ''' <summary>
        ''' Returns True of ExternalDbEntityCollection contains entity; otherwise returns False
        ''' </summary>
        ''' <param name="entity"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal entity As ExternalDbEntity) As Boolean
            ' ExternalDbEntity does not override Equals, so matching is by reference.
            Return List.Contains(entity)
        End Function

        ''' <summary>
        ''' Returns the index of the given ExternalDbEntity in the collection.
        ''' </summary>
        ''' <param name="entity">The user to search for.</param>
        ''' <returns>The index of the ExternalDbEntity in the collection or -1 if not found.</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal entity As ExternalDbEntity) As Integer
            Return List.IndexOf(entity)
        End Function

        ''' <summary>
        ''' Inserts the user at the specified index.
        ''' </summary>
        ''' <param name="index">The index at which to insert member.</param>
        ''' <param name="entity">The user to insert into the collection.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal entity As ExternalDbEntity)
            List.Insert(index, entity)
        End Sub

        ''' <summary>
        ''' Remove a ExternalDbEntity from this collection.
        ''' </summary>
        ''' <param name="entity">The AccountID to remove.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal entity As ExternalDbEntity)
            ' An entity that is not in the collection makes CollectionBase throw
            ' ArgumentException.
            List.Remove(entity)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns true if ExternalDbEntity has validation error; else
        ''' returns false.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property HasValidationError() As Boolean
            Get
                ' Stops at the first entity with an error. An empty collection reports False.
                For Each entity As ExternalDbEntity In Me
                    If entity.HasValidationError Then
                        Return True
                    End If
                Next

                Return False
            End Get
        End Property

#End Region

#Region " Validation "

        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            ' The type match is exact, so instances of classes derived from ExternalDbEntity are
            ' rejected as well. CollectionBase runs OnValidate before this, so the check repeats.
            If Not GetType(ExternalDbEntity) Is value.GetType Then
                Throw New ArgumentException("value must be of type ExternalDbEntity.", "value")
            End If
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            If Not GetType(ExternalDbEntity) Is value.GetType Then
                Throw New ArgumentException("value must be of type ExternalDbEntity.", "value")
            End If
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            If Not GetType(ExternalDbEntity) Is newValue.GetType Then
                Throw New ArgumentException("value must be of type ExternalDbEntity.", "value")
            End If
        End Sub

        Protected Overrides Sub OnValidate(ByVal value As Object)
            If Not GetType(ExternalDbEntity) Is value.GetType Then
                Throw New ArgumentException("value must be of type ExternalDbEntity.", "value")
            End If
        End Sub

#End Region 'Region " Validation "

    End Class
End Namespace
