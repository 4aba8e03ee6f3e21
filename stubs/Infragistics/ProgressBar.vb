' Stand-in for Infragistics.Win.UltraWinProgressBar.UltraProgressBar: the Windows Forms ProgressBar.
Imports System.Windows.Forms

Namespace Global.Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
    End Class

End Namespace
