''' <summary>
''' Takes the search criteria, runs the FileSearch and keeps what it reports in one results table
''' </summary>
Public Class frmMain

    'the search engine and everything it reported
    Private WithEvents search As New FileSearch
    Private results As New DataTable("Results")

#Region "Form"
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'frmViewer depends on the names Path and ErrorMsg
        results.Columns.Add("Host", GetType(String))
        results.Columns.Add("Path", GetType(String))
        results.Columns.Add("Size", GetType(Long))
        results.Columns.Add("LastModified", GetType(Date))
        results.Columns.Add("ErrorMsg", GetType(String))
        txtHosts.Text = My.Computer.Name
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            search.Search(Entries(txtHosts), Entries(txtFolders), Entries(txtFiles), Entries(txtFolderExcludes), Entries(txtFileExcludes))
        Catch ex As Exception
            ReportAppError(ex, "Search", Nothing)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        search.CancelSearch()
    End Sub
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Try
            'the viewer's Close only ends the dialog, so the same viewer is shown again next time
            frmViewer.UpdateResultsGrid(results)
            frmViewer.ShowDialog()
        Catch ex As Exception
            ReportAppError(ex, "View", Nothing)
        End Try
    End Sub
    Friend Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'rows deleted in the viewer are gone from the table, so they are not written
            If sfdResults.ShowDialog() = Windows.Forms.DialogResult.OK Then
                results.WriteXml(sfdResults.FileName)
            End If
        Catch ex As Exception
            ReportAppError(ex, "Save", Nothing)
        End Try
    End Sub
    Friend Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        results.Clear()
    End Sub
    ''' <summary>
    ''' Shows the error and the procedure it came from; details is added when it isn't Nothing.
    ''' </summary>
    Public Sub ReportAppError(ByVal ex As Exception, ByVal procName As String, ByVal details As String)
        Dim msg As String = ex.Message & vbCrLf & "Procedure: " & procName
        If details IsNot Nothing Then msg &= vbCrLf & details
        MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Private Function Entries(ByVal box As TextBox) As String()
        'several entries in one box are separated by ";"
        Return box.Text.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
    End Function
#End Region

#Region "Search Events"
    Private Sub search_SearchStarted() Handles search.SearchStarted
        cmdSearch.Enabled = False
        cmdCancel.Enabled = True
    End Sub
    Private Sub search_SearchEnded() Handles search.SearchEnded
        cmdSearch.Enabled = True
        cmdCancel.Enabled = False
        lblStatus.Text = "Records: " & results.Rows.Count.ToString
    End Sub
    Private Sub search_PathChanged(ByVal filePath As String) Handles search.PathChanged
        lblStatus.Text = filePath
    End Sub
    Private Sub search_FileFound(ByVal hostName As String, ByVal filePath As String, ByVal length As Long, ByVal lastModified As Date) Handles search.FileFound
        results.Rows.Add(hostName, filePath, length, lastModified)
    End Sub
    Private Sub search_NetworkPathNotFound(ByVal hostName As String, ByVal folderPath As String) Handles search.NetworkPathNotFound
        results.Rows.Add(hostName, folderPath, Nothing, Nothing, "Network path not found")
    End Sub
    Private Sub search_UnauthorizedAccess(ByVal hostName As String, ByVal path As String) Handles search.UnauthorizedAccess
        results.Rows.Add(hostName, path, Nothing, Nothing, "Unauthorized access")
    End Sub
    Private Sub search_FileNotFound(ByVal hostName As String, ByVal filePath As String) Handles search.FileNotFound
        results.Rows.Add(hostName, filePath, Nothing, Nothing, "File not found")
    End Sub
    Private Sub search_FolderNotFound(ByVal hostName As String, ByVal folderPath As String) Handles search.FolderNotFound
        results.Rows.Add(hostName, folderPath, Nothing, Nothing, "Folder not found")
    End Sub
    Private Sub search_PathTooLong(ByVal hostName As String, ByVal path As String) Handles search.PathTooLong
        results.Rows.Add(hostName, path, Nothing, Nothing, "Path too long")
    End Sub
#End Region

End Class
