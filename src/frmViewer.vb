Imports System.Windows.Forms
''' <summary>
''' Holds a datagridview in a form.  The gridview can be dynamically updated or cleared
''' </summary>
Public Class frmViewer

#Region "Data Grid"
    ''' <summary>
    ''' Every close empties the grid, so UpdateResultsGrid must be called again before the form is
    ''' reshown.
    ''' </summary>
    Private Sub frmViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'clear its contents
        ClearResultsGrid()
    End Sub
    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        'Save the results through the main form's save button handler: a modal dialog disables the
        'main form under Mono, and PerformClick does nothing on a disabled form
        frmMain.cmdSave_Click(sender, e)
    End Sub
    Private Sub tsbDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeleteAll.Click
        ' AndAlso skips the prompt when the grid is empty.
        If dgvResults.Rows.Count > 0 AndAlso _
            MessageBox.Show("You are about to remove all rows!  Continue?", "Warning!", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Try
                'Clear all the data from the datagrid
                ClearResultsGrid()
                'Now clear the results on the main form also
                frmMain.cmdClear_Click(sender, e)
            Catch ex As Exception
                frmMain.ReportAppError(ex, "DeleteAll", Nothing)
            End Try
            dgvResults.Refresh()
        End If
    End Sub
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' CurrentRow is Nothing when there are no rows, so no prompt appears.
        If Me.dgvResults.CurrentRow IsNot Nothing AndAlso _
            MessageBox.Show("Delete this row?", "Delete Row", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Mono's Rows.Remove leaves the bound table alone, so the row is deleted from the table.
                CType(Me.dgvResults.CurrentRow.DataBoundItem, DataRowView).Delete()
            Catch ex As Exception
                frmMain.ReportAppError(ex, "Delete", Nothing)
            End Try
        End If
    End Sub
    Private Sub dgvResults_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvResults.RowsAdded
        UpdateRecordCount()
    End Sub
    Private Sub dgvResults_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvResults.DataBindingComplete
        ' Mono binds the rows without raising RowsAdded.
        UpdateRecordCount()
    End Sub
    Private Sub dgvResults_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvResults.RowsRemoved
        UpdateRecordCount()
    End Sub
    ''' <summary>
    ''' When shown modally, setting DialogResult ends the dialog and raises FormClosing, which
    ''' clears the grid.
    ''' </summary>
    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        'Simply hide the form - the child form can be called again without needing to create new first.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Public Sub UpdateResultsGrid(ByRef Table As DataTable)
        'dynamically load the results to be viewed
        With Me.dgvResults
            .AutoGenerateColumns = True
            ' Binding regenerates the columns, so the sizing loop below must run after it.
            .DataSource = Table

            ' Resize the master DataGridView columns to fit the newly loaded data.
            Dim dgvCol As DataGridViewColumn
            For Each dgvCol In .Columns
                ' These names must match the DataTable column names exactly or the columns get
                ' auto sized.
                If dgvCol.Name = "Path" OrElse dgvCol.Name = "ErrorMsg" Then
                    'Do not resize these columns, use them to reflect long paths and descriptive error msgs, respectively
                    dgvCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Else
                    'auto size the rest
                    dgvCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                End If
            Next dgvCol
            'reformat rows
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        End With
    End Sub
    Public Sub ClearResultsGrid()
        ' Unbinding removes all rows and raises RowsRemoved, so the count drops to 0.
        Me.dgvResults.DataSource = Nothing
    End Sub
    Private Sub UpdateRecordCount()
        ' Rows.Count equals the data rows only because AllowUserToAddRows is false and no new-row
        ' line is counted.
        Me.lblRecords.Text = "Records: " & Me.dgvResults.Rows.Count.ToString
    End Sub
#End Region

End Class
