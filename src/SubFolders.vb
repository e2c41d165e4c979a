Public Class SubFolders
    Public JobName As String
    Public SourceName As String
    Public DestName As String

    Private Sub SubFolders_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Job.Enabled = True
        Job.Focus()
    End Sub

    ''' <summary>
    ''' Lists every folder under the source, all levels, by the full paths that CopyFolder compares.
    ''' Folders already excluded for this pair come checked.
    ''' </summary>
    Private Sub SubFolders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Job.Enabled = False
        Me.Focus()
        Dim excluded As Collection = Job.SubFoldersList(SourceName & "_" & DestName)
        For Each folder In FileIO.FileSystem.GetDirectories(SourceName, FileIO.SearchOption.SearchAllSubDirectories)
            FolderList.Items.Add(folder, excluded.Contains(folder))
        Next
    End Sub

    Private Sub SaveFolders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFolders.Click
        Dim excluded As Collection = Job.SubFoldersList(SourceName & "_" & DestName)
        excluded.Clear()
        ' Each path is its own key too: CopyFolder looks exclusions up with Contains.
        For Each folder As String In FolderList.CheckedItems
            excluded.Add(folder, folder)
        Next
        Me.Close()
    End Sub
End Class
