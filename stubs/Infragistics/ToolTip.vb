' Stand-in for Infragistics.Win.UltraWinToolTip: UltraToolTipManager shows each control's tool tip
' (title, text, icon) through a Windows Forms ToolTip.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.Infragistics.Win.UltraWinToolTip

    Public Class UltraToolTipInfo
        Public Sub New(toolTipText As String, toolTipImage As ToolTipImage, toolTipTitle As String, enabled As DefaultableBoolean)
            Me.ToolTipText = toolTipText
            Me.ToolTipImage = toolTipImage
            Me.ToolTipTitle = toolTipTitle
            Me.Enabled = enabled
        End Sub

        Public Property ToolTipText As String
        Friend ReadOnly Property ToolTipImage As ToolTipImage
        Public Property ToolTipTitle As String
        Friend ReadOnly Property Enabled As DefaultableBoolean
    End Class

    Public Class UltraToolTipManager
        Inherits Component

        Private ReadOnly _ToolTips As New Dictionary(Of Control, ToolTip)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainingControl As ContainerControl

        Public Sub SetUltraToolTip(control As Control, info As UltraToolTipInfo)
            Dim tip As ToolTip = Nothing
            If Not _ToolTips.TryGetValue(control, tip) Then
                tip = New ToolTip()
                _ToolTips(control) = tip
            End If
            tip.ToolTipTitle = If(info.ToolTipTitle, String.Empty)
            Select Case info.ToolTipImage
                Case ToolTipImage.Info : tip.ToolTipIcon = ToolTipIcon.Info
                Case ToolTipImage.Error : tip.ToolTipIcon = ToolTipIcon.Error
                Case Else : tip.ToolTipIcon = ToolTipIcon.None
            End Select
            tip.Active = info.Enabled <> DefaultableBoolean.False
            tip.SetToolTip(control, info.ToolTipText)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each tip In _ToolTips.Values
                    tip.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
