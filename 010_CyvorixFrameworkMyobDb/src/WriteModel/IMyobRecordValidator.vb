Imports System.Runtime.InteropServices

Namespace WriteModel

  ''' <summary>
  ''' ComVisible(False) hides this interface from COM clients even when the assembly itself is
  ''' COM-visible.
  ''' </summary>
  <ComVisible(False)>
  Public Interface IMyobFieldValidator
    Function IsValidField(ByVal field As MyobFieldInfo, ByVal value As Object) As Boolean
    ReadOnly Property ErrorDescription() As String

  End Interface

  <ComVisible(False)>
  Public Interface IMyobRecordValidator
    ''' <summary>
    ''' Checks a whole MyobRecord at once, unlike IsValidField, which is given field metadata plus
    ''' one value.
    ''' </summary>
    Function IsValidRecord(ByVal value As MyobRecord) As Boolean
    ReadOnly Property ErrorDescription() As String

  End Interface

End Namespace
