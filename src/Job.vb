''' <summary>
''' A job editor that locks MainForm while it is open and unlocks it when the form is disposed. Rows
''' for sources, includes and excludes are kept in grids; SourceForm, IncludeEsclude and SubFolders
''' are opened to add entries or exclude subfolders. Saving first checks the entries, then passes
''' the whole form to BKJob.SaveFromJobForm and refreshes MainForm's job list. The Backup and
''' Synchronize check boxes decide which option controls are enabled.
''' </summary>
Public Class Job

    Public SubFoldersList As New Collection
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub SourcesGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SourcesGrid.CellContentClick

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This runs on Disposed, so MainForm is enabled again however the form closes, whether through
    ''' Cancel or the title bar.
    ''' </summary>
    Private Sub Restart_main(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        MainForm.Enabled = True
        MainForm.Focus()
    End Sub

    Private Sub Form_load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MainForm.Enabled = False
        Me.Focus()
        ' Builds a yyyyMMddHHmmss default name. Right("0" & n, 2) pads each part to two digits:
        ' month 3 gives "03", and month 12 gives "012", trimmed to "12".
        JobName.Text = Now.Year & Strings.Right("0" & Now.Month, 2) & Strings.Right("0" & Now.Day, 2) & Strings.Right("0" & Now.Hour, 2) & Strings.Right("0" & Now.Minute, 2) & Strings.Right("0" & Now.Second, 2)
    End Sub


    Private Sub Save_Job(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveJob.Click
        ' VerifyData shows its own message, so a failed check just returns and nothing is saved.
        If VerifyData() = False Then
            Exit Sub
        End If
        Dim jobset As New BKJob
        Call jobset.SaveFromJobForm(Me)
        MainForm.RefreshJobList()
    End Sub
    Private Sub JobCompression_Enter(sender As Object, e As EventArgs) Handles JobCompression.Enter

    End Sub

    Private Sub AddRow_Click(sender As Object, e As EventArgs) Handles AddRow.Click
        SourceForm.Show()
        SourceForm.Focus()
    End Sub
    Private Sub AddInclude_Click(sender As Object, e As EventArgs) Handles AddInclude.Click
        IncludeEsclude.Show()
        ' The text is set after Show and differs from AddExclude_Click only in this value, which
        ' is how the shared form is told which list it is filling.
        IncludeEsclude.list.Text = "AddInclude"
    End Sub
    Private Sub ShadowCopyEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles ShadowCopyEnabled.CheckedChanged

    End Sub
    Private Sub RemoveRow_Click(sender As Object, e As EventArgs) Handles RemoveRow.Click
        Try
            ' With no selected cell, SelectedCells(0) throws and the empty Catch turns the click
            ' into a no-op. The include and exclude removers work the same way.
            SourcesGrid.Rows.Remove(SourcesGrid.Rows(SourcesGrid.SelectedCells(0).RowIndex))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ExcludeFolders_Click(sender As Object, e As EventArgs) Handles ExcludeFolders.Click
        ' This guard is needed because the next lines index SelectedCells(0). Column 0 of that row
        ' holds the source and column 1 holds the destination.
        If SourcesGrid.SelectedCells.Count = 0 Then Exit Sub
        SubFolders.JobName = JobName.Text
        SubFolders.SourceName = SourcesGrid.Rows(SourcesGrid.SelectedCells(0).RowIndex).Cells(0).Value
        SubFolders.DestName = SourcesGrid.Rows(SourcesGrid.SelectedCells(0).RowIndex).Cells(1).Value
        SubFolders.Show()
    End Sub

    Private Sub AddExclude_Click(sender As Object, e As EventArgs) Handles AddExclude.Click
        IncludeEsclude.Show()
        IncludeEsclude.list.Text = "AddExclude"
    End Sub

    Private Sub RemoveInclude_Click(sender As Object, e As EventArgs) Handles RemoveInclude.Click
        Try
            IncludeList.Rows.Remove(IncludeList.Rows(IncludeList.SelectedCells(0).RowIndex))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RemoveExclude_Click(sender As Object, e As EventArgs) Handles RemoveExclude.Click
        Try
            ExcludeList.Rows.Remove(ExcludeList.Rows(ExcludeList.SelectedCells(0).RowIndex))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Backup_CheckedChanged(sender As Object, e As EventArgs) Handles Backup.CheckedChanged
        UpdateJobTypeItem()
    End Sub

    Private Sub Synchronize_CheckedChanged(sender As Object, e As EventArgs) Handles Synchronize.CheckedChanged
        UpdateJobTypeItem()
    End Sub
    Private Sub UpdateJobTypeItem()
        BackupModifiedFiles.Enabled = Backup.Checked
        CreateDateFolder.Enabled = Backup.Checked
        SyncRemoveMissingFiles.Enabled = Synchronize.Checked
        JobFileCompression.Enabled = Backup.Checked
        ' These lines copy JobFileCompression.Enabled, which was set just above, so they must stay
        ' after that assignment.
        CompressDirectory.Enabled = JobFileCompression.Enabled
        CompressEachFile.Enabled = JobFileCompression.Enabled
        CompressSingleFile.Enabled = JobFileCompression.Enabled
    End Sub

    Private Function VerifyData()
        If JobDescription.Text = "" Then
            MsgBox("Job Description is required.")
            Return False
        End If
        ' One row counts as empty, because a grid that lets users add rows keeps a blank new-entry
        ' row.
        If SourcesGrid.RowCount = 1 Then
            MsgBox("Source/Destination required.")
            Return False
        End If
        Return True
    End Function


End Class
