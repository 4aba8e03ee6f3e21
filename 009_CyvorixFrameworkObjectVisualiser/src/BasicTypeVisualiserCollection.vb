' Maps each System.Type to its BasicTypeVisualiser. Visualisers call Contains to decide whether a
' type is formatted directly and use the indexer to fetch its formatter. The typed members only
' forward to the inner Dictionary of DictionaryBase, and OnValidate checks the types of entries as
' they are added or replaced.
Imports System.Collections

Public Class BasicTypeVisualiserCollection : Inherits System.Collections.DictionaryBase

  Public Property Item(ByVal key As System.Type) As BasicTypeVisualiser
    Get
      Return CType(Dictionary.Item(key), BasicTypeVisualiser)
    End Get
    Set(ByVal Value As BasicTypeVisualiser)
      Dictionary.Item(key) = Value
    End Set
  End Property


  Public ReadOnly Property Keys() As ICollection
    Get
      Return Dictionary.Keys
    End Get
  End Property

  Public ReadOnly Property Values() As ICollection
    Get
      Return Dictionary.Values
    End Get
  End Property

  Public Sub Add(ByVal key As System.Type, ByVal value As BasicTypeVisualiser)

    Dictionary.Add(key, value)

  End Sub

  Public Function Contains(ByVal key As System.Type) As Boolean

    Return Dictionary.Contains(key)

  End Function

  Public Sub Remove(ByVal key As System.Type)

    Dictionary.Remove(key)

  End Sub

  ''' <summary>
  ''' DictionaryBase calls this before Add and before an indexer set, including calls made through
  ''' its untyped IDictionary interface. A key that is not a Type, or a value that is not a
  ''' BasicTypeVisualiser or a subclass of it, is rejected with ArgumentException.
  ''' </summary>
  Protected Overrides Sub OnValidate(ByVal key As Object, ByVal value As Object)

    If Not GetType(System.Type).IsAssignableFrom(key.GetType) Then
      Throw New ArgumentException("key must be of type Type.", "key")
    End If

    If Not GetType(BasicTypeVisualiser).IsAssignableFrom(value.GetType) Then
      Throw New ArgumentException("value must be of type TELLERIO.ObjectVisualiser.BasicTypeVisualiser.", "value")
    End If

  End Sub

End Class
