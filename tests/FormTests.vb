Imports BK

''' <summary>
''' Drives BK through its own windows. Each test runs inside OnNewThread, starts the main form with
''' StartBK and clicks buttons with PerformClick instead of using dialogs, while message boxes get
''' the given reply. Results are read where BK leaves them: the .job and .log files under JobsPath,
''' the config file, the registry Run key, and the state of the forms.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' A job made in the Job form, with a pair from SourceForm, filters from IncludeEsclude and
    ''' a subfolder excluded in SubFolders; then edited, and deleted.
    ''' </summary>
    <Fact>
    Public Sub JobIsMadeEditedAndDeletedInTheForms()
        OnNewThread(Sub()
                        ' MakeFolder takes path and text pairs, so the source holds a.txt at its
                        ' root and two folders, sub and keep, each with one file; those two
                        ' folders are what SubFolders lists later.
                        Dim src = MakeFolder("a.txt", "a", "sub/b.txt", "b", "keep/c.txt", "c")
                        Dim main = StartBK()
                        main.NewJob.PerformClick()
                        Dim jf = Forms.Job
                        jf.JobDescription.Text = "Docs"
                        jf.Backup.Checked = True
                        jf.IncludeSubfolders.Checked = True
                        jf.VerifyCopy.Checked = True
                        ' AddRow opens SourceForm, whose text boxes are filled directly so that no
                        ' folder dialog opens; AddSource adds the grid row and the pair's empty
                        ' exclusion collection before closing.
                        jf.AddRow.PerformClick()
                        Forms.SourceForm.SourceFolder.Text = src
                        Forms.SourceForm.DestinationFolder.Text = "/tmp/dst"
                        Forms.SourceForm.AddSource.PerformClick()
                        jf.Tab.SelectedTab = jf.Tab2
                        ' Each filter goes through IncludeEsclude: AddInclude or AddExclude opens
                        ' it and Button1 takes FilterText, which the saved file shows as
                        ' Inclusion1=*.txt and Exclusion1=skip.
                        jf.AddInclude.PerformClick()
                        Forms.IncludeEsclude.FilterText.Text = "*.txt"
                        Forms.IncludeEsclude.Button1.PerformClick()
                        jf.AddExclude.PerformClick()
                        Forms.IncludeEsclude.FilterText.Text = "skip"
                        Forms.IncludeEsclude.Button1.PerformClick()
                        jf.Tab.SelectedTab = jf.Tab1
                        ' With no row selected, ExcludeFolders must not open SubFolders; making
                        ' row 0 current then opens it for that pair.
                        jf.SourcesGrid.ClearSelection()
                        jf.ExcludeFolders.PerformClick()
                        Assert.False(Forms.SubFolders.Visible)
                        jf.SourcesGrid.CurrentCell = jf.SourcesGrid.Rows(0).Cells(0)
                        jf.ExcludeFolders.PerformClick()
                        Dim subs = Forms.SubFolders
                        ' There are two items because only folders are listed, at every level:
                        ' src/sub and src/keep, while a.txt is a file.
                        Assert.Equal(2, subs.FolderList.Items.Count)
                        ' Items are full paths, so the one to check is found by src & "/sub", the
                        ' same text the saved SrcSubsExcluded line must carry.
                        subs.FolderList.SetItemChecked(subs.FolderList.Items.IndexOf(src & "/sub"), True)
                        subs.SaveFolders.PerformClick()
                        ' The job name is read from the form rather than chosen by the test; the
                        ' .job and .log file names below are built from it.
                        Dim name = jf.JobName.Text
                        jf.SaveJob.PerformClick()

                        ' Each expected line is matched with its vbCrLf so a longer value cannot
                        ' pass as a prefix; for example, "Description=Docs" would otherwise be
                        ' found in "Description=Documents".
                        Dim saved = File.ReadAllText(Path.Combine(JobsPath, name & ".job"))
                        For Each line In {"Description=Docs", "JobType=Backup", "IncludeSubFolders=True", "VerifyCopy=True",
                                          "Source1=" & src, "Destination1=/tmp/dst", "SrcSubsExcluded_1_1=" & src & "/sub",
                                          "Inclusion1=*.txt", "Exclusion1=skip"}
                            Assert.True(saved.Contains(line & vbCrLf), line & " not in " & saved)
                        Next
                        ' Saving also appends the saved message to Jobs\name.log, and the main
                        ' list holds the job under its name as key, with the description as text.
                        Assert.Contains("Job " & name & " Saved", ReadLog(name))
                        Assert.Equal("Docs", main.JobList.Items(name).Text)
                        Assert.True(main.Enabled)

                        ' Edit fills the Job form from the .job; the change is saved over it.
                        SelectJob(main, name)
                        main.EditJob.PerformClick()
                        ' jf is read again from Forms.Job, the instance that EditJob has filled
                        ' from the .job.
                        jf = Forms.Job
                        Assert.Equal("Docs", jf.JobDescription.Text)
                        Assert.Equal(src, jf.SourcesGrid.Rows(0).Cells(0).Value)
                        Assert.True(jf.VerifyCopy.Checked)
                        jf.JobDescription.Text = "Documents"
                        jf.SaveJob.PerformClick()
                        saved = File.ReadAllText(Path.Combine(JobsPath, name & ".job"))
                        Assert.Contains("Description=Documents" & vbCrLf, saved)
                        Assert.Contains("SrcSubsExcluded_1_1=" & src & "/sub" & vbCrLf, saved)
                        Assert.Equal("Documents", main.JobList.Items(name).Text)

                        SelectJob(main, name)
                        ' Any message box that DeleteJob opens is answered Yes; the .job file is
                        ' then gone and the list is empty.
                        main.DeleteJob.PerformClick()
                        Assert.False(File.Exists(Path.Combine(JobsPath, name & ".job")))
                        Assert.Equal(0, main.JobList.Items.Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ScheduleIsSavedFromScheduleForm()
        OnNewThread(Sub()
                        WriteJob("s", "Backup", "/tmp/a", "/tmp/b")
                        Dim main = StartBK()
                        SelectJob(main, "s")
                        main.Schedule.PerformClick()
                        Dim sc = Forms.ScheduleForm
                        Assert.True(sc.Visible)
                        ' While ScheduleForm is open the main window is disabled; it is enabled
                        ' again once the schedule is saved.
                        Assert.False(main.Enabled)
                        sc.ScheduleEnabled.Checked = True
                        sc.EveryDay.Checked = True
                        sc.starttimehour.Text = "18"
                        sc.starttimeminute.Text = "45"
                        ' Button3 stores the schedule: afterwards s.job holds the lines checked
                        ' below, including EveryHour=False for the box left unchecked.
                        sc.Button3.PerformClick()
                        Dim saved = File.ReadAllText(Path.Combine(JobsPath, "s.job"))
                        For Each line In {"JobSchedule=True", "EveryDay=True", "EveryHour=False", "StartHour=18", "StartMinute=45", "StartDate=" & Today}
                            Assert.True(saved.Contains(line & vbCrLf), line & " not in " & saved)
                        Next
                        Assert.True(main.Enabled)
                        Assert.True(FindJob(main, "s").JobSchedule.EveryDay)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Execute runs the selected job and logs it in Jobs\name.log, the file Show Log opens.
    ''' </summary>
    <Fact>
    Public Sub ExecuteLogsTheRun()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a")
                        Dim dst = MakeFolder()
                        WriteJob("r", "Backup", src, dst)
                        Dim main = StartBK()
                        SelectJob(main, "r")
                        ' The log is read right after the click, so the test relies on the run
                        ' having ended when PerformClick returns.
                        main.ExecuteJob.PerformClick()
                        Dim log = ReadLog("r")
                        ' The space after r keeps the match off a longer job name that starts with
                        ' r.
                        Assert.Contains("Executing job r ", log)
                        Assert.Contains("Copy errors : 0" & vbCrLf & "Verify errors : 0" & vbCrLf, log)
                        Assert.True(File.Exists(Path.Combine(dst, "a.txt")))
                        Assert.Equal("Idle", FindJob(main, "r").Status)
                        Assert.True(main.ShowLog.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub MinimizeToTrayShowsStatusInProgressBox()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a")
                        WriteJob("t", "Backup", src, MakeFolder())
                        Dim main = StartBK()
                        ' HideApplication hides the main window and shows ProgressBox; DoEvents
                        ' lets those changes take effect before the checks.
                        main.HideApplication.PerformClick()
                        Application.DoEvents()
                        Dim box = Forms.ProgressBox
                        Assert.False(main.Visible)
                        Assert.True(box.Visible)
                        ' Execute is called directly; while BK is hidden, the status ends as Idle
                        ' in the box's Label1 and the main StatusLabel stays empty.
                        FindJob(main, "t").Execute(main)
                        Assert.Equal("Idle", box.Label1.Text)
                        Assert.Equal("", main.StatusLabel.Text)
                        main.ShowToolStripMenuItem1.PerformClick()
                        Assert.True(main.Visible)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Exit asks first: No keeps the main window open, Yes stops the jobs and disposes it.
    ''' </summary>
    <Fact>
    Public Sub ExitClosesTheMainWindowOnlyWhenConfirmed()
        ' With the reply No the exit confirmation is refused, so the main form is neither disposed
        ' nor hidden.
        OnNewThread(Sub()
                        Dim main = StartBK()
                        main.ExitApplication.PerformClick()
                        Assert.False(main.IsDisposed)
                        Assert.True(main.Visible)
                    End Sub, "No")
        OnNewThread(Sub()
                        Dim main = StartBK()
                        main.ExitApplication.PerformClick()
                        Assert.True(main.IsDisposed)
                    End Sub)
    End Sub

    ''' <summary>
    ''' The Settings toggle writes StartUp for the next start and sets, then removes, the Run value.
    ''' </summary>
    <Fact>
    Public Sub StartWithWindowsToggleWritesConfigAndRunKey()
        OnNewThread(Sub()
                        Dim main = StartBK()
                        Dim item = main.StartBKWhenWindowsStartsToolStripMenuItem
                        Dim runKey = "Software\Microsoft\Windows\CurrentVersion\Run"
                        ' The toggle is first forced off, whatever an earlier run left, so the
                        ' next click always turns it on.
                        If item.Checked Then item.PerformClick()
                        item.PerformClick()
                        Assert.True(item.Checked)
                        Assert.Contains("StartUp=True", File.ReadAllText(main.ConfigFile))
                        Dim value As String = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(runKey).GetValue("BK")
                        ' The Run value quotes the executable path and adds /T /Q; /T is the
                        ' switch for which MainForm_Load hides BK to the tray.
                        Assert.Equal(Chr(34) & Application.ExecutablePath & Chr(34) & " /T /Q", value)
                        main.Dispose()
                        main = StartBK()
                        item = main.StartBKWhenWindowsStartsToolStripMenuItem
                        Assert.True(item.Checked)
                        item.PerformClick()
                        Assert.Contains("StartUp=False", File.ReadAllText(main.ConfigFile))
                        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(runKey).GetValue("BK"))
                    End Sub)
    End Sub
End Class
