' Shows error details in a dialog, either as one plain message in the text box or as grid rows
' parsed from a delimited string. The two-argument constructor parses the string through
' BuildErrors into the form's BindingList, which is both the grid's data source and what the Copy
' button reads. Activating a grid row writes that error into the text box, and each row's button
' cell opens a web search built from that error. Pressing Escape closes the dialog.
Imports System.ComponentModel
Imports VelriRen.MyobIntegration.BLL

Public Class frmDisplayErrorMessage
    ''' <summary>
    ''' Filled only by BuildErrors, so it stays empty when the form is built with one of the other
    ''' constructors.
    ''' </summary>
    Private _ImportExceptions As New BindingList(Of ErrorHandler)
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal oErrorMessage As String)
        InitializeComponent()
        ErrorMessage = oErrorMessage
    End Sub

    Public Sub New(ByVal Key As String, ByVal oErrorMessage As String)
        InitializeComponent()
        ' The grid is bound to the same list that BuildErrors fills, so rows and copied text stay
        ' in step.
        grdErrors.DataSource = Me.BuildErrors(Key, oErrorMessage)
    End Sub

    Property ErrorMessage() As String
        Get
            Return Me.txtErrorMessage.Text
        End Get
        Set(ByVal AValue As String)
            Me.txtErrorMessage.Text = AValue
        End Set
    End Property

    ''' <summary>
    ''' Also wired to the text box's KeyUp so Escape still closes the form while the text box has
    ''' focus.
    ''' </summary>
    Private Sub KeyUpHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp, txtErrorMessage.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub llCyvorixwebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCyvorixwebsite.LinkClicked
        Dim sHelp As String = "http://kb.example/support/solutions/116136"
        Process.Start(sHelp)
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim t As String = ""
        For Each ex As ErrorHandler In Me._ImportExceptions
            ' Each error becomes its ID with line breaks stripped, a separator line, its title and
            ' its description.
            t = t & ex.ERRID.Replace(Environment.NewLine, "") & Environment.NewLine & "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" & Environment.NewLine & ex.Title & Environment.NewLine & ex.Description & Environment.NewLine
        Next
        ' With no rows the shown message text is copied instead.
        If t <> String.Empty Then
            Clipboard.SetText(t)
            MessageBox.Show("Copied to clipboard")
        ElseIf Me.txtErrorMessage.Text <> String.Empty Then
            Clipboard.SetText(Me.txtErrorMessage.Text)
            MessageBox.Show("Copied to clipboard")
        End If
    End Sub
    Private Sub grdErrors_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdErrors.InitializeLayout
        ' Column index 3 is made multi-line, and synchronized sizing gives every row the same
        ' height, with 30 as the minimum.
        e.Layout.Bands(0).Columns(3).CellMultiLine = Infragistics.Win.DefaultableBoolean.True
        e.Layout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Sychronized

        Me.grdErrors.DisplayLayout.Override.MinRowHeight = 30
    End Sub


    Private Sub grdErrors_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdErrors.ClickCellButton
        If e.Cell.Column.Key = "btnSendError" Then
            Dim err = CType(Me.grdErrors.ActiveRow.ListObject, ErrorHandler)
            ' With an ID, the search term is the encoded ID and description joined by "+";
            ' otherwise it is the description alone. Encoding keeps spaces and symbols from
            ' breaking the query string.
            If err.ERRID <> String.Empty Then
                Dim sHelp As String = "http://kb.example/support/search/solutions?term=" & System.Net.WebUtility.UrlEncode(err.ERRID.ToString()) & "+" & System.Net.WebUtility.UrlEncode(err.Description.ToString())
                Process.Start(sHelp)
            Else
                Dim sHelp As String = "http://kb.example/support/search/solutions?term=" & System.Net.WebUtility.UrlEncode(err.Description.ToString())
                Process.Start(sHelp)
            End If

        End If
    End Sub

    Private Sub grdErrors_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdErrors.AfterRowActivate
        Dim err = CType(Me.grdErrors.ActiveRow.ListObject, ErrorHandler)
        ' Uses the same layout as one entry in the copied text, without the trailing line break.
        Me.txtErrorMessage.Text = err.ERRID.Replace(Environment.NewLine, "") & Environment.NewLine & "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" & Environment.NewLine & err.Title & Environment.NewLine & err.Description
    End Sub


    Private Sub grdErrors_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdErrors.InitializeRow
        ' Set only on a row's first initialization, so the button caption is not rewritten when a
        ' row is refreshed.
        If e.ReInitialize = False Then
            e.Row.Cells("btnSendError").Value = "Whats this?"
        End If
    End Sub

    Private Function BuildErrors(ByVal ID As String, ByVal ErrorMessage As String) As BindingList(Of ErrorHandler)

        ' Records are separated by "~~" and fields by "::". Empty pieces are dropped, so
        ' "A::B::C~~D::E" gives one record, because "D::E" has only two fields and is skipped.
        ' Fields past the third are ignored.
        Dim Lines() As String = ErrorMessage.Split(New String() {"~~"}, StringSplitOptions.RemoveEmptyEntries)
        For Each Line As String In Lines
            Dim exception() As String = Line.Split(New String() {"::"}, StringSplitOptions.RemoveEmptyEntries)
            If exception.Length > 2 Then
                Me._ImportExceptions.Add(New ErrorHandler(ID, exception(0).Replace(Environment.NewLine, ""), exception(1), exception(2), "Validation", Nothing))
            End If
        Next
        ' Returns the form's own list rather than a copy, so rows added here are the ones later
        ' copied to the clipboard.
        Return Me._ImportExceptions

    End Function

 
End Class
