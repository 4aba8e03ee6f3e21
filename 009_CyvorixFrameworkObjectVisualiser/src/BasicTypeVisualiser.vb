' Pairs a System.Type with the delegate that appends a value of that type to a StringBuilder.
Imports System.Text

Public Class BasicTypeVisualiser

  Public Delegate Sub FormatBasicTypeDelegate( _
          ByVal obj As Object, ByVal str As StringBuilder)

  Public Type As System.Type
  Public BasicTypeFormatMethod As FormatBasicTypeDelegate

  Public Sub New(ByVal type As System.Type, ByVal basicTypeFormatMethod As FormatBasicTypeDelegate)
    Me.Type = type
    Me.BasicTypeFormatMethod = basicTypeFormatMethod
  End Sub

End Class
