' Runs the configuration form's connection tests, validation and update prompts. The CW test is
' started by TestCWConnectionConfiguration once ValidateVelriRenConfiguration passes. It runs on
' bgwCWTesting, whose progress reports drive a dot-animation timer, and it ends in that worker's
' completion handler. The file test builds its settings with GetConnectionPropertiesFromScreen and
' reports through bgwMYOBTest's completion handler. Both tests record their outcome in
' _TestConnectionPassed and _TestCWConnectionPassed, which ValidateMyobExportSetting requires
' before a save is accepted. Failure text is kept in the error buttons' Tag for the search and
' copy handlers, and update checks run on a third worker that marshals its prompts back to the UI
' thread.
Imports Cyvorix.Framework.MyobDb.Connection

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the connection settings for the file test from the template defaults, replacing the
    ''' file path, user name, password, application path, driver and expected application type with
    ''' what the form shows; bgwMYOBTest_DoWork passes the result straight to the test helper.
    ''' </summary>
    Private Function GetConnectionPropertiesFromScreen() As MyobFileConnectionProperties
        ' Create a connection properies object with the data being displayed.
        Dim oConnectionProperties As MyobFileConnectionProperties

        ' Load connection properties with default values
        oConnectionProperties = BLL.Helper.GetTemplateMyobConnectionProperties()

        ' Overwrite connection properties with data entered on form
        oConnectionProperties.DatafilePathAndFilename = txtMyobFileLocation.Text
        oConnectionProperties.Username = txtMyobUsername.Text
        oConnectionProperties.Password = txtMyobPassword.Text
        oConnectionProperties.ApplicationPathAndFilename = txtMyobApplicationLocation.Text
        ' An empty version string stands for no selection, so GetMyobDriver and GetMyobVersion
        ' still receive a value when the version box is blank.
        Dim sMyobVersion As String = String.Empty
        If cboMyobVersion.Value IsNot Nothing Then sMyobVersion = cboMyobVersion.Value.ToString
        oConnectionProperties.Driver = BLL.Helper.GetMyobDriver(sMyobVersion, cboCountry.Value.ToString)
        oConnectionProperties.ExpectedApplicationType = BLL.Helper.GetMyobVersion(sMyobVersion)

        Return oConnectionProperties
    End Function

    ''' <summary>
    ''' Appends a performance note to the file test result when the data file sits on a drive that
    ''' is not a fixed disk; it is called only after a successful file test.
    ''' </summary>
    Private Sub WarnIfNotLocalDrive()
        Dim di As System.IO.DriveInfo
        ' Make one for each drive.
        Dim oArrDrives() As System.IO.DriveInfo
        oArrDrives = System.IO.DriveInfo.GetDrives()
        For Each di In oArrDrives
            ' Fixed drives are skipped, so only removable, network, optical or RAM drives can
            ' trigger the note.
            If di.DriveType <> IO.DriveType.Fixed Then
                ' Drive names are roots such as "Z:\", so they are compared with the first three
                ' characters of the path; for "Z:\Data\company.dat" on a mapped network drive Z
                ' the note is added, while a path starting with "\\" matches no drive and adds
                ' nothing.
                If di.Name = txtMyobFileLocation.Text.Substring(0, 3) Then
                    txtMYOBConnectionResult.Text += Environment.NewLine + "For performance reasons, it is recommended that the MYOB File is located on the same machine as VelriRen Integration For MYOB."
                    ' One note is enough, so the loop stops at the first matching drive.
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Accepts an empty value, or a single character that is neither a letter nor a digit; for
    ''' example "" and "-" pass, while "a", "7" and "--" fail.
    ''' </summary>
    Private Function IsValidProjectDelimiter(ByVal oValue As String) As Boolean
        Dim returnValid As Boolean = True

        ' Two or more characters fail at once, before Convert.ToChar, which accepts only a
        ' one-character string, is reached.
        If oValue.Length > 1 Then
            returnValid = False
        ElseIf oValue.Length > 0 Then
            Dim value As Char = Convert.ToChar(oValue)

            If Char.IsLetter(value) Then
                returnValid = False
            End If

            If Char.IsNumber(value) Then
                returnValid = False
            End If
        End If

        Return returnValid
    End Function

    ''' <summary>
    ''' Checks that the CW fields required by the selected API version are filled in. Each missing
    ''' field adds one line, and if anything is missing the combined text goes to the result box and
    ''' False is returned.
    ''' </summary>
    Public Function ValidateVelriRenConfiguration() As Boolean
        ' Validate VelriRen configuration.
        Dim bSuccess As Boolean = True
        Dim stbErrorMessage As New System.Text.StringBuilder()

        ' Test that fields requried have been entered.
        If Me.txtCWSite.Text = String.Empty Then
            stbErrorMessage.Append("Site is not entered." + Environment.NewLine)
        End If

        If Me.txtCWCompanyID.Text = String.Empty Then
            stbErrorMessage.Append("Company ID is not entered." + Environment.NewLine)
        End If

        If Not rdoAPIVersion1_0.Checked And Not rdoAPIVersion2_5.Checked Then
            stbErrorMessage.Append("API version not selected." + Environment.NewLine)
        Else
            ' Version 1.0 needs a user name and password, and any other selection needs the public
            ' and private keys, so only the pair for the chosen version is required.
            If rdoAPIVersion1_0.Checked Then
                If Me.txtCWUsername.Text = String.Empty Then
                    stbErrorMessage.Append("User Name is not entered.").Append(Environment.NewLine)
                End If

                If Me.txtCWPassword.Text = String.Empty Then
                    stbErrorMessage.Append("Password is not entered.").Append(Environment.NewLine)
                End If
            Else
                If Me.txtCWPublicKey.Text = String.Empty Then
                    stbErrorMessage.Append("Public Key is not entered.").Append(Environment.NewLine)
                End If

                If Me.txtCWPrivateKey.Text = String.Empty Then
                    stbErrorMessage.Append("Private Key is not entered.").Append(Environment.NewLine)
                End If
            End If
        End If

        ' Display the errors.
        If stbErrorMessage.ToString <> String.Empty Then
            Me.txtVelriRenConnectionResult.Text = stbErrorMessage.ToString
            bSuccess = False
        End If

        Return bSuccess

    End Function

    ''' <summary>
    ''' Starts the CW test only when validation passes; the wait cursor and disabled controls set
    ''' here are restored by bgwCWTesting_RunWorkerCompleted, so the two must stay paired.
    ''' </summary>
    Public Sub TestCWConnectionConfiguration()
        ' Test VelriRen configuration.

        ' if the data in screen is invalid. Skip the test connection.
        If Not ValidateVelriRenConfiguration() Then Exit Sub
        ' Check that connection works.
        Me.Cursor = Cursors.WaitCursor
        EnableCWTestConnectionControl(False)
        ' Clearing the error provider and resetting the colours to black removes marks left by a
        ' previous failed test before the new run starts.
        erpCWConnection.Clear()
        Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Black
        Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Black
        ' The test itself runs in bgwCWTesting_DoWork, so this method returns at once.
        bgwCWTesting.RunWorkerAsync()

    End Sub

#Region "Set and show error message."
    ''' <summary>
    ''' Shows errors gathered earlier in _TestErrorMessage, but only when _IsFromLoadApplication is
    ''' set; each side is marked on its own, so one failing test does not mark the other.
    ''' </summary>
    Private Sub SetErrorMessage()
        If _IsFromLoadApplication Then

            ' The file side counts as failed when it has an error message or its license check is
            ' not valid.
            If _TestErrorMessage.MYOBTestResult.ErrorMessage <> String.Empty OrElse Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid Then
                SetErrorStatusMYOB(_TestErrorMessage.MYOBTestResult)
            End If

            If _TestErrorMessage.VelriRenErrorMessage <> String.Empty Then
                SetErrorStatusVelriRen(_TestErrorMessage.VelriRenErrorMessage)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks the file test as failed, clears _TestConnectionPassed and picks one message. A
    ''' connection error wins; otherwise an invalid license gives an expiry or not-issued message,
    ''' and only that license case shows the update-license button.
    ''' </summary>
    Private Sub SetErrorStatusMYOB(ByVal oMYOBTestResult As BLL.Helper.MYOBTestResult)
        Me.lblMYOBConnectionStatus.Text = "Connection Failed."
        Me.lblMYOBConnectionStatus.Appearance.ForeColor = Color.Red
        Me.txtMYOBConnectionResult.Appearance.ForeColor = Color.Red
        _TestConnectionPassed = False

        Dim sMessage As String = String.Empty
        If Not String.IsNullOrEmpty(oMYOBTestResult.ErrorMessage) Then
            sMessage = oMYOBTestResult.ErrorMessage
        Else
            If Not oMYOBTestResult.MyobLicenseValidationEntity.IsValid Then
                ' An expiry date whose text matches the unset default date means no license was
                ' ever issued; any other date is shown in local time, in short date form through
                ' {0:d}.
                If Not oMYOBTestResult.MyobLicenseValidationEntity.ExpiryDateUtc.ToString.Contains("1/01/0001") Then
                    sMessage = String.Format("License Expired: {0:d}", oMYOBTestResult.MyobLicenseValidationEntity.ExpiryDateUtc.ToLocalTime())
                Else
                    sMessage = String.Format("Cyvorix has not issued a license to use this product.")
                End If
                Me.btnUpdateLicense.Visible = True
            End If
        End If
        ' The same text goes into the result box and onto the error provider next to the result
        ' label; if neither case applied, the message is empty, which clears both.
        Me.txtMYOBConnectionResult.Text = sMessage
        erpMYOBConnection.SetError(Me.lblMYOBConnectionResult, sMessage)
    End Sub

    ''' <summary>
    ''' Shows the CW failure in red on the label, the result box and the error provider, then stores
    ''' a short form of it in btnCWError.Tag, which btnCWError_Click uses as a search term.
    ''' </summary>
    Private Sub SetErrorStatusVelriRen(ByVal ErrorMessage As String)

        Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Red
        Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Red
        Me.txtVelriRenConnectionResult.Text = ErrorMessage
        erpCWConnection.SetError(Me.lblVelriRenConnectionResult, ErrorMessage)

        ' When the text contains the "Error Message:" marker, the part after the first marker
        ' becomes the Tag; for "Failed. Error Message: Invalid key" the Tag is " Invalid key".
        If InStr(ErrorMessage, "Error Message:") > 0 Then

            Dim ArrSMessage() As String = ErrorMessage.Split(New String() {"Error Message:"}, StringSplitOptions.None)

            If ArrSMessage.Count > 1 Then
                Me.btnCWError.Tag = ArrSMessage(1).ToString
            Else
                Me.btnCWError.Tag = ArrSMessage(0).ToString
            End If
        Else

            ' Without the marker the second line is used, so "Connection failed", a new line, then
            ' "Timeout" gives "Timeout"; a single-line message is used whole.
            Dim ArrSMessage() As String = ErrorMessage.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

            If ArrSMessage.Count > 1 Then
                Me.btnCWError.Tag = ArrSMessage(1).ToString
            Else
                Me.btnCWError.Tag = ArrSMessage(0).ToString
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Shows a cycle of one to four trailing dots. For example, "Connecting to VelriRen Server."
    ''' grows to "Server....." on the fourth tick and is cut back to "Server.".
    ''' </summary>
    Private Sub tmeCWTesting_Tick(sender As Object, e As EventArgs) Handles tmeCWTesting.Tick
        Me.lblCWConnectionStatus.Text += "."
        If Me.lblCWConnectionStatus.Text.Contains(".....") Then Me.lblCWConnectionStatus.Text = Me.lblCWConnectionStatus.Text.Replace(".....", ".")
    End Sub

#Region "Background Worker Thread"

#Region "Check CW Connection"
    ''' <summary>
    ''' Runs on the worker thread. e.Result ends as an empty string on success or as error text on
    ''' failure, and progress reports 10, 40 and 100 drive the status label and the dot timer.
    ''' </summary>
    Private Sub bgwCWTesting_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwCWTesting.DoWork
        bgwCWTesting.ReportProgress(10, "Connecting to VelriRen Server.")

        Try
            ' The controls are read on the UI thread; the test itself runs on this worker thread.
            Dim username As String = Nothing, password As String = Nothing, site As String = Nothing, companyID As String = Nothing
            Dim publicKey As String = Nothing, privateKey As String = Nothing, isVersion1_0 As Boolean = False
            ' Invoke is synchronous, so all seven locals are filled before the test call below
            ' reads them.
            Me.Invoke(New MethodInvoker(Sub()
                                            username = Me.txtCWUsername.Text
                                            password = Me.txtCWPassword.Text
                                            site = Me.txtCWSite.Text
                                            companyID = Me.txtCWCompanyID.Text
                                            publicKey = Me.txtCWPublicKey.Text
                                            privateKey = Me.txtCWPrivateKey.Text
                                            isVersion1_0 = rdoAPIVersion1_0.Checked
                                        End Sub))
            ' The two calls differ only in the API version string passed last, "1.0" or "2.5";
            ' every field is passed in both cases.
            If isVersion1_0 Then
                e.Result = BLL.Helper.TestVelriRenConnection(
                                        username,
                                        password,
                                        site,
                                        companyID,
                                        "1",
                                        publicKey,
                                        privateKey,
                                        "1.0")
            Else
                e.Result = BLL.Helper.TestVelriRenConnection(
                                        username,
                                        password,
                                        site,
                                        companyID,
                                        "1",
                                        publicKey,
                                        privateKey,
                                        "2.5")
            End If

        Catch ex As Exception
            ' An exception is turned into error text, so the completion handler receives a failure
            ' message rather than an unhandled error.
            e.Result = String.Format("Error testing connection to VelriRen: {0}. Error type: {1}", ex.Message, ex.GetType.ToString)
        End Try

        bgwCWTesting.ReportProgress(40, "Testing VelriRen Configuration.")
        ' The helper signals success with an empty string; any other text is treated as the reason
        ' for failure.
        If e.Result.ToString = String.Empty Then
            _TestCWConnectionPassed = True
            bgwCWTesting.ReportProgress(100, "Connection completed successfully.")
        Else
            _TestCWConnectionPassed = False
            ' The completion handler checks for this exact label text before showing the error, so
            ' the two strings must be changed together.
            bgwCWTesting.ReportProgress(100, "Connection failed.")
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and copies the progress message into the status label; the timer tick
    ''' then appends dots to whatever text this sets.
    ''' </summary>
    Private Sub bgwCWTesting_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwCWTesting.ProgressChanged
        ' Progress 10 is the first report, and it starts the dot animation. Progress 100 and
        ' RunWorkerCompleted stop it.
        If e.ProgressPercentage = 10 Then tmeCWTesting.Enabled = True
        If e.ProgressPercentage = 100 Then tmeCWTesting.Enabled = False
        Dim oState As String
        oState = CType(e.UserState, String)
        Me.lblCWConnectionStatus.Text = oState
    End Sub

    ''' <summary>
    ''' Finishes the CW test on the UI thread. An empty result shows success in green and hides the
    ''' error buttons, while any other result goes through SetErrorStatusVelriRen and shows the
    ''' error and copy buttons.
    ''' </summary>
    Private Sub bgwCWTesting_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCWTesting.RunWorkerCompleted
        Dim sResult As String
        sResult = CType(e.Result, String)
        If sResult = String.Empty Then
            Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Green
            Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Green
            Me.btnCWError.Visible = False
            Me.btnCWErrorCopy.Visible = False
            'to clear any error message set
            erpCWConnection.Clear()
            Me.txtVelriRenConnectionResult.Text = "Connection completed successfully."
        Else
            ' Showing the failure depends on the label still holding the text set by the
            ' progress-100 report in DoWork.
            If Me.lblCWConnectionStatus.Text = "Connection failed." Then
                Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Red
                Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Red
                SetErrorStatusVelriRen(sResult)
                Me.btnCWError.Visible = True
                Me.btnCWErrorCopy.Visible = True
            End If

        End If
        ' Whatever the outcome, the timer is stopped again and the controls and cursor are
        ' restored, undoing what TestCWConnectionConfiguration set.
        tmeCWTesting.Enabled = False
        EnableCWTestConnectionControl(True)
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

#Region "Check MYOB Connection"
    ''' <summary>
    ''' Builds the connection properties from the form and runs the file test with _IsForceCheck;
    ''' any exception thrown here reaches the completion handler as e.Error.
    ''' </summary>
    Private Sub bgwMYOBTest_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwMYOBTest.DoWork
        e.Result = BLL.Helper.TestMYOBConfiguration(GetConnectionPropertiesFromScreen(), _IsForceCheck)
    End Sub

    Private Sub bgwMYOBTest_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwMYOBTest.RunWorkerCompleted
        ' Reading e.Result after the worker failed would raise the stored exception again, so this
        ' path shows the message and restores the controls before leaving.
        If e.Error IsNot Nothing Then
            _TestConnectionPassed = False
            Me.lblMYOBConnectionStatus.Text = "Connection Failed."
            Me.lblMYOBConnectionStatus.Appearance.ForeColor = Color.Red
            Me.txtMYOBConnectionResult.Appearance.ForeColor = Color.Red
            Me.txtMYOBConnectionResult.Text = e.Error.Message
            Me.Cursor = Cursors.Arrow
            EnableMYOBTestConnectionControl(True)
            Exit Sub
        End If
        Dim oResult As BLL.Helper.MYOBTestResult = CType(e.Result, BLL.Helper.MYOBTestResult)

        ' Success needs both an empty error message and a valid license; the license entity is
        ' then kept in _MyobLicenseValidation and _TestLicense is set.
        If oResult.ErrorMessage = String.Empty AndAlso oResult.MyobLicenseValidationEntity.IsValid Then
            Me.lblMYOBConnectionStatus.Text = "Connection completed successfully."
            Me.lblMYOBConnectionStatus.Appearance.ForeColor = Color.Green
            Me.txtMYOBConnectionResult.Appearance.ForeColor = Color.Green
            Me.txtMYOBConnectionResult.Text = "Connection completed successfully."
            _TestConnectionPassed = True
            Me.btnUpdateLicense.Enabled = True
            'Set and check license
            _MyobLicenseValidation = oResult.MyobLicenseValidationEntity
            _TestLicense = True
            Me.btnMYOBError.Visible = False
            Me.btnMYOBErrorCopy.Visible = False
            ' The local-drive note is appended after the success text is set, so it is not
            ' overwritten.
            WarnIfNotLocalDrive()
        Else
            _TestConnectionPassed = False
            SetErrorStatusMYOB(oResult)
            Me.btnMYOBError.Visible = True
            Me.btnMYOBErrorCopy.Visible = True
            ' The raw error message is stored for btnMYOBError_Click; in the license case it can
            ' be empty while the result box shows the license text.
            Me.btnMYOBError.Tag = oResult.ErrorMessage
        End If
        Me.Cursor = Cursors.Arrow
        EnableMYOBTestConnectionControl(True)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Returns an empty string when all export settings are valid and both connection tests have
    ''' passed; otherwise it returns one line per problem, in the order checked.
    ''' </summary>
    Private Function ValidateMyobExportSetting() As String
        Dim sValidationResults As String = String.Empty

        Dim oColumns As WebRequests.JobNumberColumns
        Dim stbErrorMessage As New System.Text.StringBuilder


        If Me.txtMYOBTaxExemptCode.Text = String.Empty Then
            stbErrorMessage.Append("MYOB Tax Exempt Code is not entered." + Environment.NewLine)
        End If

        If Me.txtMYOBGSTTaxCode.Text = String.Empty Then
            stbErrorMessage.Append("MYOB GST Tax Code is not entered." + Environment.NewLine)
        End If

        If Me.txtMYOBTaxCodeWhenBought.Text = String.Empty Then
            stbErrorMessage.Append("MYOB Tax Code When Bought is not entered." + Environment.NewLine)
        End If

        If Me.txtMYOBTaxCodeWhenSold.Text = String.Empty Then
            stbErrorMessage.Append("MYOB Tax Code When Sold is not entered." + Environment.NewLine)
        End If

        If Me.cboExportSales.Value Is Nothing Then
            stbErrorMessage.Append("Export Sales setting not selected." + Environment.NewLine)
        End If

        If Me.cboExportExpenses.Value Is Nothing Then
            stbErrorMessage.Append("Export Expenses setting not selected." + Environment.NewLine)
        End If

        If Me.cboExportPurchases.Value Is Nothing Then
            stbErrorMessage.Append("Export Purchases setting not selected." + Environment.NewLine)
        End If

        If Me.cboDeliveryStatus.Value Is Nothing Then
            stbErrorMessage.Append("Invoice Delivery Status setting not selected." + Environment.NewLine)
        End If

        If Me.cboExpenseDeliveryStatus.Value Is Nothing Then
            stbErrorMessage.Append("Expense Delivery Status setting not selected." + Environment.NewLine)
        End If

        If Me.cboPurchaseDeliveryStatus.Value Is Nothing Then
            stbErrorMessage.Append("Purchase Delivery Status setting not selected." + Environment.NewLine)
        End If

        If Me.cboInvoiceExportOptions.Value Is Nothing Then
            stbErrorMessage.Append("Layout for Export Invoice Option setting not selected." + Environment.NewLine)
        End If

        If Me.cboExpenseExportOptions.Value Is Nothing Then
            stbErrorMessage.Append("Layout for Export Expense Option setting not selected." + Environment.NewLine)
        End If

        If Me.cboPurchaseExportOptions.Value Is Nothing Then
            stbErrorMessage.Append("Layout for Export Purchase Option setting not selected." + Environment.NewLine)
        End If

        ' An empty delimiter passes here, as does any single character that is not a letter or
        ' digit.
        If Not IsValidProjectDelimiter(Me.txtProjectNameDelima.Text) Then
            stbErrorMessage.Append("Project Name Delimiter is not valid. It must be a wildcard character." + Environment.NewLine)
        End If

        ' Validate Job Number Format.
        oColumns = New WebRequests.JobNumberColumns(Me.txtJobNumberFormat.Text)
        If Not oColumns.IsValid Then
            stbErrorMessage.Append("Job Number Format is not valid." + Environment.NewLine)
        End If

        ' Check that Sales ID or Location ID has been entered.
        If Me.optProductID.Value Is Nothing AndAlso Me.txtSaleLocationID.Text = String.Empty Then
            stbErrorMessage.Append("Product ID setting is not selected." + Environment.NewLine)
        End If

        ' Turning on location use makes the sales location ID mandatory.
        If Me.chkIsUseLocation.Checked AndAlso Me.txtSaleLocationID.Text = String.Empty Then
            stbErrorMessage.Append("Location ID for Sales is not entered." + Environment.NewLine)
        End If

        If Me.optCategory.Value Is Nothing Then
            stbErrorMessage.Append("A Category option has not been selected." + Environment.NewLine)
        Else
            ' The option value is compared without regard to case, and category text that is only
            ' whitespace counts as missing.
            If String.Compare(Me.optCategory.Value.ToString, "UseWithText", True) = 0 Then
                If String.IsNullOrEmpty(Me.txtCategoryText.Text.Trim()) Then
                    stbErrorMessage.Append("A Category is not entered." + Environment.NewLine)
                End If
            End If
        End If

        If Me.optPurchaseOrderDateOption.Value Is Nothing Then stbErrorMessage.Append("A Purchase Order Date option is not selected." + Environment.NewLine)

        If Me.optPurchaseOrderDateOption.Value Is Nothing Then stbErrorMessage.Append("An option for the Supplier Invoice Number is not selected." + Environment.NewLine)

        ' In the code shown, these flags become True only in the test completion handlers, so a
        ' save is refused until both tests have succeeded.
        If _TestConnectionPassed = False Then
            stbErrorMessage.Append("Unable to save configuration until a Test Connection with MYOB has been made." + Environment.NewLine)
        End If

        If _TestCWConnectionPassed = False Then
            stbErrorMessage.Append("Unable to save configuration until a Test Connection with VelriRen has been made." + Environment.NewLine)
        End If

        sValidationResults = stbErrorMessage.ToString

        Return sValidationResults
    End Function

    ''' <summary>
    ''' Searches the log4net repository for a FileAppender named "FileAppender", ignoring case, and
    ''' returns the file it writes to; if none is found, an ApplicationException is thrown instead
    ''' of returning Nothing.
    ''' </summary>
    Private Function GetLogfile() As System.IO.FileInfo

        Dim repository As log4net.Repository.ILoggerRepository
        Dim appenders() As log4net.Appender.IAppender
        Dim currentAppender As log4net.Appender.IAppender

        ' Get the repository
        repository = log4net.LogManager.GetRepository()

        ' Get current appendors
        appenders = repository.GetAppenders()

        For Each currentAppender In appenders
            ' Search for the file appender named FileAppender.
            If TypeOf currentAppender Is log4net.Appender.FileAppender AndAlso String.Equals(currentAppender.Name, "FileAppender", StringComparison.CurrentCultureIgnoreCase) Then

                ' Cast
                Dim Appender As log4net.Appender.FileAppender = CType(currentAppender, log4net.Appender.FileAppender)

                ' Return file's information
                Return New System.IO.FileInfo(Appender.File)

            End If
        Next

        ' Missing
        Throw New ApplicationException("Unable to find FileAppender logger.")
    End Function

    ''' <summary>
    ''' Compares in upper case, so "UseWithText" enables the category box and "DoNotUse" disables
    ''' it; any other value leaves the box as it was.
    ''' </summary>
    Private Sub optCategory_ValueChanged(sender As Object, e As EventArgs) Handles optCategory.ValueChanged
        Select Case Me.optCategory.Value.ToString.ToUpper
            Case "DoNotUse".ToUpper
                Me.txtCategoryText.Enabled = False
            Case "UseWithText".ToUpper
                Me.txtCategoryText.Enabled = True
        End Select
    End Sub

    Private Sub chkIsUsePaymentTerm_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsUsePaymentTerm.CheckedChanged
        ' The payment term button is visible exactly while the check box is ticked.
        If Me.chkIsUsePaymentTerm.Checked Then
            Me.btnPaymentTerm.Visible = True
        Else
            Me.btnPaymentTerm.Visible = False
        End If
    End Sub

    Private Sub btnPaymentTerm_Click(sender As Object, e As EventArgs) Handles btnPaymentTerm.Click

        ' The mapping dialog is modal, so this handler waits until it closes.
        Dim frm As New frmPaymentTermMapping
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs the update check on a worker thread; the prompts it raises are marshalled to the UI
    ''' thread.
    ''' </summary>
    Private Sub bgwCheckUpdates_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckUpdates.DoWork
        CheckForUpdates()
    End Sub

    ''' <summary>
    ''' Subscribes the prompt handlers, then acts on the updater's current step. An update already
    ''' available, downloaded or ready is prompted for at once through Invoke; otherwise a fresh
    ''' check is forced, and the handlers respond when the updater raises its events.
    ''' </summary>
    Private Sub CheckForUpdates()

        AddHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
        AddHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled

        Select Case programUpdater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                ' Invoke runs the handler on the UI thread and blocks this worker until the
                ' message box is closed.
                Me.Invoke(New EventHandler(AddressOf UpdateAvailable), Me, New EventArgs)

            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded, wyDay.Controls.UpdateStepOn.UpdateReadyToInstall
                Me.Invoke(New EventHandler(AddressOf ReadyToBeInstalled), Me, New EventArgs())

            Case Else
                programUpdater.ForceCheckForUpdate()
        End Select
    End Sub

    ''' <summary>
    ''' On OK the update screen opens, and only then is this handler removed, so after Cancel the
    ''' prompt can appear again on the next UpdateAvailable event.
    ''' </summary>
    Private Sub UpdateAvailable(ByVal sender As Object, ByVal e As EventArgs)
        Select Case MessageBox.Show("New updates are available for download. Click OK to install.", "Software updates available", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            Case System.Windows.Forms.DialogResult.OK
                InvokeUpdateScreen()
                RemoveHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
        End Select
    End Sub

    ''' <summary>
    ''' Works like UpdateAvailable, but for an update that is ready to install.
    ''' </summary>
    Private Sub ReadyToBeInstalled(ByVal sender As Object, ByVal e As EventArgs)
        Select Case MessageBox.Show("New updates are ready to install. Click OK to install.", "Software updates available", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            Case System.Windows.Forms.DialogResult.OK
                InvokeUpdateScreen()
                RemoveHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
        End Select
    End Sub

    ''' <summary>
    ''' Shows the update screen modally over this form and hands it the same programUpdater.
    ''' </summary>
    Private Sub InvokeUpdateScreen()
        Dim oForm As New frmSoftwareUpdates(programUpdater)
        oForm.ShowDialog(Me)
    End Sub

    Private Sub UltraTabPageControl2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles UltraTabPageControl2.Paint

    End Sub

    ''' <summary>
    ''' Both API radio buttons share this handler, and the layout is chosen by the caption of the
    ''' button that raised the event; any other caption changes nothing.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAPIVersion2_5.CheckedChanged, rdoAPIVersion1_0.CheckedChanged
        Dim obj As RadioButton = DirectCast(sender, RadioButton)
        Dim strName As String = obj.Text
        Select Case strName
            Case "2.0 (Deprecated)"
                lblUsername.Text = "Username:"
                lblPassword.Text = "Password:"
                txtCWUsername.Visible = True
                txtCWPassword.Visible = True
                txtCWPublicKey.Visible = False
                txtCWPrivateKey.Visible = False
                ' The deprecated choice tints the group box and shows the warning label; the newer
                ' choice clears both.
                gbAPI.BackColor = Color.Coral
                lblAPIWarning.Visible = True
            Case "2.5 (New, must use)"
                lblUsername.Text = "Public Api Key:"
                lblPassword.Text = "Private Api Key:"
                txtCWUsername.Visible = False
                txtCWPassword.Visible = False
                txtCWPublicKey.Visible = True
                txtCWPrivateKey.Visible = True
                gbAPI.BackColor = Color.Transparent
                lblAPIWarning.Visible = False
        End Select


    End Sub


    Private Sub lnlblAPIVersion_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnlblAPIVersion.LinkClicked
        'Explain what it is and where to find it
        Dim strURL As String = "http://support.vendor.example/support/solutions/articles/237336-how-to-generate-velriren-api-keys"
        ' Opens the help page in the default browser through the shell.
        System.Diagnostics.Process.Start(strURL)
    End Sub

    ''' <summary>
    ''' Opens a support search for the stored error text, escaping the Tag so that spaces and
    ''' symbols survive in the query; for example, "Timeout expired" becomes "Timeout%20expired".
    ''' </summary>
    Private Sub btnMYOBError_Click(sender As Object, e As EventArgs) Handles btnMYOBError.Click
        Dim strbuilder As String = "http://support.vendor.example/support/search/solutions?term="

        Dim strMessage As String = Uri.EscapeDataString(Me.btnMYOBError.Tag.ToString)

        System.Diagnostics.Process.Start(strbuilder + strMessage)
    End Sub

    Private Sub btnMYOBErrorCopy_Click(sender As Object, e As EventArgs) Handles btnMYOBErrorCopy.Click
        ' Get the text from the textbox
        If Me.txtMYOBConnectionResult.Text <> String.Empty Then
            Clipboard.SetText(Me.txtMYOBConnectionResult.Text)
            MessageBox.Show("Copied to clipboard")
        Else
            Clipboard.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Works like the file test's copy button, but copies from the CW result box.
    ''' </summary>
    Private Sub btnCWErrorCopy_Click(sender As Object, e As EventArgs) Handles btnCWErrorCopy.Click
        If Me.txtVelriRenConnectionResult.Text <> String.Empty Then
            Clipboard.SetText(Me.txtVelriRenConnectionResult.Text)
            MessageBox.Show("Copied to clipboard")
        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same search as btnMYOBError_Click, using the short message that
    ''' SetErrorStatusVelriRen stored in the Tag.
    ''' </summary>
    Private Sub btnCWError_Click(sender As Object, e As EventArgs) Handles btnCWError.Click
        Dim strbuilder As String = "http://support.vendor.example/support/search/solutions?term="

        Dim strMessage As String = Uri.EscapeDataString(Me.btnCWError.Tag.ToString)

        System.Diagnostics.Process.Start(strbuilder + strMessage)
    End Sub
End Class
