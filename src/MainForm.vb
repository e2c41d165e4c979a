' Main window of a job manager for backup and synchronize jobs. It loads each .job file under the
' Jobs folder into the shared Jobs collection and mirrors them in JobList, where each item's Name
' is the job name; every button handler finds its job by scanning Jobs for that name. Jobs report
' progress back through UpdateStatus, which updates the tray icon, the message list, the progress
' bar and ProgressBox. The TSchedule timer passes each job with an enabled schedule to
' ParseSchedule, which compares the current minute against the job's schedule rules. Load must run
' ReadConfig, LoadImages, RefreshJobList and UpdateButton in that order before the /Q start-up
' jobs run.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.VisualBasic.FileIO
Imports System.DirectoryServices
Imports System.Security.Principal
Imports System.Text
Imports System.Runtime.InteropServices
Public Class MainForm

    ''' <summary>
    ''' ReadConfig and SaveConfig fall back to this path when they are given an empty file name.
    ''' </summary>
    Public ConfigFile As String = Application.StartupPath & "\config.ini"
    ''' <summary>
    ''' RefreshJobList scans this folder for .job files; the per-job .log and .web files used by
    ''' ShowLog and ParseSchedule live here too.
    ''' </summary>
    Public JobsPath = Application.StartupPath & "\Jobs"
    ''' <summary>
    ''' Holds the toolbar PNGs, keyed by file name, plus Application.ico and the tray icons.
    ''' </summary>
    Public ImagesPath = Application.StartupPath & "\Images"
    ''' <summary>
    ''' RefreshJobList rebuilds this from disk; lookups by the selected item's Name scan it from the
    ''' start.
    ''' </summary>
    Public Jobs As New Collection()

    ''' <summary>
    ''' Set by /T in Load and consumed once by MainForm_Paint.
    ''' </summary>
    Public HidetoTray As Boolean = False

    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Disposing the notify icon explicitly removes it from the tray when the form goes away.
        Me.NotifyIcon1.Dispose()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Both exit menu items end up here through Me.Close. Yes stops every running job first,
        ' and StopAllJobs blocks until each one is Idle. No cancels the close.
        If MsgBox("Exit application (all running jobs will be stopped)?", MsgBoxStyle.YesNo) = vbYes Then
            StopAllJobs()
            Me.Dispose()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub MainForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

    End Sub

    Private Sub MainForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Visible = False alone does not keep the form hidden, so the flag lets MainForm_Paint
        ' hide it on first show.
        If My.Application.CommandLineArgs.Contains("/T") Then
            HidetoTray = True
            Me.Visible = False
        End If

        ' UpdateButton reads the Jobs collection, so RefreshJobList must have filled it first.
        ReadConfig()

        LoadImages()

        RefreshJobList()

        UpdateButton()
        ' With /Q, every job flagged to run when the computer starts is executed in list order,
        ' with a short Sleep before each one.
        If My.Application.CommandLineArgs.Contains("/Q") Then
            For Each j As BKJob In Jobs
                If j.JobSchedule.WhenTheComputerStarts Then
                    Sleep(10)
                    j.Execute(Me)
                End If

            Next
        End If
    End Sub
    Private Sub NewJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewJob.Click
        ' Opens the Job form for a new job. Only EditJob disables JobName.
        Job.Show()
    End Sub
    Private Sub DeleteJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteJob.Click
        Try
            If MsgBox("Delete selected Job?", MsgBoxStyle.YesNo) = vbYes Then
                ' The .job file name is rebuilt from the item's Name, so this relies on the job
                ' name being the file's base name. Only the .job file is removed. With no
                ' selection, SelectedIndices(0) throws and the catch ignores it.
                File.Delete(JobsPath + "\" + JobList.Items.Item(JobList.SelectedIndices(0)).Name + ".job")
                RefreshJobList()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Public Sub RefreshJobList()
        ' Both lists are cleared together so item positions and Jobs stay in step for the same
        ' scan.
        JobList.Clear()
        Jobs.Clear()
        Dim jb As BKJob
        For Each file As String In Directory.GetFiles(JobsPath)
            ' Only the last three characters are compared, case-insensitively, so "Daily.job" and
            ' "Daily.JOB" both load.
            If Strings.Right(file, 3).ToUpper = "JOB" Then
                jb = New BKJob(file)
                Jobs.Add(jb)
                JobList.Items.Add(jb.Name)
                ' Items.Add(String) first sets the text to the name. The item's Name keeps the
                ' lookup key, and its Text is then replaced by the description.
                JobList.Items(JobList.Items.Count - 1).Name = jb.Name
                JobList.Items(JobList.Items.Count - 1).Text = jb.Description


                ' Only Backup and Synchronize jobs get an image key; any other type shows no
                ' image.
                Select Case jb.JobType
                    Case "Backup" : JobList.Items(JobList.Items.Count - 1).ImageKey = "Backup"
                    Case "Synchronize" : JobList.Items(JobList.Items.Count - 1).ImageKey = "Sync"

                End Select
            End If

        Next
    End Sub


    Private Sub EditJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditJob.Click
        Try
            Dim j As BKJob
            For Each jb In Jobs
                ' j stays Nothing when no name matches, and UpdateJobForm then throws into the
                ' empty catch after the form is already shown.
                If jb.name = JobList.Items.Item(JobList.SelectedIndices(0)).Name Then
                    j = jb
                    Exit For
                End If
            Next
            ' The form is shown first and then filled. JobName is disabled because the name is
            ' also the job's file name.
            Job.Show()
            j.UpdateJobForm(Job)
            Job.JobName.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Execute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteJob.Click
        ' Execute(Me) hands the job this form so it can call UpdateStatus while it runs.
        If MsgBox("Execute selected yob?", MsgBoxStyle.YesNo) = vbNo Then Exit Sub
        Try
            Dim j As BKJob
            For Each jb In Jobs
                If jb.name = JobList.Items.Item(JobList.SelectedIndices(0)).Name Then
                    j = jb
                    Exit For
                End If
            Next

            j.Execute(Me)
        Catch ex As Exception

        End Try
        ' Runs even when the lookup failed, so the buttons always reflect the current job states.
        UpdateButton()

    End Sub

    Private Sub HideApplication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideApplication.Click
        ' The main window is hidden and ProgressBox is seeded with the current status;
        ' UpdateStatus keeps its label current while it is visible.
        Me.Visible = False
        ProgressBox.Label1.Text = Me.StatusLabel.Text
        ProgressBox.Show()
    End Sub


    Private Sub ShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowLog.Click
        Try
            ' Builds the same folder as JobsPath, so the log is "<job name>.log" beside the .job
            ' file.
            Dim logfile As String = Application.StartupPath & "\Jobs\" & JobList.Items.Item(JobList.SelectedIndices(0)).Name & ".log"
            OpenLog(logfile)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub StopJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopJob.Click
        Try
            Dim j As BKJob
            For Each jb In Jobs
                If jb.name = JobList.Items.Item(JobList.SelectedIndices(0)).Name Then
                    j = jb
                    Exit For
                End If
            Next
            ' Only asks the selected job to stop; the buttons change when later status updates
            ' reach UpdateButton.
            j.StopJob()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub JobList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateButton()
    End Sub
    Private Sub JobList_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles JobList.ItemSelectionChanged
        UpdateButton()
    End Sub
    ''' <summary>
    ''' First the selection-based state is set. Then the active or idle button set of the selected
    ''' job overrides it, and finally NewJob and DeleteJob are cleared if any job is busy. Example:
    ''' two jobs, one running, with the idle one selected. UpdateIdleButtons enables DeleteJob, but
    ''' enablelist is False, so DeleteJob ends disabled.
    ''' </summary>
    Private Sub UpdateButton()

        StopJob.Enabled = JobList.SelectedIndices.Count > 0
        EditJob.Enabled = JobList.SelectedIndices.Count > 0
        ShowLog.Enabled = JobList.SelectedIndices.Count > 0
        ExecuteJob.Enabled = JobList.SelectedIndices.Count > 0
        Schedule.Enabled = JobList.SelectedIndices.Count > 0

        Dim enablenewjob As Boolean = JobList.SelectedIndices.Count = 0
        Dim enablelist As Boolean = JobList.SelectedIndices.Count > 0
        Dim j1 As BKJob

        Try
            For Each j In Jobs
                If j.Status <> "Idle" Then
                    enablenewjob = False
                    enablelist = False
                End If

                ' With nothing selected, j1 stays Nothing, j1.Status throws, and the catch keeps
                ' the selection-based values.
                If JobList.SelectedIndices.Count > 0 AndAlso j.name = JobList.Items.Item(JobList.SelectedIndices(0)).Name Then j1 = j
            Next

            If j1.Status = "Idle" Then
                UpdateIdleButtons()
            Else
                UpdateActiveButtons()

            End If

        Catch ex As Exception

        End Try

        If Not enablenewjob Then
            NewJob.Enabled = False
        Else
            NewJob.Enabled = True
        End If

        If Not enablelist Then
            DeleteJob.Enabled = False
        Else
            DeleteJob.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' While the selected job runs, Stop is the only per-job action left enabled.
    ''' </summary>
    Private Sub UpdateActiveButtons()
        EditJob.Enabled = False
        ExecuteJob.Enabled = False
        ShowLog.Enabled = False
        DeleteJob.Enabled = False
        StopJob.Enabled = True
        Schedule.Enabled = False
    End Sub
    ''' <summary>
    ''' The exact inverse of UpdateActiveButtons.
    ''' </summary>
    Private Sub UpdateIdleButtons()
        EditJob.Enabled = True
        ExecuteJob.Enabled = True
        ShowLog.Enabled = True
        DeleteJob.Enabled = True
        StopJob.Enabled = False
        Schedule.Enabled = True

    End Sub
    Public Sub LoadImages()
        Dim myicon As System.Drawing.Icon
        Dim filepath As String

        ' Each PNG's key is its file name without extension; for example, NewJob.png becomes
        ' "NewJob" and is assigned to the toolbar item named NewJob.
        For Each file In FileSystem.GetFiles(ImagesPath)
            If Strings.Right(file.ToUpper, 3) = "PNG" Then
                Me.Images.Images.Add(IO.Path.GetFileNameWithoutExtension(file), Image.FromFile(file))
            End If
        Next
        For Each item In Me.ToolStrip1.Items

            Try

                ' Items with no matching image throw here and are skipped.
                item.Image = Me.Images.Images.Item(item.name)

            Catch
            End Try

        Next
        LoadTrayIcon(ImagesPath & "\Tray.ico")
        filepath = ImagesPath & "\Application.ico"

        ' The icon is not inside a Try, so a missing Application.ico fails the whole Load.
        myicon = New System.Drawing.Icon(filepath)
        Me.Icon = myicon

        ' One Icon instance is shared by every form of the application.
        IncludeEsclude.Icon = myicon
        Job.Icon = myicon
        MessageForm.Icon = myicon
        ProgressBox.Icon = myicon
        ScheduleForm.Icon = myicon
        SourceForm.Icon = myicon
        SubFolders.Icon = myicon
    End Sub
    Public Sub LoadTrayIcon(ByVal filename As String)
        Dim myicon As System.Drawing.Icon

        ' The old icon is disposed only after the new one is assigned, so the tray never holds a
        ' disposed icon.
        Dim previous As System.Drawing.Icon = Me.NotifyIcon1.Icon
        myicon = New System.Drawing.Icon(filename)
        Me.NotifyIcon1.Icon = myicon
        If previous IsNot Nothing Then previous.Dispose()
    End Sub

    ''' <summary>
    ''' The tray icon is first reset to the default, then each keyword found in the status replaces
    ''' it, so later checks win. Example: "Error while Copying" shows trayerror.ico, even though it
    ''' also contains "Copy".
    ''' </summary>
    Public Sub UpdateStatus(ByVal job As BKJob)
        Dim message As String = job.Status
        'Update tray icon

        Try
            LoadTrayIcon(ImagesPath + "\tray.ico")
            If InStr(message, "Verify") > 0 Then LoadTrayIcon(ImagesPath + "\trayverify.ico")
            If InStr(message, "Copy") > 0 Then LoadTrayIcon(ImagesPath + "\traycopy.ico")
            If InStr(message, "Error") > 0 Then LoadTrayIcon(ImagesPath + "\trayerror.ico")
            If InStr(message, "Analyz") > 0 Then LoadTrayIcon(ImagesPath + "\trayrunning.ico")


        Catch ex As Exception

        End Try
        ' Long messages are cut to the first 38 chars + "... " + the last 38 chars; a 100-char
        ' status becomes 80 chars.
        If message.Length > 80 Then message = Strings.Left(message, 38) & "... " & Strings.Right(message, 38)
        If Me.Visible Then
            ' The list keeps the full status, newest first, and drops the oldest entry once there
            ' are more than 1000.
            messages.Items.Insert(0, job.Status)
            If messages.Items.Count > 1000 Then messages.Items.RemoveAt(messages.Items.Count - 1)
            ' job.Progress must lie within the bar's Minimum to Maximum range or this assignment
            ' throws, and nothing here catches it.
            ProgressBar.Value = job.Progress
            StatusLabel.Text = message

        End If
        If ProgressBox.Visible Then

            ProgressBox.Label1.Text = message

        End If
        UpdateButton()
        ' Pumps pending window messages so the new text and icon are painted before control
        ' returns to the job.
        Application.DoEvents()
    End Sub
    Private Sub ExitApplication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitApplication.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' For each busy job, this requests a stop, shows MessageForm, and pumps messages with no time
    ''' limit until the job reports Idle.
    ''' </summary>
    Private Sub StopAllJobs()

        Try
            Dim j As BKJob
            For Each jb In Jobs
                j = jb
                If j.Status <> "Idle" Then
                    j.StopJob()
                    MessageForm.Message.Text = "Stopping job " & jb.JobDescription
                    MessageForm.Show()
                    While j.Status <> "Idle"
                        Application.DoEvents()
                    End While
                    MessageForm.Hide()
                End If

            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MountShadowVolume(Application.StartupPath & "\jobs\temp")

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim devobj As String
        Dim myshadowpath As String

        devobj = CreateShadowCopy("C:\")
        myshadowpath = GetShadowPath(devobj)
        DeleteShadowCopy(devobj)
    End Sub


    Private Sub ShowTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(System.IO.Path.GetTempPath)
    End Sub

    ''' <summary>
    ''' myjob is set before UpdateScheduleForm fills the form, so the form knows which job it is
    ''' editing.
    ''' </summary>
    Private Sub JobSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Schedule.Click
        Try
            Dim j As BKJob
            For Each jb In Jobs
                If jb.name = JobList.Items.Item(JobList.SelectedIndices(0)).Name Then
                    j = jb
                    Exit For
                End If
            Next
            ScheduleForm.myjob = j
            j.UpdateScheduleForm(ScheduleForm)
            ScheduleForm.Show()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub UnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnSchedule.Click
        MsgBox("Available soon.")
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        Try
            ' Show alone leaves a minimized window minimized, so the state is restored as well.
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            Me.Focus()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub
    Private Sub ShowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem1.Click
        Me.Show()
    End Sub
    Private Sub JobList_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobList.SelectedIndexChanged
        UpdateButton()
    End Sub

    Private Sub MainForm_Paint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Paint, Me.Shown
        ' Setting Visible to False in Load does not keep the main form hidden once it is shown. It
        ' is hidden when it is first shown (or painted), and the flag is cleared so later paints
        ' leave it visible.
        If HidetoTray Then
            Me.Hide()
            HidetoTray = False


        End If

    End Sub

    Private Sub TSchedule_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSchedule.Tick
        Try
            ' If ParseSchedule throws for one job, the rest of the jobs are skipped for this tick.
            For Each j As BKJob In Jobs

                If j.JobSchedule.Enabled Then ParseSchedule(j)
            Next
        Catch ex As Exception
            ' ParseSchedule turns the timer back on only when its pass ends normally.
            TSchedule.Enabled = True

        End Try


    End Sub
    Private Sub ParseSchedule(ByVal j As BKJob)
        ' The timer is off for the whole pass, so a Tick pumped by DoEvents during a long Execute
        ' cannot start a nested pass.
        TSchedule.Enabled = False
        Dim count As Integer
        Dim myschedule As Schedule = j.JobSchedule
        count = 0
        ' Truncates now to the whole minute; 14:07:35 becomes 14:07:00.
        Dim executiontime As Date = CDate(Now.ToShortDateString & " " & Now.Hour & ":" & Now.Minute & ":00")

        ' Jobs meant for computer start and jobs already running are skipped entirely.
        If Not j.JobSchedule.WhenTheComputerStarts And j.Status = "Idle" Then
            ' A one-shot rule: it fires on the matching hour and minute, then clears itself and
            ' saves, so it does not repeat.
            If j.JobSchedule.AtSpecifiedTime And executiontime.Hour = j.JobSchedule.StartHour And executiontime.Minute = j.JobSchedule.StartMinute Then
                j.Execute(Me)
                j.JobSchedule.AtSpecifiedTime = False
                j.SaveToFile(True, False)
            End If

            ' Each repeat block counts its own steps from the start, so count is reset to 0 before
            ' each of them.
            If j.JobSchedule.EveryMonth Then
                ' Steps whole months from StartDate at StartHour:StartMinute until a candidate is
                ' not earlier than this minute. The current second is appended, so at 09:30:00 the
                ' 09:30:ss candidate stops the loop instead of being skipped. A StartDate far in
                ' the past costs one iteration per elapsed month.
                While DateAdd(DateInterval.Month, count, CDate(myschedule.StartDate.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second)) < executiontime
                    count += 1
                End While

                Dim scheduledexecution As Date = DateAdd(DateInterval.Month, count, CDate(myschedule.StartDate.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second))


                ' Runs only when the candidate falls in this very minute and
                ' LastScheduledExecution is more than one minute before it.
                If executiontime.Hour = scheduledexecution.Hour And executiontime.Minute = scheduledexecution.Minute And executiontime.Day = scheduledexecution.Day And executiontime.Month = scheduledexecution.Month And executiontime.Year = scheduledexecution.Year And DateDiff(DateInterval.Minute, j.LastScheduledExecution, scheduledexecution) > 1 Then
                    j.Execute(Me)
                    j.SaveToFile(True, True)
                End If
            End If

            If j.JobSchedule.EveryWeek Then
                count = 0
                ' Same as the monthly rule, but in steps of seven days from StartDate.
                While DateAdd(DateInterval.Day, count * 7, CDate(myschedule.StartDate.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second)) < executiontime
                    count += 1
                End While

                Dim scheduledexecution As Date = DateAdd(DateInterval.Day, count * 7, CDate(myschedule.StartDate.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second))


                If executiontime.Hour = scheduledexecution.Hour And executiontime.Minute = scheduledexecution.Minute And executiontime.Day = scheduledexecution.Day And executiontime.Month = scheduledexecution.Month And executiontime.Year = scheduledexecution.Year And DateDiff(DateInterval.Minute, j.LastScheduledExecution, scheduledexecution) > 1 Then
                    j.Execute(Me)
                    j.SaveToFile(True, True)
                End If
            End If

            If j.JobSchedule.EveryDay Then
                count = 0
                ' Anchored at today rather than StartDate, so count is 0 or 1, and only the hour
                ' and minute are compared below.
                While DateAdd(DateInterval.Day, count, CDate(executiontime.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second)) < executiontime
                    count += 1
                End While
                Dim scheduledexecution As Date = DateAdd(DateInterval.Day, count, CDate(executiontime.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second))


                If executiontime.Hour = scheduledexecution.Hour And executiontime.Minute = scheduledexecution.Minute And DateDiff(DateInterval.Minute, j.LastScheduledExecution, scheduledexecution) > 1 Then
                    j.Execute(Me)
                    j.SaveToFile(True, True)
                End If
            End If
            If j.JobSchedule.EveryHour Then
                count = 0
                ' Anchored at today's StartHour:StartMinute and stepping in hours. With a start of
                ' 09:30, it matches at 10:30 and 11:30 until midnight. Before 09:30 the candidate
                ' stays 09:30, so nothing runs.
                While DateAdd(DateInterval.Hour, count, CDate(executiontime.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second)) < executiontime
                    count += 1
                End While
                Dim scheduledexecution As Date = DateAdd(DateInterval.Hour, count, CDate(executiontime.ToShortDateString & " " & Trim(myschedule.StartHour) & ":" & Trim(myschedule.StartMinute) & ":" & Now.Second))


                If executiontime.Hour = scheduledexecution.Hour And executiontime.Minute = scheduledexecution.Minute And DateDiff(DateInterval.Minute, j.LastScheduledExecution, scheduledexecution) > 1 Then
                    j.Execute(Me)
                    j.SaveToFile(True, True)
                    ' The hourly rule records the occurrence itself, so the next tick in the same
                    ' minute fails the more-than-one-minute check.
                    j.LastScheduledExecution = scheduledexecution
                End If
            End If


            If myschedule.WhenAFileIsModified Then
                If FileIO.FileSystem.FileExists(myschedule.MonitorFile) Then
                    Dim f As System.IO.FileInfo = FileIO.FileSystem.GetFileInfo(myschedule.MonitorFile)

                    ' Any write after the last scheduled run triggers the job; the marker then
                    ' moves to now.
                    If f.LastWriteTime > j.LastScheduledExecution Then
                        j.Execute(Me)
                        j.SaveToFile(True, True)
                        j.LastScheduledExecution = Now
                    End If
                Else
                    ' The status is set only to route the message through UpdateStatus, then put
                    ' back to Idle so the job stays schedulable.
                    j.WriteLog(myschedule.MonitorFile & " is not a valid file")
                    j.Status = myschedule.MonitorFile & " is not a valid file"
                    UpdateStatus(j)
                    j.Status = "Idle"
                End If
            End If

            If myschedule.WhenDirectoryContentChanges Then
                If FileIO.FileSystem.DirectoryExists(myschedule.MonitorFolder) Then
                    ' GetFiles lists only the folder's top level; the first file newer than the
                    ' marker triggers one run, and the loop then stops.
                    For Each filepath In FileIO.FileSystem.GetFiles(myschedule.MonitorFolder)
                        Dim f As System.IO.FileInfo = FileIO.FileSystem.GetFileInfo(filepath)
                        If f.LastWriteTime > j.LastScheduledExecution Then
                            j.Execute(Me)
                            j.SaveToFile(True, True)
                            j.LastScheduledExecution = Now
                            Exit For
                        End If
                    Next

                Else
                    j.WriteLog(myschedule.MonitorFolder & " is not a valid folder")
                    j.Status = myschedule.MonitorFolder & " is not a valid folder"
                    UpdateStatus(j)
                    j.Status = "Idle"
                End If
            End If

            If myschedule.WhenAWebPageChanges Then
                Dim data As String
                data = GetWebPageText(myschedule.MonitorWebPage)

                ' Compares the fetched page with the copy saved in "<name>.web" and ignores an
                ' empty fetch. If that file does not exist, ReadAllText throws and TSchedule_Tick
                ' re-enables the timer.
                If (data <> FileIO.FileSystem.ReadAllText(JobsPath + "\" + j.Name + ".web")) And (data <> "") Then
                    'launch job
                    j.Execute(Me)
                    j.SaveToFile(True, True)
                    j.LastScheduledExecution = Now
                    FileIO.FileSystem.WriteAllText(JobsPath + "\" + j.Name + ".web", data, False)
                End If

            End If
        End If

        ' Reached only when the pass ends normally.
        TSchedule.Enabled = True
    End Sub
    Private Sub StartBKWhenWindowsStartsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartBKWhenWindowsStartsToolStripMenuItem.Click
        Dim mymenu As ToolStripMenuItem
        mymenu = StartBKWhenWindowsStartsToolStripMenuItem
        ' Both branches save; SaveConfig reads the new Checked state to write the file and the Run
        ' key.
        If mymenu.Checked Then
            mymenu.Checked = False
            SaveConfig("")
        Else
            mymenu.Checked = True
            SaveConfig("")
        End If
    End Sub
    Private Function ReadConfig(Optional ByVal CurrentFile As String = "")
        ' An empty argument means the default config.ini.
        If CurrentFile = "" Then CurrentFile = ConfigFile
        Dim inp As String
        Try
            inp = File.ReadAllText(CurrentFile, Encoding.Default)
            ' Any failure, such as a missing file on first run, leaves the menu check as designed.
            StartBKWhenWindowsStartsToolStripMenuItem.Checked = GetParameter(inp, "StartUp")
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Writes StartUp for ReadConfig, and sets or removes BK's value under the current user's Run
    ''' key, so that Windows starts BK in the tray (/T) and runs its start-up jobs (/Q).
    ''' </summary>
    Private Function SaveConfig(Optional ByVal CurrentFile As String = "")
        If CurrentFile = "" Then CurrentFile = ConfigFile
        Dim startup As Boolean = StartBKWhenWindowsStartsToolStripMenuItem.Checked
        Try
            ' The file holds only one line, "StartUp=True" or "StartUp=False".
            File.WriteAllText(CurrentFile, "StartUp=" & startup & vbNewLine, Encoding.Default)
            Dim run As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            If startup Then
                ' The path is quoted so folders with spaces still start correctly.
                run.SetValue("BK", Chr(34) & Application.ExecutablePath & Chr(34) & " /T /Q")
            Else
                ' Passing False makes removing an absent value a no-op instead of an error.
                run.DeleteValue("BK", False)
            End If
            run.Close()
        Catch ex As Exception

        End Try
    End Function
    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        ' Both tray menu items reuse the toolbar handlers, so they share the same behaviour.
        HideApplication_Click(sender, e)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ExitApplication_Click(sender, e)
    End Sub
End Class
