''' <summary>
''' The export choices of the main window and the saved configuration are the PSA validators' own
''' (CW.Enums), reached through the shared Enums (Enums.vb).
''' </summary>
Partial Public Class Enums
    Inherits CW.Enums
End Class
