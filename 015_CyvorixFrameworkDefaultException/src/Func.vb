''' <summary>
''' Represents a method that takes no arguments and returns a RetT value.
''' </summary>
Public Delegate Function Func(Of RetT)() As RetT
