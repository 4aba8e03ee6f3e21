''' <summary>
''' The control characters the visualisers write: Visual Basic's ControlChars lacks Space.
''' </summary>
Friend NotInheritable Class ControlChars
  Public Const NullChar As Char = Microsoft.VisualBasic.ControlChars.NullChar
  Public Const Space As Char = " "c
End Class
