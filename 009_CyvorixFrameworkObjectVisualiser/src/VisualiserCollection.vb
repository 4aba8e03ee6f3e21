''' <summary>
''' Holds visualiser types rather than instances, and OnValidate makes sure each entry is a Type
''' that implements IVisualiser. On each lookup, GetMostSpecificVisualiser creates one instance of
''' every registered type. It then returns the one whose handled Type is the most derived match for
''' the given type, or Nothing when none applies.
''' </summary>
Public Class VisualiserCollection
  Inherits CollectionBase

  Default Public Property Item(ByVal index As Integer) As Type
    Get
      Return CType(List.Item(index), Type)
    End Get
    Set(ByVal Value As Type)
      List.Item(index) = Value
    End Set
  End Property

  Public Function Add(ByVal value As Type) As Integer
    Return List.Add(value)
  End Function
  Public Function IndexOf(ByVal value As Type) As Integer
    Return List.IndexOf(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As Type)
    List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As Type)
    List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As Type) As Boolean
    Return List.Contains(value)
  End Function

  ''' <summary>
  ''' Every registered type needs a public parameterless constructor, because a new instance of each
  ''' is created on every call. The returned instance is fresh and unconfigured.
  ''' </summary>
  Public Function GetMostSpecificVisualiser(ByVal type As Type) As IVisualiser
    If type Is Nothing Then
      Throw New ArgumentNullException("type")
    End If

    Dim toReturn As IVisualiser
    ' With an empty collection this declares a zero-length array, so the loops do nothing and
    ' Nothing is returned.
    Dim visualiserInstances(List.Count - 1) As IVisualiser
    For index As Integer = 0 To List.Count - 1
      visualiserInstances(index) = CType(System.Activator.CreateInstance(Me.Item(index)), IVisualiser)
    Next

    For Each visInstance As IVisualiser In visualiserInstances
      If visInstance.Type.IsAssignableFrom(type) Then
        If toReturn Is Nothing Then
          toReturn = visInstance
        Else
          ' A later match replaces the current one only when its Type is the same or more derived.
          ' For an ArrayList with visualisers for Object and ICollection, the ICollection one wins
          ' in either order, and of two with the same Type the later one wins.
          If toReturn.Type.IsAssignableFrom(visInstance.Type) Then
            toReturn = visInstance
          End If
        End If
      End If
    Next
    Return toReturn
  End Function

  ''' <summary>
  ''' Runs on Add, Insert and Item set. It throws ArgumentException unless the value is a Type
  ''' object assignable to IVisualiser.
  ''' </summary>
  Protected Overrides Sub OnValidate(ByVal value As Object)
    If Not GetType(Type).IsAssignableFrom(value.GetType()) Then
      Throw New ArgumentException("value must be of type Type and must be IVisualiser.", "value")
    End If
    If Not GetType(IVisualiser).IsAssignableFrom(CType(value, Type)) Then
      Throw New ArgumentException("value must be of type Type and must be IVisualiser.", "value")
    End If
  End Sub
End Class
