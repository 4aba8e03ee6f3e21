Imports System.Collections

''' <summary>
''' Renders collections as "[a, b, c]" on one line when the elements are basic types. Otherwise
''' each element becomes its own multi-line block between the brackets.
''' </summary>
Public Class CollectionVisualiser : Inherits GenericObjectVisualiser

#Region " Constructors "
  Public Sub New()
    MyBase.New()
  End Sub
  Public Sub New(ByVal obj As Object)
    MyBase.New(obj)
  End Sub
  Public Sub New(ByVal maxDepth As Integer)
    MyBase.New(maxDepth)
  End Sub
  Public Sub New(ByVal obj As Object, ByVal maxDepth As Integer)
    MyBase.New(obj, maxDepth)
  End Sub
  Public Sub New(ByVal obj As Object, _
      ByVal maxDepth As Integer, _
      ByVal complexTypeFormatters As VisualiserCollection)
    MyBase.New(obj, maxDepth, complexTypeFormatters)
  End Sub
  Public Sub New(ByVal obj As Object, _
       ByVal maxDepth As Integer, _
       ByVal complexTypeFormatters As VisualiserCollection, _
       ByVal basicTypeFormatters As BasicTypeVisualiserCollection)
    MyBase.New(obj, maxDepth, complexTypeFormatters, basicTypeFormatters)
  End Sub
#End Region

  Public Overrides ReadOnly Property Type() As Type
    Get
      Return GetType(ICollection)
    End Get
  End Property

  Public Overrides ReadOnly Property CountRecursion() As Boolean
    Get
      Return False
    End Get
  End Property

#Region " VisualiseHeader, VisualiseDetail "
  Protected Overrides Sub VisualiseHeader()
    ' Arrays do not have a header - we can just dive straight in with
    ' the array detail!!
  End Sub

  Protected Overrides Sub VisualiseDetail()
    ' Only IEnumerable is required here, although Type reports ICollection.
    If Not TypeOf (_ObjToDisplay) Is IEnumerable Then
      Throw New InvalidOperationException( _
        "CollectionVisualiser can only visualise objects of type IEnumerable.")
    End If

    ' Force the object to the interface containing the array methods.
    Dim objEnumerable As IEnumerable = CType(_ObjToDisplay, IEnumerable)

    ' Uses its own enumerator, so the one fetched below still starts at the beginning.
    If IsCollectionEmpty(objEnumerable) Then
      AddIndent()
      ResultString.Append("[]")
      ResultString.Append(Environment.NewLine)
    Else
      ' Determine if this collection only contains basic elements.
      ' If it only contains basic elements visualise it on a single line,
      ' otherwise display it on multiple lines...

      AddIndent()
      ResultString.Append("[")

      Dim objEnumerator As IEnumerator = objEnumerable.GetEnumerator
      Dim intStartLen As Integer

      ' Only the first element decides the single-line attempt. For [1, 2, obj] the text "1, 2,
      ' " is written, then obj throws NonBasicCollectionException. That text is cut back to
      ' intStartLen and the whole collection is rendered again as complex blocks.
      If IsFirstElementBasicType(objEnumerator) Then
        ' Recorded after "[" so the opening bracket survives the rollback.
        intStartLen = ResultString.Length
        Try
          VisualiseCollectionOfBasicTypes(objEnumerator)
        Catch excep As NonBasicCollectionException
          ' Remove the data that has already been added to the string...
          ResultString.Remove(intStartLen, ResultString.Length - intStartLen)
          VisualiseCollectionOfComplexTypes(objEnumerator)
        End Try
      Else
        VisualiseCollectionOfComplexTypes(objEnumerator)
      End If

      ResultString.Append("]")
      ResultString.Append(Environment.NewLine)
    End If
  End Sub
#End Region


#Region " IsCollectionEmpty, IsFirstElementBasicType, AreAllElementsBasicTypes, VisualiseCollectionOfBasicTypes, VisualiseCollectionOfComplexTypes "
  Private Function IsCollectionEmpty(ByVal collection As IEnumerable) As Boolean
    Dim objEnumerator As IEnumerator = collection.GetEnumerator

    Return Not objEnumerator.MoveNext
  End Function


  Private Function IsFirstElementBasicType(ByVal enumerator As IEnumerator) As Boolean
    ' Every pass calls Reset, so the collection's enumerator must support Reset.
    enumerator.Reset()

    ' If it is empty, return true.
    If Not enumerator.MoveNext Then
      ' An empty collection or a null first element takes the single-line path.
      Return True
    End If

    ' If the first element is null, return true.
    If enumerator.Current Is Nothing Then
      Return True
    End If

    ' If the first element is of a basic type, return true.
    If BasicTypeVisualisers.Contains(enumerator.Current.GetType) Then
      Return True
    End If

    ' Otherwise, return false.
    Return False
  End Function

  Private Function AreAllElementsBasicTypes(ByVal enumerator As IEnumerator) As Boolean
    enumerator.Reset()

    ' If it is empty, return true.
    While enumerator.MoveNext
      ' If any element is not of a basic type, return false.
      If Not BasicTypeVisualisers.Contains(enumerator.Current.GetType) Then
        Return False
      End If
    End While

    Return True
  End Function

  Private Sub VisualiseCollectionOfBasicTypes(ByVal enumerator As IEnumerator)
    ' If no element was appended, there is no trailing ", " to strip.
    Dim intInitialPos As Integer = ResultString.Length

    enumerator.Reset()

    While enumerator.MoveNext
      ' Assume all elements are of a basic type.  If this is not the
      ' case, VisualiseComplexObject will be called but it cannot be
      ' (yet) because we are within a single line.
      ' The exception CollectionVisualiser.NonBasicCollectionException will be thrown.
      Dim objType As Type = Nothing
      If enumerator.Current IsNot Nothing Then
        objType = enumerator.Current.GetType
      End If

      ' Null elements count as basic and are printed inline.
      If objType Is Nothing OrElse BasicTypeVisualisers.Contains(objType) Then
        ' Visualise properly.
        ObjectToString(enumerator.Current)
        ResultString.Append(", ")
      Else
        ' Abort the current visualisation attempt because we are within
        ' a single line.
        Throw New NonBasicCollectionException
      End If
    End While

    If ResultString.Length > intInitialPos Then
      ' "1, 2, " becomes "1, 2".
      ResultString.Remove(ResultString.Length - 2, 2) ' Remove trailing ', '.
    End If
  End Sub

  Private Sub VisualiseCollectionOfComplexTypes(ByVal enumerator As IEnumerator)
    ' The closing newline and indent put "]" on its own line, aligned with "[".
    enumerator.Reset()
    While enumerator.MoveNext
      VisualiseComplexObject(enumerator.Current, False)
    End While
    ResultString.Append(Environment.NewLine)
    AddIndent()
  End Sub
#End Region

#Region " NonBasicCollectionException "
  ''' <summary>
  ''' Only a signal from VisualiseCollectionOfBasicTypes to VisualiseDetail. It carries no
  ''' message.
  ''' </summary>
  <Serializable()> Friend Class NonBasicCollectionException : Inherits Exception

    Public Sub New()
      MyBase.New()
    End Sub

  End Class
#End Region

End Class
