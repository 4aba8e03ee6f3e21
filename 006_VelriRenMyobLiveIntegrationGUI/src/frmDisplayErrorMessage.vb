' Shows import or validation errors in a grid and a text box. The errors come either from a
' delimited error string or from ErrorHandler items filtered by key. Both loading constructors
' fill the shared _ImportExceptions list, and the grid is bound to that list. Selecting a row
' writes that error's ID, title and description into the text box. The copy button joins every
' listed error into the same text layout, and a button cell on each row opens a support search for
' that row's error.
Imports System.ComponentModel
Imports VelriRen.MyobLiveIntegration.BLL
Imports Infragistics.Win.UltraWinGrid

Public Class frmDisplayErrorMessage


    ''' <summary>
    ''' Holds the errors shown in the grid. Only the constructors add to it, and the copy button
    ''' reads all of it.
    ''' </summary>
    Dim _ImportExceptions As New BindingList(Of ErrorHandler)
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal oErrorMessage As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ErrorMessage = oErrorMessage
        ' An empty ID is passed, so every error parsed from the string carries a blank ID.
        BuildErrors("", oErrorMessage)
        grdErrors.DataSource = _ImportExceptions
    End Sub
    Public Sub New(ByVal Key As String, ByVal ImportExceptions As BindingList(Of ErrorHandler))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ImportExceptions.Count > 0 Then
            Dim matchingErrors As IEnumerable(Of ErrorHandler)
            ' The query is deferred, so Count and the loop below each run the filter over
            ' ImportExceptions again.
            matchingErrors = (From item In ImportExceptions Where item.ID = Key)
            Dim count As Integer = matchingErrors.Count

            For Each errorItem As ErrorHandler In matchingErrors
                'errorid removing new lines
                Dim errorId As String = errorItem.ERRID.Replace(Environment.NewLine, "")
                ' The cleaned ID is written back onto the matched item, so the copied text and the
                ' text box show it without line breaks.
                errorItem.ERRID = errorId
                _ImportExceptions.Add(errorItem)
            Next

        ' With an empty input list the grid is never bound and stays empty.
        grdErrors.DataSource = _ImportExceptions
        End If

    End Sub

    Public Property ErrorMessage As String
        Get
            Return txtErrorMessage.Text
        End Get
        Set(ByVal value As String)
            txtErrorMessage.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Handles KeyUp for both the form and the text box, so Escape closes the form while the text
    ''' box has focus.
    ''' </summary>
    Private Sub KeyUpHandler(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp, txtErrorMessage.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub llCyvorixwebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCyvorixwebsite.LinkClicked
        Dim sWebSite As String = "http://support.example/support/solutions/116136"
        Process.Start(sWebSite)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Dim textToCopy As String = ""
        For Each item As ErrorHandler In _ImportExceptions
            'errorid removing new lines
            textToCopy = textToCopy & item.ERRID.Replace(Environment.NewLine, "") & Environment.NewLine & "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" & Environment.NewLine & item.Title & Environment.NewLine & item.Description & Environment.NewLine
        Next
        ' With no errors listed, the clipboard is cleared and no message is shown.
        If textToCopy <> String.Empty Then
            Clipboard.SetText(textToCopy)
            MessageBox.Show("Copied to clipboard")
        Else
            Clipboard.Clear()
        End If
    End Sub

    Private Sub grdErrors_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles grdErrors.InitializeLayout
        With e.Layout
            ' Set the cell to have a multiline editor
            .Bands(0).Columns(3).CellMultiLine = Infragistics.Win.DefaultableBoolean.True

            ' Set the row sizing to auto
            .Override.RowSizing = RowSizing.AutoFixed

            ' Rows size to their content but stay at least 30 high.
            grdErrors.DisplayLayout.Override.MinRowHeight = 30
        End With
    End Sub

    Private Sub grdErrors_ClickCellButton(sender As Object, e As CellEventArgs) Handles grdErrors.ClickCellButton
        If e.Cell.Column.Key = "btnSendError" Then
            Dim RowErrorHandler As ErrorHandler = grdErrors.ActiveRow.ListObject
            If RowErrorHandler.ERRID <> String.Empty Then
                ' Each term is escaped on its own and joined with a literal plus, which the query
                ' string reads as a space between ID and description.
                Dim sWebSite As String = "http://support.example/support/search/solutions?term=" & Uri.EscapeDataString(RowErrorHandler.ERRID.ToString) & "+" & Uri.EscapeDataString(RowErrorHandler.Description.ToString)
                Process.Start(sWebSite)
            Else
                Dim sWebSite As String = "http://support.example/support/search/solutions?term=" & Uri.EscapeDataString(RowErrorHandler.Description.ToString)
                Process.Start(sWebSite)
            End If
        End If

    End Sub

    Private Sub grdErrors_AfterRowActivate(sender As Object, e As EventArgs) Handles grdErrors.AfterRowActivate
        ' Replaces whatever the text box held, including a message set through ErrorMessage, with
        ' the newly active row's details.
        Dim RowErrorHandler As ErrorHandler = grdErrors.ActiveRow.ListObject
        txtErrorMessage.Text = RowErrorHandler.ERRID.Replace(Environment.NewLine, "") & Environment.NewLine & "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" & Environment.NewLine & RowErrorHandler.Title & Environment.NewLine & RowErrorHandler.Description
    End Sub

    Private Sub grdErrors_InitializeRow(sender As Object, e As InitializeRowEventArgs) Handles grdErrors.InitializeRow
        If Not e.ReInitialize Then
            ' ReInitialize is false only on a row's first initialization, so the button caption is
            ' set once per row.
            e.Row.Cells("btnSendError").Value = "Whats this?"
        End If
    End Sub

    'parse error message to grid
    Private Sub BuildErrors(ByVal ID As String, ByVal ErrorMessage As String)
        ' Line breaks are dropped first, so a message spread over several lines parses as one
        ' stream.
        Dim messageText As String = ErrorMessage.Replace(Environment.NewLine, "")
        ' Entries are separated by "~~". For example, "A::B::C~~D::E" yields "A::B::C" and "D::E".
        Dim listErrors() As String = messageText.Split(New String() {"~~"}, StringSplitOptions.RemoveEmptyEntries)

        For Each sError As String In listErrors
            Dim sFields() As String
            sFields = sError.Split(New String() {"::"}, StringSplitOptions.RemoveEmptyEntries)
            ' "A::B::C" gives three fields and becomes an error with ID, title and description.
            ' "D::E" gives two and is skipped. Because empty fields are removed, "A::::C" also
            ' gives two and is skipped, and any fields after the third are ignored.
            If sFields.Length > 2 Then
                _ImportExceptions.Add(New ErrorHandler(ID, sFields(0), sFields(1), sFields(2), "Validation", Nothing))
            End If
        Next
    End Sub

End Class
