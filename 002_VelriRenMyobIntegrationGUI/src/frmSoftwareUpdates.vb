' A Windows form that drives an AutomaticUpdater through checking, downloading and installing an
' update. Each stage shows in the progress bar, a status icon with tooltip, a description label
' and the buttons. The constructor that takes an updater subscribes six updater events and then
' calls CheckForUpdates. CheckForUpdates either replays a state the updater has already reached or
' forces a fresh check. The handlers set the busy cursor, progress visibility and button state.
' Download calls InstallNow and the form stays locked until a handler re-enables it. Install calls
' InstallNow again and ends the process.
Imports wyDay.Controls
Imports Infragistics.Win.UltraWinToolTip

Public Class frmSoftwareUpdates
#Region " Member Variables "
    Private _Updater As AutomaticUpdater
    Private _ProgressText As String

#End Region

#Region " Methods "

    ''' <summary>
    ''' Detaches the same six handlers the updater constructor attached. The updater is passed in
    ''' from outside, so without this it would keep calling into the closed form.
    ''' </summary>
    Private Sub frmSoftwareUpdates_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler _Updater.BeforeChecking, AddressOf BeforeChecking
        RemoveHandler _Updater.CheckingFailed, AddressOf CheckingFailed
        RemoveHandler _Updater.UpdateAvailable, AddressOf UpdateIsAvailable
        RemoveHandler _Updater.UpToDate, AddressOf VersionUpToDate
        RemoveHandler _Updater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
        RemoveHandler _Updater.ProgressChanged, AddressOf ProgressChanged
    End Sub

#End Region

#Region " Events "

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Constructors "

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Chains to New() first so the designer controls exist before the handlers and CheckForUpdates
    ''' touch them. No updater events are wired unless this overload is used.
    ''' </summary>
    Public Sub New(ByVal updater As AutomaticUpdater)
        Me.New()

        ' Set the Updater
        _Updater = updater

        ' Add event handler for updater
        AddHandler _Updater.BeforeChecking, AddressOf BeforeChecking
        AddHandler _Updater.CheckingFailed, AddressOf CheckingFailed
        AddHandler _Updater.UpdateAvailable, AddressOf UpdateIsAvailable
        AddHandler _Updater.UpToDate, AddressOf VersionUpToDate
        AddHandler _Updater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
        AddHandler _Updater.ProgressChanged, AddressOf ProgressChanged

        ' Now do all the checking
        CheckForUpdates()
    End Sub

#End Region

#Region " Properties "

    Public WriteOnly Property UpdateDescription() As String
        Set(ByVal value As String)
            lblUpdate.Text = value
        End Set
    End Property

    Public WriteOnly Property VersionHistory() As String
        Set(ByVal value As String)
            uteHistory.Text = value
        End Set
    End Property

#End Region

#Region " Functions "

    Public Sub ReportProgress(ByVal progress As Integer)
        ' The value must lie within the bar's Minimum..Maximum or the ProgressBar throws. Update
        ' repaints at once, so progress shows even while the UI thread is busy.
        Me.progressBarUpdate.Value = progress
        Me.progressBarUpdate.Update()
    End Sub

    ''' <summary>
    ''' True puts the wait cursor on both the form and the history box. False clears the form's own
    ''' cursor and copies that to the history box. Refresh repaints straight away.
    ''' </summary>
    Public WriteOnly Property IsBusy() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.Cursor = Cursors.WaitCursor
            Else
                Me.Cursor = Nothing
            End If
            Me.uteHistory.Cursor = Me.Cursor
            Me.Refresh()
        End Set
    End Property

    Public Sub InitialiseProgress()
        Me.progressBarUpdate.Value = 0
    End Sub

#End Region

#Region " Objects And Controls "

    Public WriteOnly Property ProgressVisible() As Boolean
        Set(ByVal value As Boolean)
            progressBarUpdate.Visible = value
        End Set
    End Property

#Region " Button 1 - Download"

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        DownloadUpdates()
    End Sub

#End Region

#Region " Button 2 - Install "

    ''' <summary>
    ''' The form is closed before InstallNow is called. Process.Kill then ends the application. A
    ''' ThreadAbortException is swallowed, while any other exception is shown in an error message
    ''' box.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        'Close this form
        Me.Close()

        'Instruct the Updater to cleanup and restart the app
        Try
            _Updater.InstallNow()

            'force-close the app to allow the installer to continue
            Process.GetCurrentProcess().Kill()
        Catch ex As System.Threading.ThreadAbortException
            'this throws a threadAbortException, not sure why, but we ignore it
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Install Updates", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region " Progress Bar "

    Public WriteOnly Property ProgressText() As String
        Set(ByVal value As String)
            _ProgressText = value
        End Set
    End Property

#End Region

#End Region

#Region " Variables "

#Region " Download Functions "

    Public WriteOnly Property ShowDownloadFunction() As Boolean
        Set(ByVal value As Boolean)
            btnDownload.Visible = value
        End Set
    End Property

    Public WriteOnly Property ShowInstallFunction() As Boolean
        Set(ByVal value As Boolean)
            btnInstall.Visible = value
        End Set
    End Property

#End Region

#Region " Status Flags "

    Public Enum InformationIconType
        None
        Information
        Warning
        [Error]
    End Enum

    Public Enum UpdateStatusFlagType
        None
        Info
        Success
        Failure
    End Enum

    ''' <summary>
    ''' Three tooltips are built with the same title and text, differing only in icon. Only the one
    ''' matching the flag is attached, and only when information is non-empty; otherwise any earlier
    ''' tooltip stays on picStatus. None hides picStatus and clears its image. The keys "Info", "Ok"
    ''' and "Error" must exist in ilst16, because ImageList returns Nothing for an unknown key.
    ''' </summary>
    Public Sub UpdateStatusFlag(ByVal flag As UpdateStatusFlagType, _
                                Optional ByVal informationTitle As String = "", _
                                Optional ByVal information As String = "")
        Me.picStatus.Visible = Not (flag = UpdateStatusFlagType.None)

        Dim informationTip As UltraToolTipInfo = _
                New UltraToolTipInfo(String.Empty, Infragistics.Win.ToolTipImage.Info, String.Empty, Infragistics.Win.DefaultableBoolean.True)
        informationTip.ToolTipTitle = informationTitle
        informationTip.ToolTipText = information

        Dim okTip As UltraToolTipInfo = New UltraToolTipInfo(String.Empty, Infragistics.Win.ToolTipImage.Default, String.Empty, Infragistics.Win.DefaultableBoolean.True)
        okTip.ToolTipTitle = informationTitle
        okTip.ToolTipText = information
        Dim errorTip As UltraToolTipInfo = New UltraToolTipInfo(String.Empty, Infragistics.Win.ToolTipImage.Error, String.Empty, Infragistics.Win.DefaultableBoolean.True)
        errorTip.ToolTipTitle = informationTitle
        errorTip.ToolTipText = information

        Select Case flag
            Case UpdateStatusFlagType.None
                Me.picStatus.Image = Nothing
            Case UpdateStatusFlagType.Info
                Me.picStatus.Image = ilst16.Images.Item("Info")
                If Not String.IsNullOrEmpty(information) Then
                    Me.UpdateToolTipManager.SetUltraToolTip(Me.picStatus, informationTip)
                End If
            Case UpdateStatusFlagType.Success
                Me.picStatus.Image = ilst16.Images.Item("Ok")
                If Not String.IsNullOrEmpty(information) Then
                    Me.UpdateToolTipManager.SetUltraToolTip(Me.picStatus, okTip)
                End If
            Case UpdateStatusFlagType.Failure
                Me.picStatus.Image = ilst16.Images.Item("Error")
                If Not String.IsNullOrEmpty(information) Then
                    Me.UpdateToolTipManager.SetUltraToolTip(Me.picStatus, errorTip)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Also sets ControlBox, so while False the title-bar close box is gone as well as btnClose.
    ''' DownloadUpdates uses this to keep the form open during a download.
    ''' </summary>
    Public WriteOnly Property EnableCloseFunction() As Boolean
        Set(ByVal value As Boolean)
            Me.btnClose.Enabled = value
            Me.Refresh()
            Me.ControlBox = value
        End Set
    End Property

    ''' <summary>
    ''' Despite its name this toggles btnInstall, not btnDownload.
    ''' </summary>
    Public WriteOnly Property EnableDownloadFunction() As Boolean
        Set(ByVal value As Boolean)
            Me.btnInstall.Enabled = value
            Me.Refresh()
        End Set
    End Property

#End Region

#End Region

#Region " Routing "

#Region " Download Updates "

    ''' <summary>
    ''' Locks the form, clears the status and description, then shows a zeroed progress bar with the
    ''' busy cursor before calling InstallNow. Only CheckingFailed and ReadyToBeInstalled set
    ''' EnableCloseFunction back to True.
    ''' </summary>
    Private Sub DownloadUpdates()
        EnableCloseFunction = False
        EnableDownloadFunction = False
        UpdateStatusFlag(UpdateStatusFlagType.None, "", "")
        UpdateDescription = String.Empty
        ProgressVisible = True

        InitialiseProgress()

        IsBusy = True

        'Download the latest version
        _Updater.InstallNow()
    End Sub

#End Region

#Region " Update Events "

    ''' <summary>
    ''' No tooltip text is passed, so only the success icon changes. e.Version is formatted into the
    ''' description.
    ''' </summary>
    Private Sub VersionUpToDate(ByVal sender As Object, ByVal e As SuccessArgs)
        ProgressVisible = False
        IsBusy = False
        UpdateStatusFlag(UpdateStatusFlagType.Success, "", "")
        UpdateDescription = String.Format("You currently have the latest version {0}", e.Version)
    End Sub

    ''' <summary>
    ''' Resets the bar to 0 and clears the status icon. The text goes into ProgressText, which only
    ''' stores it in _ProgressText.
    ''' </summary>
    Private Sub BeforeChecking(ByVal sender As Object, ByVal e As BeforeArgs)
        UpdateStatusFlag(UpdateStatusFlagType.None, "", "")
        ProgressText = "Checking for updates..."
        ReportProgress(0)

        UpdateDescription = String.Empty
    End Sub

    ''' <summary>
    ''' The failure args' title and message become the error tooltip. Close is re-enabled so a
    ''' failed download does not leave the form locked.
    ''' </summary>
    Private Sub CheckingFailed(ByVal sender As Object, ByVal e As FailArgs)
        EnableCloseFunction = True
        ProgressVisible = False
        IsBusy = False

        UpdateStatusFlag(UpdateStatusFlagType.Failure, e.ErrorTitle, e.ErrorMessage)
        UpdateDescription = "Checking failed."
    End Sub

    ''' <summary>
    ''' Swaps the Download button for Install and enables it through EnableDownloadFunction. It also
    ''' fills the history box from _Updater.Changes. CheckForUpdates calls this directly with plain
    ''' EventArgs as well as through the updater event.
    ''' </summary>
    Private Sub ReadyToBeInstalled(ByVal sender As Object, ByVal e As System.EventArgs)

        EnableCloseFunction = True
        EnableDownloadFunction = True

        VersionHistory = _Updater.Changes

        ProgressVisible = False
        IsBusy = False

        ShowDownloadFunction = False
        ShowInstallFunction = True

        UpdateStatusFlag(UpdateStatusFlagType.Info, "Updates Downloaded", "Click the ""Install Now"" button to update now, or updates will be installed when you restart the application.")
        UpdateDescription = "Updates have been downloaded and are ready to install."

    End Sub

    ''' <summary>
    ''' Reads the new version from _Updater.Version rather than from the event args, because
    ''' CheckForUpdates calls this with plain EventArgs. Install visibility and enablement are left
    ''' unchanged here.
    ''' </summary>
    Private Sub UpdateIsAvailable(ByVal sender As Object, ByVal e As EventArgs)
        VersionHistory = _Updater.Changes
        ProgressVisible = False
        IsBusy = False

        ShowDownloadFunction = True


        UpdateStatusFlag(UpdateStatusFlagType.Info, "Update Available", "To download it now click the ""Download"" button")
        UpdateDescription = String.Format("A new version of the application is available: {0}.", _Updater.Version)
    End Sub

    ''' <summary>
    ''' Maps the updater's current step to a status string and passes progress straight to
    ''' ReportProgress, so it must fit the bar's range. For example, DownloadingUpdate at 40 stores
    ''' "Downloading Updates..." and sets the bar to 40.
    ''' </summary>
    Private Sub ProgressChanged(ByVal sender As Object, ByVal progress As Integer)
        Dim tempStatusText As String = String.Empty

        Select Case _Updater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.Checking
                tempStatusText = "Checking for updates..."
            Case wyDay.Controls.UpdateStepOn.DownloadingUpdate
                tempStatusText = "Downloading Updates..."
            Case wyDay.Controls.UpdateStepOn.ExtractingUpdate
                tempStatusText = "Extracting Updates..."
            Case wyDay.Controls.UpdateStepOn.Nothing
                tempStatusText = String.Empty
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                tempStatusText = "There is an update available..."
            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded
                tempStatusText = "Updates have been downloaded..."
            Case wyDay.Controls.UpdateStepOn.UpdateReadyToInstall
                tempStatusText = "Updates now ready to install..."
            Case Else
                tempStatusText = String.Empty
        End Select

        ProgressText = tempStatusText
        ReportProgress(progress)
    End Sub

#End Region

#Region " Check For Updates "

    ''' <summary>
    ''' Avoids a second check when the updater is already past one. For example, if UpdateStepOn is
    ''' UpdateDownloaded when the form opens, ReadyToBeInstalled runs at once and the Install button
    ''' appears. In any other state ForceCheckForUpdate starts a check, and its results arrive
    ''' through the event handlers.
    ''' </summary>
    Private Sub CheckForUpdates()
        UpdateStatusFlag(UpdateStatusFlagType.None, "", "")
        ProgressVisible = True

        InitialiseProgress()

        IsBusy = True

        Select Case _Updater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                'We already have found an update
                UpdateIsAvailable(Me, New EventArgs)
            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded, _
                 wyDay.Controls.UpdateStepOn.UpdateReadyToInstall
                'We already have downloaded the latest update
                ReadyToBeInstalled(Me, New EventArgs)
            Case Else
                'Check for a new version
                _Updater.ForceCheckForUpdate()
        End Select
    End Sub

#End Region

#End Region

End Class
