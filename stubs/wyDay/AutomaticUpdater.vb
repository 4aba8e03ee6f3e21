' Stand-in for wyDay's AutomaticUpdater control (wyDay.Controls): a small hidden control that raises the
' updater's events. It has no update server, so a check always ends in UpToDate with the running version.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

Namespace Global.wyDay.Controls

    Public Enum UpdateStepOn
        [Nothing]
        Checking
        UpdateAvailable
        DownloadingUpdate
        UpdateDownloaded
        ExtractingUpdate
        UpdateReadyToInstall
    End Enum

    Public Enum UpdateType
        Automatic
        CheckAndDownload
        OnlyCheck
        DoNothing
    End Enum

    Public Class BeforeArgs
        Inherits CancelEventArgs
    End Class

    Public Class SuccessArgs
        Inherits EventArgs
        Public Property Version As String
    End Class

    Public Class FailArgs
        Inherits EventArgs
        Public Property ErrorTitle As String
        Public Property ErrorMessage As String
    End Class

    Public Delegate Sub BeforeHandler(sender As Object, e As BeforeArgs)
    Public Delegate Sub SuccessHandler(sender As Object, e As SuccessArgs)
    Public Delegate Sub FailHandler(sender As Object, e As FailArgs)
    Public Delegate Sub UpdateProgressChanged(sender As Object, progress As Integer)

    Public Class AutomaticUpdater
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeChecking As BeforeHandler
        Public Event CheckingFailed As FailHandler
        Public Event UpdateAvailable As EventHandler
        Public Event UpToDate As SuccessHandler
        Public Event ReadyToBeInstalled As EventHandler
        Public Event ProgressChanged As UpdateProgressChanged

        Public Property Animate As Boolean
        Public Property ContainerForm As Form
        Public Property GUID As String
        Public Property KeepHidden As Boolean
        Public Property UpdateType As UpdateType
        Public Property wyUpdateCommandline As String

        Public ReadOnly Property UpdateStepOn As UpdateStepOn = UpdateStepOn.Nothing
        ' Changes and Version describe a found update; with no update server none is ever found.
        Public ReadOnly Property Changes As String = String.Empty
        Public ReadOnly Property Version As String = String.Empty

        ''' <summary>Checks for an update. There is no update server, so the running version is reported up to date.</summary>
        Public Sub ForceCheckForUpdate()
            Dim before As New BeforeArgs()
            RaiseEvent BeforeChecking(Me, before)
            If before.Cancel Then Return
            _UpdateStepOn = UpdateStepOn.Checking
            RaiseEvent ProgressChanged(Me, 0)
            Dim running = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            RaiseEvent ProgressChanged(Me, 100)
            _UpdateStepOn = UpdateStepOn.Nothing
            RaiseEvent UpToDate(Me, New SuccessArgs With {.Version = running.GetName().Version.ToString()})
        End Sub

        ''' <summary>Installs a downloaded update; with none pending it checks again, which reports up to date.</summary>
        Public Sub InstallNow()
            ForceCheckForUpdate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
