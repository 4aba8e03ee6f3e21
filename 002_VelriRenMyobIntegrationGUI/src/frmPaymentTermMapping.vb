' Edits mappings from CW payment term names to MYOB payment term codes, which are stored in the
' config file as appSettings entries keyed PaymentTerm_1, PaymentTerm_2 and so on, each with the
' value "cwName,myobCode". Load reads the saved pairs through Helper into a typed dataset that is
' bound to the grid. The grid's layout handler attaches a fixed value list, so the MYOB column
' shows text for codes 1 to 6. Save deletes the old numbered keys, then writes the grid rows back
' with fresh numbering starting at 1.
Imports System.IO
Imports System.Environment
Imports System.Xml
Imports VelriRen.MyobIntegration.BLL

Public Class frmPaymentTermMapping
    Private Sub frmPaymentTermMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim changedTermsList As New ArrayList
        ' Each list item is a string array: index 0 holds the CW name and index 1 holds the MYOB
        ' code.
        changedTermsList = Helper.ReadPaymentTermsFromConfig()
        Dim lstSource As New dsPaymentTermMapping
        If changedTermsList.Count > 0 Then
            Dim changedTermsRow As dsPaymentTermMapping.PaymentTermMappingRow = Nothing
            For Each temp As String() In changedTermsList
                changedTermsRow = lstSource.PaymentTermMapping.NewPaymentTermMappingRow()
                changedTermsRow.CWPaymentTermName() = temp(0)
                changedTermsRow.MYOBPaymentTermName() = temp(1)
                lstSource.PaymentTermMapping.AddPaymentTermMappingRow(changedTermsRow)
            Next
        Else
            ' With no saved mappings, one blank row is added so the grid is never empty. Its MYOB
            ' code defaults to "3", which is "In a Given # of Days" in the value list.
            Dim paymentTerm As dsPaymentTermMapping.PaymentTermMappingRow = Nothing
            paymentTerm = lstSource.PaymentTermMapping.NewPaymentTermMappingRow()
            paymentTerm.CWPaymentTermName = String.Empty
            paymentTerm.MYOBPaymentTermName = 3.ToString()
            lstSource.PaymentTermMapping.AddPaymentTermMappingRow(paymentTerm)
        End If
        grdPaymentTermList.DataSource = lstSource
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Dim drs As New dsPaymentTermMapping
        Dim dr As dsPaymentTermMapping.PaymentTermMappingRow = Nothing
        ' The new row goes into the dataset already bound to the grid, not into the one created
        ' above, so the grid shows the row at once.
        drs = DirectCast(grdPaymentTermList.DataSource, dsPaymentTermMapping)
        dr = drs.PaymentTermMapping.NewPaymentTermMappingRow()
        dr.CWPaymentTermName = String.Empty
        dr.MYOBPaymentTermName = 3.ToString()
        drs.PaymentTermMapping.AddPaymentTermMappingRow(dr)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim document As New System.Xml.XmlDocument
        Dim config As New Configuration
        Dim fileConfiguration As FileInfo = New FileInfo(Helper.GetConfigurationFileName(""))
        Dim pathConfig As XmlNode = Nothing
        If fileConfiguration.Exists Then
            document.Load(Helper.GetConfigurationFileName(""))

            pathConfig = document.SelectSingleNode("//appSettings")
            ''Remove old settings in config
            Dim paymentTermString As String = String.Empty
            Dim countNumber As Integer = 1
            Dim keyText As String = "PaymentTerm_" & countNumber
            ' Removal starts at PaymentTerm_1 and moves through the numbers in order. It stops at
            ' the first number for which RetrieveElement returns Nothing, so only an unbroken run
            ' of keys from 1 is cleared.
            paymentTermString = Helper.RetrieveElement(pathConfig, keyText, False)
            While Not (IsNothing(paymentTermString))
                Dim paymentTermNodes As XmlNodeList = pathConfig.ChildNodes
                keyText = "PaymentTerm_" & countNumber
                Dim paymentTermNode As XmlNode
                For Each paymentTermNode In paymentTermNodes
                    If paymentTermNode.Attributes IsNot Nothing AndAlso paymentTermNode.Attributes("key") IsNot Nothing AndAlso paymentTermNode.Attributes("key").Value.Trim() = keyText.Trim() Then
                        pathConfig.RemoveChild(paymentTermNode)
                    End If
                Next
                countNumber = countNumber + 1
                paymentTermString = Helper.RetrieveElement(pathConfig, "PaymentTerm_" & countNumber, False)
            End While
            document.Save(Helper.GetConfigurationFileName(""))
        Else
            ' When there is no config file, an empty one is created so the reload below has a file
            ' to open.
            Helper.CreateEmptyConfigurationFile()
        End If
        ' Both branches reach this point, so the document is loaded again from disk after the old
        ' keys have been saved out.
        document.Load(Helper.GetConfigurationFileName(""))
        pathConfig = document.SelectSingleNode("//appSettings")
        Dim countPlus As Integer = 1
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdPaymentTermList.Rows
            '' Save config
            Dim cwPaymentTerm As String = row.Cells(0).Value.ToString().Trim()
            Dim myobPaymentTerm As String = row.Cells(1).Value.ToString().Trim()
            ' A row is skipped if its CW name or its MYOB code is blank after trimming, and a
            ' skipped row does not use up a number. For example, rows "A,3", blank and "B,1"
            ' become PaymentTerm_1="A,3" and PaymentTerm_2="B,1".
            If Not (String.IsNullOrEmpty(cwPaymentTerm)) AndAlso Not (String.IsNullOrEmpty(myobPaymentTerm)) Then
                Helper.UpdateElement(pathConfig, document, "PaymentTerm_" & countPlus, cwPaymentTerm & "," & myobPaymentTerm, False)
                countPlus = countPlus + 1
            End If

        Next
        document.Save(Helper.GetConfigurationFileName(""))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdPaymentTermList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdPaymentTermList.InitializeLayout
        ' Create the value list.
        If (Not e.Layout.ValueLists.Exists("MYOBPaymentTermValueList")) Then
            Dim valueList As Infragistics.Win.ValueList
            valueList = e.Layout.ValueLists.Add("MYOBPaymentTermValueList")
            valueList.ValueListItems.Add(1, "C.O.D.")
            valueList.ValueListItems.Add(2, "Prepaid")
            valueList.ValueListItems.Add(3, "In a Given # of Days")
            valueList.ValueListItems.Add(4, "On a Day of the Month")
            valueList.ValueListItems.Add(5, "# of Days after EOM")
            valueList.ValueListItems.Add(6, "Day of Month after EOM")
        End If
        e.Layout.Bands(0).Columns("CWPaymentTermName").DefaultCellValue = String.Empty
        ' New rows default to code "3", the same default used for seeded rows in Load and in
        ' btnAddRow_Click.
        e.Layout.Bands(0).Columns("MYOBPaymentTermName").DefaultCellValue = 3.ToString()
        e.Layout.Bands(0).Columns("MYOBPaymentTermName").ValueList = e.Layout.ValueLists("MYOBPaymentTermValueList")
    End Sub

    Private Sub grdPaymentTermList_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdPaymentTermList.InitializeRow
        ' Each row's btnRemove cell gets its caption as the row is initialized, so rows added
        ' later show it too.
        e.Row.Cells("btnRemove").Value = "Remove"
    End Sub

    Private Sub grdPaymentTermList_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdPaymentTermList.ClickCellButton
        ' The last remaining row is never deleted. Clicking Remove on it only clears its CW name,
        ' and Save then skips the row.
        If (Not IsNothing(grdPaymentTermList.ActiveRow)) AndAlso (grdPaymentTermList.Rows.Count > 1) Then
            grdPaymentTermList.ActiveRow.Delete()
        ElseIf (grdPaymentTermList.Rows.Count = 1) Then
            grdPaymentTermList.Rows(0).Cells(0).Value = String.Empty
        End If
    End Sub

    Private Sub grdPaymentTermList_BeforeRowsDeleted(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdPaymentTermList.BeforeRowsDeleted
        ' The grid's own delete prompt is turned off and replaced by this Yes/No box. Answering No
        ' cancels the deletion.
        e.DisplayPromptMsg = False
        Dim result As DialogResult = MessageBox.Show("Are you sure to remove this Payment Term Mapping?", "Remove Payment Mapping", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult.No = result Then
            e.Cancel = True
        End If
    End Sub

    Private Sub grdPaymentTermList_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdPaymentTermList.Error
        ' Every grid error is reported as invalid numeric input, and the error is then cancelled.
        MessageBox.Show("Please input a number.", "Invalid input", MessageBoxButtons.OK, MessageBoxIcon.Error)
        e.Cancel = True
    End Sub
End Class
