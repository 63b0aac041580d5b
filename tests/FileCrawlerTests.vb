''' <summary>
''' Drives the main window and the results viewer as a user would, on folder trees made per test
''' </summary>
Public Class FileCrawlerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own root, because the GUID in "N" format makes the folder name
    ''' unique, so trees from different tests never mix.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "FileCrawlerTests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' My.MyProject.Forms hands out the same default form instances to every test, so state such as
    ''' the results table carries over between tests.
    ''' </summary>
    Private ReadOnly main As FileCrawler.frmMain = FileCrawler.My.MyProject.Forms.frmMain
    Private ReadOnly viewer As FileCrawler.frmViewer = FileCrawler.My.MyProject.Forms.frmViewer
    ''' <summary>
    ''' Holds the caption of the last dialog that AcceptDialog answered; the error test expects
    ''' "Error", the caption ReportAppError uses.
    ''' </summary>
    Private acceptedTitle As String

    ''' <summary>
    ''' Showing the form runs frmMain_Load, which builds the result columns; Clear then drops rows
    ''' left by an earlier test but keeps those columns.
    ''' </summary>
    Public Sub New()
        main.Show()
        main.cmdClear.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests that never call MakeFile leave no root, hence the existence check before the
        ' recursive delete.
        If Directory.Exists(root) Then Directory.Delete(root, True)
    End Sub

#Region "Helpers"
    'makes a file below root and returns its full path
    Private Function MakeFile(ByVal relativePath As String) As String
        Dim fullPath As String = Path.Combine(root, relativePath)
        ' CreateDirectory builds every missing parent and does nothing when the folder exists, so
        ' nested paths like sub\deep need no setup.
        Directory.CreateDirectory(Path.GetDirectoryName(fullPath))
        File.WriteAllText(fullPath, relativePath)
        Return fullPath
    End Function

    Private Sub Search(ByVal hosts As String, ByVal folders As String, ByVal files As String, Optional ByVal folderExcludes As String = "", Optional ByVal fileExcludes As String = "")
        main.txtHosts.Text = hosts
        main.txtFolders.Text = folders
        main.txtFiles.Text = files
        main.txtFolderExcludes.Text = folderExcludes
        main.txtFileExcludes.Text = fileExcludes
        ' The assertions after each call read the results straight away, so they rely on this
        ' click returning only once the search has ended.
        main.cmdSearch.PerformClick()
    End Sub

    'runs action at the first timer tick, which comes once the next dialog's message loop runs
    Private Sub WhenShown(ByVal action As Action)
        ' A Windows Forms timer ticks only while a message loop runs, so the action waits for the
        ' modal loop of the dialog opened next. Stopping first makes it fire once instead of every
        ' 50 ms.
        Dim tick As New Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  tick.Stop()
                                  action()
                              End Sub
        tick.Start()
    End Sub

    'answers the next dialog (message box or save dialog) with its accept button
    Private Sub AcceptDialog()
        WhenShown(Sub()
                      ' The newest entry in Application.OpenForms is taken as the dialog being
                      ' shown.
                      Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                      acceptedTitle = dialog.Text
                      dialog.AcceptButton.PerformClick()
                  End Sub)
    End Sub

    'opens the viewer from the main window, runs look while it is shown, then closes it
    Private Sub InViewer(ByVal look As Action)
        WhenShown(Sub()
                      ' Finally closes the viewer even when look throws; otherwise ShowDialog
                      ' would never return and the test would hang.
                      Try
                          look()
                      Finally
                          viewer.tsbClose.PerformClick()
                      End Try
                  End Sub)
        ' The timer is armed before this click because the click blocks inside ShowDialog until
        ' the viewer closes.
        main.cmdView.PerformClick()
    End Sub

    'the viewer's rows as "Host|Path|Size|LastModified|ErrorMsg"
    Private Function ViewerRows() As List(Of String)
        Dim rows As New List(Of String)
        For Each row As DataGridViewRow In viewer.dgvResults.Rows
            ' Convert.ToString turns the DBNull cells of error rows into empty text, giving rows
            ' like "PC2|C$\Data\|||Folder not found".
            rows.Add(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(cell) Convert.ToString(cell.Value))))
        Next
        Return rows
    End Function

    Private Function FileRow(ByVal host As String, ByVal fullPath As String) As String
        ' String.Join converts the Long and Date with ToString, the same way Convert.ToString does
        ' in ViewerRows, so the texts match. The empty last field is the ErrorMsg column, which
        ' found files leave empty.
        Return String.Join("|", host, fullPath, New FileInfo(fullPath).Length, File.GetLastWriteTime(fullPath), "")
    End Function

    'saves through the viewer's Save button and returns the paths written
    Private Function SavedPaths() As List(Of String)
        ' A fresh name per save keeps ReadXml from picking up an earlier save, and the file sits
        ' under root so Dispose removes it.
        Dim fileName As String = Path.Combine(root, "saved" & Guid.NewGuid().ToString("N") & ".xml")
        main.sfdResults.FileName = fileName
        ' Armed before the click, since the save dialog blocks inside it.
        AcceptDialog()
        viewer.tsbSave.PerformClick()
        Dim saved As New DataTable("Results")
        ' Declaring Path before ReadXml gives the read rows a column for that value.
        saved.Columns.Add("Path")
        saved.ReadXml(fileName)
        Return saved.Rows.Cast(Of DataRow).Select(Function(row) CStr(row("Path"))).ToList()
    End Function
#End Region

    <Fact>
    Public Sub Search_ListsEveryMatchOfAllSubfoldersOnce_LeavesOutExcludes_AndReportsAMissingFolder()
        Dim host As String = Environment.MachineName
        Dim expected As New List(Of String) From {
            FileRow(host, MakeFile("a.txt")),
            FileRow(host, MakeFile(Path.Combine("sub", "b.log"))),
            FileRow(host, MakeFile(Path.Combine("sub", "deep", "c.txt")))}
        MakeFile("other.dat")
        MakeFile(Path.Combine("sub", "skip.txt"))
        MakeFile(Path.Combine("tmp", "d.txt"))
        MakeFile(Path.Combine("sub", "tmp", "e.txt"))
        Dim missing As String = Path.Combine(root, "missing")
        expected.Add(String.Join("|", host, missing & "\", "", "", "Folder not found"))

        Search(host, root & ";" & missing, "*.txt;*.log", "*/tmp", "skip*")

        Dim rows As List(Of String) = Nothing, records As String = Nothing
        InViewer(Sub()
                     rows = ViewerRows()
                     records = viewer.lblRecords.Text
                 End Sub)
        ' Both sides are sorted, so the order in which folders are walked does not matter.
        Assert.Equal(expected.OrderBy(Function(row) row), rows.OrderBy(Function(row) row))
        ' Three files plus the missing-folder error row make 4.
        Assert.Equal("Records: 4", records)
        Assert.Equal("Records: 4", main.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub Cancel_StopsTheSearchAtTheNextFolder()
        For Each folder As String In {"s1", "s2", "s3"}
            MakeFile(Path.Combine(folder, "f.txt"))
        Next
        'the click waits in the queue until FileSearch pumps messages after the first folder
        Dim cancelClick As New Timer With {.Interval = 1}
        AddHandler cancelClick.Tick, Sub()
                                         cancelClick.Stop()
                                         main.cmdCancel.PerformClick()
                                     End Sub
        cancelClick.Start()
        ' The sleep lets the 1 ms interval pass first, so the tick is already due when the search
        ' starts pumping messages.
        Threading.Thread.Sleep(20)

        Search(Environment.MachineName, root, "*.txt")

        ' Only one of the three files is recorded before the cancel takes effect.
        Assert.Equal("Records: 1", main.lblStatus.Text)
        Assert.True(main.cmdSearch.Enabled)
        Assert.False(main.cmdCancel.Enabled)
    End Sub

    <Fact>
    Public Sub ViewerSave_WritesTheResults_WithoutRowsDeletedOrClearedInTheViewer()
        Dim first As String = MakeFile("a.txt")
        Dim second As String = MakeFile("b.txt")
        Search(Environment.MachineName, root, "*.txt")

        Dim saves As New List(Of List(Of String))
        InViewer(Sub()
                     saves.Add(SavedPaths())
                     ' Selecting the first row makes Delete remove it, so the second save must
                     ' equal the first without its first path.
                     viewer.dgvResults.CurrentCell = viewer.dgvResults.Rows(0).Cells(0)
                     AcceptDialog()
                     viewer.tsbDelete.PerformClick()
                     saves.Add(SavedPaths())
                     AcceptDialog()
                     viewer.tsbDeleteAll.PerformClick()
                     saves.Add(SavedPaths())
                 End Sub)

        Assert.Equal({first, second}, saves(0).OrderBy(Function(p) p))
        Assert.Equal(saves(0).Skip(1), saves(1))
        Assert.Empty(saves(2))
    End Sub

    <Fact>
    Public Sub SearchError_IsReported_AndTheSearchButtonComesBack()
        ' Armed first, because ReportAppError's message box blocks inside the search click.
        AcceptDialog()

        'a remote host's folder needs a drive letter and colon, so one character throws
        Search("PC1", "C", "*.txt")

        Assert.Equal("Error", acceptedTitle)
        ' The buttons come back even though Search threw.
        Assert.True(main.cmdSearch.Enabled)
        Assert.False(main.cmdCancel.Enabled)
    End Sub

    <Fact>
    Public Sub RemoteHost_IsSearchedThroughItsAdminShare_AndAHostWithoutOneGivesAnErrorRow()
        'needs the stand-in share linked: ln -sfn "$PWD/stubs/PC1" /PC1
        Search("PC1;PC2", "C:\Data", "*.txt")

        Dim rows As List(Of String) = Nothing
        InViewer(Sub() rows = ViewerRows())
        ' PC1's C:\Data is read through its C$ share, while PC2 yields only an error row with the
        ' share-relative path.
        Assert.Equal({FileRow("PC1", "/PC1/C$/Data/notes.txt"),
                      FileRow("PC1", "/PC1/C$/Data/Reports/summary.txt"),
                      "PC2|C$\Data\|||Folder not found"}, rows.OrderBy(Function(row) row))
    End Sub
End Class
