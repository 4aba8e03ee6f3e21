' Stand-in for Infragistics.Win.AppStyling.StyleManager: it reads an application style library (.isl)
' from a file or stream and keeps its text; the stand-in controls draw with plain Windows Forms looks.
Imports System.IO

Namespace Global.Infragistics.Win.AppStyling

    Public NotInheritable Class StyleManager
        Private Sub New()
        End Sub

        ' The text of the style library loaded last.
        Private Shared _StyleLibrary As String

        Public Shared Sub Load(fileName As String, raiseStyleChanged As Boolean)
            Using stream = File.OpenRead(fileName)
                Load(stream, raiseStyleChanged)
            End Using
        End Sub

        Public Shared Sub Load(stream As Stream, raiseStyleChanged As Boolean)
            If stream Is Nothing Then Throw New ArgumentNullException(NameOf(stream))
            Using reader As New StreamReader(stream, Text.Encoding.UTF8, True, 4096, True)
                _StyleLibrary = reader.ReadToEnd()
            End Using
        End Sub
    End Class

End Namespace
