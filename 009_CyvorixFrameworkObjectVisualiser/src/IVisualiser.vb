' Defines the contract a visualiser exposes so that one visualiser can hand its output buffer,
' indent, depth, shared visited-object list and type-visualiser collections to another. Through
' this contract a visualiser then has that other visualiser append its text into the same buffer.
Imports System.Text
Imports System.Reflection

Public Interface IVisualiser
  ReadOnly Property Type() As System.Type
  WriteOnly Property ObjToDisplay() As Object
  WriteOnly Property StringBuilder() As StringBuilder
  WriteOnly Property IndentLevel() As Integer
  WriteOnly Property RecursionDepth() As Integer
  WriteOnly Property HitObjects() As System.Collections.ArrayList
  ReadOnly Property CountRecursion() As Boolean
  Property MaxRecursionDepth() As Integer
  Property ComplexTypeVisualisers() As VisualiserCollection
  Property BasicTypeVisualisers() As BasicTypeVisualiserCollection

  ReadOnly Property Result() As String
  Function ToString() As String

  Sub Reset()
  Sub Visualise()
  Sub ObjectToString(ByVal obj As Object)
  Sub PropertyDescriptor(ByVal propInfo As PropertyInfo)
End Interface
