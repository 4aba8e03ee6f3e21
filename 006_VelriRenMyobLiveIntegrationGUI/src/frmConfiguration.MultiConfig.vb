' Drives the configuration form's help links, API version switching, error lookups, named
' company-file configurations and the connectivity and email tests. Link and error buttons build
' help-site addresses and pass them to the shell to open. Adding, deleting and switching
' configurations all go through the config list combo, coordinated by two shared flags. While
' _suppressConfigListEvents is set, the selection handler returns at once, so the data source can
' be rebuilt without side effects. _newconfig marks an added, unsaved name so that the next
' selection change asks whether to save it, and the field selected, captured when the list drops
' down, lets that prompt restore the selection first.
Imports System.IO
Imports System.Net.NetworkInformation
Imports VelriRen.MyobLiveIntegration.BLL

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form
    Implements MYOBLive.Views.ICompanyFileView

#Region "Declaration of variables"
    ' helper to change the data source on cbo. if true, skip SelectedIndexChanged event code
#End Region

#Region "Link to export layout"
    ''' <summary>
    ''' Each help link passes a fixed address to Process.Start, which hands it to the shell so the
    ''' default browser opens it. The two export-status links share one article and the three layout
    ''' links share another.
    ''' </summary>
    Private Sub lnkExportExpensesAsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkExportExpensesAsHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222228-document-status-for-exported-sales-and-purchases-invoice-bill-quote-order")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkExportPurchasesAsHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkExportPurchasesAsHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222228-document-status-for-exported-sales-and-purchases-invoice-bill-quote-order")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkSaleLayoutHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSaleLayoutHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222227-layout-options-for-sales-and-purchases-item-or-services")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkExpenseLayoutHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkExpenseLayoutHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222227-layout-options-for-sales-and-purchases-item-or-services")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkPurchaseLayoutHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPurchaseLayoutHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222227-layout-options-for-sales-and-purchases-item-or-services")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkInvoiceDetailOptionHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkInvoiceDetailOptionHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/articles/222261-level-of-detail-in-invoice-descriptions")
        Process.Start(sInfo)
    End Sub

#End Region


#Region "API Versions"
    ''' <summary>
    ''' One handler serves all three version buttons and picks the labels, key box visibility and
    ''' warning state from the button's caption. Matching is on the exact caption text, so renaming
    ''' a button sends it to Case Else.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoAPIVersion2_5.CheckedChanged, rdoAPIVersion3_0.CheckedChanged, rdoAPIVersion1_0.CheckedChanged
        Dim rdo As RadioButton = CType(sender, RadioButton)

        Dim strRdo As String = rdo.Text
        Select Case strRdo

            ' Only this case hides the key text boxes and shows the warning label. Both deprecated
            ' cases tint the group box coral.
            Case "2.0 (Deprecated)"
                lblUsername.Text = "Public Api Key:"
                lblPassword.Text = "Private Api Key:"

                txtCWPublicKey.Visible = False
                txtCWPrivateKey.Visible = False

                gbAPI.BackColor = Color.Coral
                lblAPIWarning.Visible = True
            Case "2.5 (Deprecated)"

                lblUsername.Text = "Public Api Key:"
                lblPassword.Text = "Private Api Key:"
                txtCWPublicKey.Visible = True
                txtCWPrivateKey.Visible = True
                gbAPI.BackColor = Color.Coral
                lblAPIWarning.Visible = False

            Case "3.0 (Recomended)"
                lblUsername.Text = "Public Api Key:"
                lblPassword.Text = "Private Api Key:"
                txtCWPublicKey.Visible = True
                txtCWPrivateKey.Visible = True
                gbAPI.BackColor = Color.Transparent
                lblAPIWarning.Visible = False

            ' Any caption not matched above gets the same settings as the recommended version.
            Case Else
                lblUsername.Text = "Public Api Key:"
                lblPassword.Text = "Private Api Key:"
                txtCWPublicKey.Visible = True
                txtCWPrivateKey.Visible = True

                gbAPI.BackColor = Color.Transparent
                lblAPIWarning.Visible = False
        End Select
    End Sub

    Private Sub lnlblAPIVersion_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnlblAPIVersion.LinkClicked
        Dim sInfo As String = "http://support.helpdesk.example/support/solutions/articles/237336-how-to-generate-velriren-api-keys"
        Process.Start(sInfo)
    End Sub
#End Region

    Private Sub btnCWError_Click(sender As Object, e As EventArgs) Handles btnCWError.Click
        ' The button's Tag holds the error text to search for. EscapeDataString percent-encodes it
        ' for the query string, so "Timeout error" becomes "Timeout%20error".
        Dim sInfo As String = "http://support.helpdesk.example/support/search/solutions?term=" + Uri.EscapeDataString(btnCWError.Tag.ToString)
        Process.Start(sInfo)
    End Sub

    Private Sub btnMYOBError_Click(sender As Object, e As EventArgs) Handles btnMYOBError.Click
        Dim sInfo As String = "http://support.helpdesk.example/support/search/solutions?term=" + Uri.EscapeDataString(btnMYOBError.Tag.ToString)
        Process.Start(sInfo)

    End Sub


    Private Sub btnCWErrorCopy_Click(sender As Object, e As EventArgs) Handles btnCWErrorCopy.Click
        ' Empty result text clears the clipboard instead of calling SetText, and no confirmation
        ' is shown.
        If txtVelriRenConnectionResult.Text <> String.Empty Then
            Clipboard.SetText(txtVelriRenConnectionResult.Text)
            MessageBox.Show("Copied to clipboard")
        Else
            Clipboard.Clear()
        End If

    End Sub

    Private Sub btnMYOBErrorCopy_Click(sender As Object, e As EventArgs) Handles btnMYOBErrorCopy.Click
        ' Same rule as the VelriRen copy: empty text clears the clipboard rather than calling
        ' SetText.
        If txtMYOBConnectionResult.Text <> String.Empty Then
            Clipboard.SetText(txtMYOBConnectionResult.Text)

            MessageBox.Show("Copied to clipboard")
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub lnkInvoiceIdLookup_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkInvoiceIdLookup.LinkClicked
        Dim sInfo As New ProcessStartInfo("http://support.helpdesk.example/support/solutions/articles/238845-invoice-id-look-up")
        Process.Start(sInfo)
    End Sub

    Private Sub lnkSalesTerritoryHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSalesTerritoryHelp.LinkClicked
        Dim sInfo As New ProcessStartInfo("https://support.helpdesk.example/a/solutions/articles/251392")
        Process.Start(sInfo)
    End Sub

    Private Sub btnSoftwareUpdates_Click_1(sender As Object, e As EventArgs) Handles btnSoftwareUpdates.Click
        InvokeUpdateScreen()
    End Sub

    Private Sub btnAddConfig_Click(sender As Object, e As EventArgs) Handles btnAddConfig.Click
        Dim newconfigname As String
        ' InputBox returns an empty string both for blank input and for Cancel, so either case
        ' leaves without changes.
        newconfigname = InputBox("Enter a name for the new Company File Configuration", "New Company File Configuration")
        If newconfigname = "" Then
            Return
        End If
        ' This stays True after the method ends, so the next selection change goes to the save
        ' prompt instead of loading a config.
        _newconfig = True
        ' when changing data source of cbo, selected index is changed, cause a corrupted value in the control
        _suppressConfigListEvents = True
        ' Clearing and reassigning DataSource raises SelectedIndexChanged. With the suppress flag
        ' set, the handler returns before reading a half-built selection.
        cboConfigList.ComboBox.DataSource = Nothing
        Dim lstconfigname As New List(Of String)
        lstconfigname.AddRange(Helper.GetConfigNameList())
        lstconfigname.Add(newconfigname)
        cboConfigList.ComboBox.DataSource = lstconfigname
        ' The new name is appended last, so Count - 1 selects it. For example, two saved names
        ' give three items, and index 2 is the new one.
        Dim index As Integer = cboConfigList.ComboBox.Items.Count
        cboConfigList.ComboBox.SelectedIndex = index - 1
        MessageBox.Show("The new Company File Configuration is now ready with all settings copied from the Default configuration. Make the necessary changes and save.")
        ' The flag is cleared only after the message box closes. Because every selection event
        ' above was skipped, ReadConfig never ran, so the form still shows the values it had
        ' before.
        _suppressConfigListEvents = False
    End Sub

    Private Sub btnDeleteConfig_Click(sender As Object, e As EventArgs) Handles btnDeleteConfig.Click
        Try
            ' Any exception, including SelectedValue being Nothing or SelectedIndex = 0 on an
            ' empty list, ends in the generic failure message.
            If (MessageBox.Show("Are you sure you want to delete " + cboConfigList.ComboBox.SelectedValue.ToString(), "Delete", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                Helper.DeleteConfig(cboConfigList.ComboBox.SelectedValue.ToString())
                ' The flag isn't set here, so rebinding and selecting index 0 run the selection
                ' handler. That loads the first remaining config when no new config is pending.
                cboConfigList.ComboBox.DataSource = Helper.GetConfigNameList()
                cboConfigList.ComboBox.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to delete config")
        End Try
    End Sub

    Private Sub cboConfigList_SelectionChanged(sender As Object, e As EventArgs) Handles cboConfigList.SelectedIndexChanged
        ' if value has not been initialized (i.e we are changing datasource -> skip the rest)
        If _suppressConfigListEvents Then
            Return
        End If
        ' if the selected value has been changed and not adding
        If (_newconfig = False) Then
            ' Normal path: load the settings for the name now selected.
            ReadConfig(cboConfigList.ComboBox.SelectedValue.ToString)
        Else
            _newconfig = False
            Dim result As DialogResult
            result = MessageBox.Show("The new config is not saved,  do you want to save?", "Changing confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            'if yes, set the selected.value to the config name selected then save the new config
            'if no, return the selected value back to selected then load the previous config
            If (result = DialogResult.Yes) Then
                ' Setting SelectedItem raises the selection event again. The flag makes that
                ' nested call return early, so the prompt doesn't repeat.
                _suppressConfigListEvents = True
                ' selected was captured when the list dropped down, so this restores the item
                ' shown before the user picked another one, normally the new name, before
                ' SaveConfig is called.
                cboConfigList.SelectedItem = selected
                Dim conf As New BLL.Configuration

                SaveConfig(conf)
                _suppressConfigListEvents = False
                _newconfig = False
            Else
                ' the user select no => skip saving the new tab, and displaying the previous tab
                ' reset the checker for adding config
                _newconfig = False
                ' The unsaved name remains in the combo's list until its data source is next
                ' rebuilt, but the form now shows the newly picked config.
                ReadConfig(cboConfigList.ComboBox.SelectedValue.ToString)
            End If
        End If


    End Sub


    Private Sub btnOpenConfig_Click(sender As Object, e As EventArgs)
        ' Shows the file path of the per-user roaming configuration for the executable.
        MessageBox.Show(System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.PerUserRoaming).FilePath)
    End Sub


    Private Sub cboConfigList_DropDown(sender As Object, e As EventArgs) Handles cboConfigList.DropDown
        ' Records the current item before the user picks another, for the unsaved-config prompt to
        ' restore.
        selected = cboConfigList.SelectedItem
    End Sub

    Private Sub btnTestEmail_Click(sender As Object, e As EventArgs) Handles btnTestEmail.Click
        ' The send runs on the UI thread. The button stays disabled until the result message box
        ' is dismissed, then it is re-enabled.
        btnTestEmail.Enabled = False
        MessageBox.Show(Helper.SendOutEmail(txtEmailSMTP.Text, txtEmailPort.Text, txtEmailUsername.Text, txtEmailPassword.Text, txtEmailFromEmail.Text, txtEmailFromName.Text, txtEmailToEmail.Text, txtEmailToFullName.Text, txtEmailSubject.Text, "TEST EMAIL"))
        btnTestEmail.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds a multi-line text report that starts with a header naming the host. The ping is
    ''' attempted only when GetNetworkCheckError returns an empty string. Otherwise that message is
    ''' kept in _pingReport and only the header is returned.
    ''' </summary>
    Public Function GetPingReport(ByVal url As String) As String
        _pingReport = ""
        Dim result As String = ""
        result = result + Environment.NewLine + String.Format("Ping Status of Host: {0}", url)
        _pingReport = GetNetworkCheckError(url)
        If _pingReport = "" Then
            Try

                Dim oPing As New System.Net.NetworkInformation.Ping
                Dim oReply As System.Net.NetworkInformation.PingReply
                ' Ping.Send takes its timeout in milliseconds.
                Dim pingTimeout As Integer = 52000
                oReply = oPing.Send(url, pingTimeout)
                If oReply.Status = IPStatus.Success Then
                    result = result + Environment.NewLine + String.Format("IP Address: {0}", oReply.Address.ToString())
                    result = result + Environment.NewLine + String.Format("RoundTrip time: {0}", oReply.RoundtripTime)
                    ' A reply may carry no Options, so the TTL and don't-fragment lines are added
                    ' only when it does.
                    If oReply.Options IsNot Nothing Then
                        result = result + Environment.NewLine + String.Format("Time to live: {0}", oReply.Options.Ttl)
                        result = result + Environment.NewLine + String.Format("Don't fragment: {0}", oReply.Options.DontFragment)
                    End If
                    result = result + Environment.NewLine + String.Format("Buffer size: {0}", oReply.Buffer.Length)
                Else
                    ' A non-success status is reported by its IPStatus name, followed by a fixed
                    ' list of status names and codes to help read it.
                    result = result + Environment.NewLine + "ERROR Server Status =" + oReply.Status.ToString
                    result = result + Environment.NewLine + "GUIDE:    Unknown = -1,Success = 0,DestinationHostUnreachable = 11003,DestinationProtocolUnreachable = 11004,DestinationPortUnreachable = 11005,TtlExpired = 11013,BadDestination = 11018,DestinationUnreachable = 11040,TimeExceeded = 11041" + Environment.NewLine
                End If
            Catch ex As PingException
                ' A PingException wraps the underlying failure, so both the inner message and the
                ' outer message are appended.
                result = result + Environment.NewLine + "ERROR Server Status =" + ex.InnerException.Message + " - " + ex.Message + Environment.NewLine
            Catch ex As Exception
                result = result + Environment.NewLine + "ERROR Server Status =" + ex.Message
            End Try
        End If
        Return result
    End Function


    ''' <summary>
    ''' Returns the message of a PingException or NetworkInformationException thrown while reading
    ''' My.Computer.Network.IsAvailable. In all other cases it returns an empty string, which
    ''' GetPingReport treats as clear to ping.
    ''' </summary>
    Function GetNetworkCheckError(ByVal hostnameOrAddress As String) As String

        Dim available As Boolean
        Dim result As String = ""

        available = False

        Try
            available = My.Computer.Network.IsAvailable
        Catch ex As PingException
            result = ex.Message
        Catch ex As NetworkInformationException
            result = ex.Message
        End Try
        Return result
    End Function

    Private Sub UltraLabel95_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The handler is attached to the tab page's Paint event but has no body, so the page paints
    ''' normally.
    ''' </summary>
    Private Sub UltraTabPageControl9_Paint(sender As Object, e As PaintEventArgs) Handles UltraTabPageControl9.Paint

    End Sub
End Class
