' Stand-in for DevExpress DefaultBarAndDockingController (DevExpress.XtraBars): the form-wide bar and
' docking look settings. No bars are used, so it only holds its controller.
Imports System.ComponentModel

Namespace Global.DevExpress.XtraBars

    Public Class DefaultBarAndDockingController
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Controller As New BarAndDockingController()
    End Class

    Public Class BarAndDockingController
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
