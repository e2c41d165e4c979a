''' <summary>
''' Collects one pair of source and destination folders for the Job form. The form disables Job on
''' load, and enables and focuses it again on disposal. The browse buttons share the FB1 dialog and
''' copy its selected path into the matching text box. AddSource hands the pair to Job and closes
''' the form.
''' </summary>
Public Class SourceForm
    ''' <summary>
    ''' Job stays disabled while this form exists, as with IncludeEsclude.
    ''' </summary>
    Private Sub SourceForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Job.Enabled = True
        Job.Focus()
    End Sub

    Private Sub SourceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Job.Enabled = False
        Me.Focus()
    End Sub

    Private Sub BrowseSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSource.Click
        FB1.ShowDialog()
        SourceFolder.Text = FB1.SelectedPath.ToString
    End Sub

    Private Sub BrowseDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseDestination.Click
        FB1.ShowDialog()
        DestinationFolder.Text = FB1.SelectedPath.ToString
    End Sub

    Private Sub AddSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSource.Click
        ' If either folder is empty, the form stays open and nothing is added.
        If SourceFolder.Text = "" Or DestinationFolder.Text = "" Then
            Exit Sub
        End If
        ' SaveToFile reads the excluded subfolders of every pair under source & "_" & destination.
        Job.SubFoldersList.Add(New Collection, SourceFolder.Text & "_" & DestinationFolder.Text)
        Job.SourcesGrid.Rows.Add(SourceFolder.Text, DestinationFolder.Text)
        Me.Close()
    End Sub
End Class
