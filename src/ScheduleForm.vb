' Edits the schedule of the job in myjob while the main form is disabled, so this form acts as a
' dialog. Loading fills any empty date or time field with a default. Saving first validates the
' input, then stores a web-page snapshot if that trigger is checked, then passes the form to the
' job to save and refreshes the main job list. Each exit path re-enables the main form.
Imports System.IO
Public Class ScheduleForm
    ''' <summary>
    ''' The caller must set this before Save is clicked, because Button3 reads its Name and calls
    ''' SaveFromScheduleForm on it.
    ''' </summary>
    Public myjob As BKJob
    Private Sub ScheduleForm_FormClosed(ByVal sender As System.Object, ByVal e As Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Enabled = True
        MainForm.Focus()
    End Sub
    Private Sub ScheduleForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' MainForm stays disabled until this form is closed, cancelled or saved, and each of those
        ' paths turns it back on.
        MainForm.Enabled = False
        Me.Focus()
        loadthisjob()
    End Sub
    Private Sub loadthisjob()
        updatefields()

    End Sub
    Private Sub updatefields()
        'set empty fields to default
        If StartDate.Text = "" Then StartDate.Text = Now.ToShortDateString
        If starttimehour.Text = "" Then starttimehour.Text = "18"
        If starttimeminute.Text = "" Then starttimeminute.Text = "30"
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
        MainForm.Enabled = True
        MainForm.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Not validateinput() Then
            Exit Sub
        End If
        If WhenAWebPageChanges.Checked = True Then
            ' The snapshot path is JobsPath\<job name>.web, and False means any earlier snapshot
            ' is overwritten.
            FileIO.FileSystem.WriteAllText(MainForm.JobsPath + "\" + myjob.Name + ".web", Functions.GetWebPageText(WebPageMon.Text), False)
        End If

        myjob.SaveFromScheduleForm(Me)
        Me.Hide()
        MainForm.Enabled = True
        MainForm.Focus()
        MainForm.RefreshJobList()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If OF1.ShowDialog() = DialogResult.OK Then FileMon.Text = OF1.FileName
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If FB1.ShowDialog() = DialogResult.OK Then DirectoryMon.Text = FB1.SelectedPath.ToString
    End Sub
    ''' <summary>
    ''' Collects one message line per problem so that all problems show in one box, and returns True
    ''' only when no message was collected. For example, a checked file trigger with no file and an
    ''' empty hour gives two lines and False.
    ''' </summary>
    Private Function validateinput()
        'validates schedule form input
        Dim A As String
        A = ""
        If WhenAFileIsModified.Checked = True And FileMon.Text = "" Then A = A + """When a file is modified"" checked select a file to monitor" & vbCrLf
        If WhenDirectoryContentChanges.Checked = True And DirectoryMon.Text = "" Then A = A + """When folder content changes"" checked Select a folder to monitor" & vbCrLf
        If WhenAWebPageChanges.Checked = True And WebPageMon.Text = "" Then A = A + """When a web page changes"" checked Insert an URL to monitor" & vbCrLf
        If StartDate.Text = "" Then A = A + "No valid date selected" & vbCrLf
        If starttimehour.Text = "" Then A = A + "No hour selected" & vbCrLf
        If starttimeminute.Text = "" Then A = A + "No minute selected" & vbCrLf
        If Not A = "" Then
            MsgBox(A)
            Return False
        Else
            Return True
        End If
    End Function

End Class
