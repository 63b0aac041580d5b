<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHosts = New System.Windows.Forms.Label
        Me.txtHosts = New System.Windows.Forms.TextBox
        Me.lblFolders = New System.Windows.Forms.Label
        Me.txtFolders = New System.Windows.Forms.TextBox
        Me.lblFiles = New System.Windows.Forms.Label
        Me.txtFiles = New System.Windows.Forms.TextBox
        Me.lblFolderExcludes = New System.Windows.Forms.Label
        Me.txtFolderExcludes = New System.Windows.Forms.TextBox
        Me.lblFileExcludes = New System.Windows.Forms.Label
        Me.txtFileExcludes = New System.Windows.Forms.TextBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.ssBottom = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.sfdResults = New System.Windows.Forms.SaveFileDialog
        Me.ssBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHosts
        '
        Me.lblHosts.AutoSize = true
        Me.lblHosts.Location = New System.Drawing.Point(12, 15)
        Me.lblHosts.Name = "lblHosts"
        Me.lblHosts.Text = "Hosts:"
        '
        'txtHosts
        '
        Me.txtHosts.Location = New System.Drawing.Point(110, 12)
        Me.txtHosts.Name = "txtHosts"
        Me.txtHosts.Size = New System.Drawing.Size(412, 20)
        Me.txtHosts.TabIndex = 0
        '
        'lblFolders
        '
        Me.lblFolders.AutoSize = true
        Me.lblFolders.Location = New System.Drawing.Point(12, 41)
        Me.lblFolders.Name = "lblFolders"
        Me.lblFolders.Text = "Folders:"
        '
        'txtFolders
        '
        Me.txtFolders.Location = New System.Drawing.Point(110, 38)
        Me.txtFolders.Name = "txtFolders"
        Me.txtFolders.Size = New System.Drawing.Size(412, 20)
        Me.txtFolders.TabIndex = 1
        '
        'lblFiles
        '
        Me.lblFiles.AutoSize = true
        Me.lblFiles.Location = New System.Drawing.Point(12, 67)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Text = "Files:"
        '
        'txtFiles
        '
        Me.txtFiles.Location = New System.Drawing.Point(110, 64)
        Me.txtFiles.Name = "txtFiles"
        Me.txtFiles.Size = New System.Drawing.Size(412, 20)
        Me.txtFiles.TabIndex = 2
        '
        'lblFolderExcludes
        '
        Me.lblFolderExcludes.AutoSize = true
        Me.lblFolderExcludes.Location = New System.Drawing.Point(12, 93)
        Me.lblFolderExcludes.Name = "lblFolderExcludes"
        Me.lblFolderExcludes.Text = "Folder excludes:"
        '
        'txtFolderExcludes
        '
        Me.txtFolderExcludes.Location = New System.Drawing.Point(110, 90)
        Me.txtFolderExcludes.Name = "txtFolderExcludes"
        Me.txtFolderExcludes.Size = New System.Drawing.Size(412, 20)
        Me.txtFolderExcludes.TabIndex = 3
        '
        'lblFileExcludes
        '
        Me.lblFileExcludes.AutoSize = true
        Me.lblFileExcludes.Location = New System.Drawing.Point(12, 119)
        Me.lblFileExcludes.Name = "lblFileExcludes"
        Me.lblFileExcludes.Text = "File excludes:"
        '
        'txtFileExcludes
        '
        Me.txtFileExcludes.Location = New System.Drawing.Point(110, 116)
        Me.txtFileExcludes.Name = "txtFileExcludes"
        Me.txtFileExcludes.Size = New System.Drawing.Size(412, 20)
        Me.txtFileExcludes.TabIndex = 4
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(110, 142)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(75, 23)
        Me.cmdSearch.TabIndex = 5
        Me.cmdSearch.Text = "Search"
        '
        'cmdCancel
        '
        Me.cmdCancel.Enabled = false
        Me.cmdCancel.Location = New System.Drawing.Point(194, 142)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(278, 142)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(75, 23)
        Me.cmdView.TabIndex = 7
        Me.cmdView.Text = "View"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(362, 142)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(446, 142)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 9
        Me.cmdClear.Text = "Clear"
        '
        'ssBottom
        '
        Me.ssBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.ssBottom.Location = New System.Drawing.Point(0, 178)
        Me.ssBottom.Name = "ssBottom"
        Me.ssBottom.Size = New System.Drawing.Size(534, 22)
        Me.ssBottom.TabIndex = 10
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Ready"
        '
        'sfdResults
        '
        Me.sfdResults.DefaultExt = "xml"
        Me.sfdResults.Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 200)
        Me.Controls.Add(Me.ssBottom)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.txtHosts)
        Me.Controls.Add(Me.lblHosts)
        Me.Controls.Add(Me.txtFolders)
        Me.Controls.Add(Me.lblFolders)
        Me.Controls.Add(Me.txtFiles)
        Me.Controls.Add(Me.lblFiles)
        Me.Controls.Add(Me.txtFolderExcludes)
        Me.Controls.Add(Me.lblFolderExcludes)
        Me.Controls.Add(Me.txtFileExcludes)
        Me.Controls.Add(Me.lblFileExcludes)
        Me.Name = "frmMain"
        Me.Text = "FileCrawler"
        Me.ssBottom.ResumeLayout(false)
        Me.ssBottom.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lblHosts As System.Windows.Forms.Label
    Friend WithEvents txtHosts As System.Windows.Forms.TextBox
    Friend WithEvents lblFolders As System.Windows.Forms.Label
    Friend WithEvents txtFolders As System.Windows.Forms.TextBox
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents txtFiles As System.Windows.Forms.TextBox
    Friend WithEvents lblFolderExcludes As System.Windows.Forms.Label
    Friend WithEvents txtFolderExcludes As System.Windows.Forms.TextBox
    Friend WithEvents lblFileExcludes As System.Windows.Forms.Label
    Friend WithEvents txtFileExcludes As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents ssBottom As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sfdResults As System.Windows.Forms.SaveFileDialog
End Class
