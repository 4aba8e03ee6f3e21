' Stand-in for DevExpress ToolTipController (DevExpress.Utils): shows the tool tips it is given
' through a Windows Forms ToolTip.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.DevExpress.Utils

    Public Class ToolTipController
        Inherits Component

        Private ReadOnly _ToolTip As New ToolTip()

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetToolTip(control As Control, toolTip As String)
            _ToolTip.SetToolTip(control, toolTip)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _ToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
