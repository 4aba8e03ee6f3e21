' Hidden from COM. MangleField takes a field's schema and its MyobItem value and returns an
' Object.
Imports System.Runtime.InteropServices

Namespace WriteModel

  <ComVisible(False)> _
  Public Interface IMyobFieldMangler

    Function MangleField(ByVal schema As MyobFieldInfo, ByVal value As MyobItem) As Object

  End Interface

End Namespace
