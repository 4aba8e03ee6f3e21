' Formats any object by reflection, starting with a header holding the runtime type's full name. A
' type with a basic-type visualiser then gets its value on the same line. Any other type gets one
' indented '- name: value' line per readable public property, and non-null property values of
' non-basic types are passed on to VisualiseComplexObject.
Imports System.Reflection
Public Class GenericObjectVisualiser : Inherits VisualiserBase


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
      Return GetType(Object)
    End Get
  End Property

  Public Overrides ReadOnly Property CountRecursion() As Boolean
    Get
      Return True
    End Get
  End Property

  Public Overrides Sub Visualise()
    ' Visualise needs either an object or an explicit null assignment; an explicitly assigned null
    ' prints as a single ObjectToString line with no header.
    If Not _AssignedNull AndAlso _ObjToDisplay Is Nothing Then
      Throw New InvalidOperationException("Unable to Visualise() an " & _
          "object when no object has been assigned.")
    End If

    If _AssignedNull Then
      ObjectToString(_ObjToDisplay)
      ResultString.Append(Environment.NewLine)
    Else
      VisualiseHeader()
      VisualiseDetail()
      ResetDepth()
    End If
  End Sub

#Region " VisualiseHeader ,VisualiseDetail"
  ''' <summary>
  ''' No newline is written here, so a basic value completes the same line, as in 'System.Int32 =
  ''' 5', while a complex object starts its properties on the next line.
  ''' </summary>
  Protected Overrides Sub VisualiseHeader()
    AddIndent()
    ResultString.Append(_ObjType.FullName)
    ResultString.Append(" =")
  End Sub

  Protected Overrides Sub VisualiseDetail()
    If BasicTypeVisualisers.Contains(_ObjType) Then
      ResultString.Append(" "c)
      ObjectToString(_ObjToDisplay)
      ResultString.Append(Environment.NewLine)
    Else
      ResultString.Append(Environment.NewLine)
      ' Raising IndentDepth nests the property lines one step under the header.
      IndentDepth = IndentDepth + 1

      ' Note that an object property can now be referred to be two different
      ' references even across different objects.  So there needs to be some
      ' functionality added here to allow for multiple references.

      HitObjectReferences.Add(_ObjToDisplay)

      Dim tmp As Integer = ResultString.Length
      For Each objProp As PropertyInfo In _ObjType.GetProperties(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
        If objProp.CanRead Then
          Dim objValue As Object

          AddIndent()
          ResultString.Append("- ")
          PropertyDescriptor(objProp)
          ResultString.Append(": ")

          ' Indexed properties go to VisualiseIndexedProperty because GetValue with no index
          ' arguments cannot read them. The basic test uses the declared type, so a property
          ' declared Object that holds an Integer takes the complex branch, where a null value
          ' still prints through ObjectToString.
          If IsIndexedProperty(objProp) Then
            VisualiseIndexedProperty()

          ElseIf BasicTypeVisualisers.Contains(objProp.PropertyType) Then
            ObjectToString(objProp.GetValue(_ObjToDisplay, Nothing))

          Else
            objValue = objProp.GetValue(_ObjToDisplay, Nothing)

            If objValue Is Nothing Then
              ObjectToString(objValue)
            Else
              VisualiseComplexObject(objValue, True)
            End If
          End If

          ResultString.Append(Environment.NewLine)
        End If
      Next
    End If
  End Sub
#End Region

End Class
