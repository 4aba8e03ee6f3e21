Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' What the main-window tests of both programs use to drive a window under Mono (program 2's tests link this file).
''' </summary>
Friend Module FormDriver

    ''' <summary>
    ''' Runs the workers' completion handlers on the window's thread through WindowsFormsSynchronizationContext, and
    ''' keeps what they throw: Mono's Windows Forms drops it, where the program's exception handler would show it.
    ''' </summary>
    Friend Class WindowContext
        Inherits Threading.SynchronizationContext

        Private ReadOnly _Window As New WindowsFormsSynchronizationContext()
        Public ReadOnly Thrown As New List(Of Exception)

        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            _Window.Post(Sub(s)
                             Try
                                 d(s)
                             Catch ex As Exception
                                 Thrown.Add(ex)
                             End Try
                         End Sub, state)
        End Sub

        Public Overrides Sub Send(d As Threading.SendOrPostCallback, state As Object)
            _Window.Send(d, state)
        End Sub

        Public Overrides Function CreateCopy() As Threading.SynchronizationContext
            Return Me
        End Function
    End Class

    Friend Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The cell of a row as the grid shows it (the row's line, the cell of the given kind).</summary>
    Friend Function ShownCell(Of T As DataGridViewCell)(grid As UltraGrid, row As UltraGridRow) As T
        Dim line = CType(grid, DataGridView).Rows.Cast(Of DataGridViewRow).Single(Function(l) l.Tag Is row)
        Return line.Cells.OfType(Of T).Single()
    End Function

    ''' <summary>Clicks a row's button cell (what the grid does for a click on it).</summary>
    Friend Sub ClickButtonCell(grid As UltraGrid, row As UltraGridRow)
        Dim cell = ShownCell(Of DataGridViewButtonCell)(grid, row)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex)})
    End Sub

    Friend Function Row(grid As UltraGrid, documentNumber As String) As UltraGridRow
        Return grid.Rows.Single(Function(r) Convert.ToString(r.Cells("DocumentNumber").Value) = documentNumber)
    End Function

    ''' <summary>Closes each modal dialog the window raises and keeps what it shows in dialogs.</summary>
    Friend Function CloseDialogs(dialogs As List(Of String)) As Timer
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each dialog In Application.OpenForms.Cast(Of Form).ToList()
                    If Not dialog.Visible Then Continue For
                    Select Case dialog.GetType().Name
                        Case "MessageBoxForm"
                            dialogs.Add(dialog.Text & ": " & CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                            dialog.DialogResult = DialogResult.OK
                        Case "ErrorDialogInternal"
                            dialogs.Add(Find(Of Control)(dialog, "lblHeader").Text & ": " & Find(Of Control)(dialog, "txtSummary").Text)
                            Find(Of Button)(dialog, "btnButton1").PerformClick()
                        Case "frmDisplayErrorMessage"
                            ' Each program's ErrorHandler rows, read late-bound.
                            Dim errors = Find(Of UltraGrid)(dialog, "grdErrors").Rows.Select(Function(r) r.ListObject)
                            dialogs.Add(dialog.Text & ": " & String.Join(" | ", errors.Select(Function(e) e.ERRID & " " & e.Description.Trim())))
                            dialog.Close()
                        Case "frmConfiguration"
                            dialogs.Add(dialog.GetType().Name & ": " & dialog.Text)
                            dialog.Close()
                    End Select
                Next
            End Sub
        closer.Start()
        Return closer
    End Function
End Module
