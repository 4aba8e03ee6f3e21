' The framework's notification bar, which no folder holds: a small borderless window that shows its
' Text at the bottom right of the screen, as frmSplash uses it.
Namespace Global.Cyvorix.Framework.ImprovedDialog

    Public Class NotificationBar
        Inherits System.Windows.Forms.Form

        Private ReadOnly _Message As New System.Windows.Forms.Label
        Private WithEvents _CloseTimer As New System.Windows.Forms.Timer

        Public Sub New()
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = System.Windows.Forms.FormStartPosition.Manual
            BackColor = System.Drawing.SystemColors.Info
            Size = New System.Drawing.Size(360, 70)
            _Message.Dock = System.Windows.Forms.DockStyle.Fill
            _Message.Padding = New System.Windows.Forms.Padding(8)
            _Message.ForeColor = System.Drawing.SystemColors.InfoText
            AddHandler _Message.Click, Sub() Close()
            Controls.Add(_Message)
            _CloseTimer.Interval = 10000
        End Sub

        ''' <summary>
        ''' Shows the bar; with autoClose it closes itself after ten seconds, otherwise on a click.
        ''' </summary>
        Public Overloads Sub Show(ByVal autoClose As Boolean)
            Dim area = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
            _Message.Text = Text
            Location = New System.Drawing.Point(area.Right - Width - 8, area.Bottom - Height - 8)
            MyBase.Show()
            _CloseTimer.Enabled = autoClose
        End Sub

        Private Sub _CloseTimer_Tick(sender As Object, e As EventArgs) Handles _CloseTimer.Tick
            _CloseTimer.Stop()
            Close()
        End Sub

    End Class

End Namespace
