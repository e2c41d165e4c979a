' Defines one backup or synchronize job: it holds the job's settings, stores them as Key=value
' lines in a .job file under the program's Jobs folder, moves them to and from the Job and
' ScheduleForm editors, and runs the copy. A job comes from the path constructor (through
' ReadConfig) or from a blank instance filled by SaveFromJobForm, and the save methods write the
' result with SaveToFile. Execute walks each source/destination pair and calls CopyFolder, which
' first gathers folders breadth-first into CurrentFolderList and then filters and copies or zips
' each file. The Aborting flag, the error counters, CurrentPass and ShadowPath are shared between
' Execute and CopyFolder. Progress is reported by setting Status or Progress and then calling
' MainForm.UpdateStatus.
Imports System.Text
Imports System.IO
Imports BK.Functions
Partial Public Class BKJob

#Region "Properties"
    Public Name As String
    Public Description As String
    ''' <summary>
    ''' Execute sets this to "Working" and to per-file messages, and puts it back to "Idle" when a
    ''' run ends.
    ''' </summary>
    Public Status As String = "Idle"
    ''' <summary>
    ''' Percentage from 0 to 100, set by CopyFolder after each folder's files are handled and reset
    ''' to 0 at the start and end of Execute.
    ''' </summary>
    Public Progress As Integer = 0
    Public RemainingTime As Integer
    ''' <summary>
    ''' Set at the end of Execute as the current time, cut to whole seconds, minus CurrentDate.
    ''' </summary>
    Public RunningTime As TimeSpan
    Public JobType As String
    ''' <summary>
    ''' Written back by SaveToFile. ReadConfig uses a fixed default date when the key is missing or
    ''' empty.
    ''' </summary>
    Public LastExecution As Date
    ''' <summary>
    ''' Execute updates this only when a run ends with both CopyErrors and VerifyErrors at zero.
    ''' </summary>
    Public LastExecutionWithNoErrors As Date
    ''' <summary>
    ''' Updated only when SaveToFile is called with Scheduled = True; Execute's own save leaves it
    ''' unchanged.
    ''' </summary>
    Public LastScheduledExecution As Date
    ''' <summary>
    ''' File-name patterns. An empty list lets every file through; otherwise a file must match at
    ''' least one pattern.
    ''' </summary>
    Private InclusionREList As New Collection
    ''' <summary>
    ''' File-name patterns. A file that matches any of them is skipped, and an empty list skips
    ''' nothing.
    ''' </summary>
    Private ExclusionREList As New Collection
    ''' <summary>
    ''' Maps each "source_destination" key to a Collection of excluded subfolder paths. The paths
    ''' are also the item keys, so Contains(path) in CopyFolder looks them up by key. SaveToFile
    ''' expects an entry for every pair.
    ''' </summary>
    Private SubFolderList As New Collection
    ''' <summary>
    ''' Counts failures over the whole run, across all pairs and both sync passes. Execute resets it
    ''' to zero after logging it.
    ''' </summary>
    Private CopyErrors As Short = 0
    ''' <summary>
    ''' Counts files whose check after copying failed. It is shared and reset the same way as
    ''' CopyErrors.
    ''' </summary>
    Private VerifyErrors As Short = 0
    ''' <summary>
    ''' Start time of the current run, cut to whole seconds. It also names the dated backup folder.
    ''' </summary>
    Private CurrentDate As Date
    Private userbufferSize As Integer = 1073741824
    ''' <summary>
    ''' Stop request. StopJob sets it, and CopyFolder sets it on low disk space, stop-on-error or a
    ''' compressed sync job. Execute clears it at the start of each run, and the loops check it
    ''' between folders, files and pairs.
    ''' </summary>
    Private Aborting As Boolean = False
    ''' <summary>
    ''' The per-file "Copying" and "Verifying" log lines are written only when this is False.
    ''' </summary>
    Private ThrowIOErrors As Boolean = True
    ''' <summary>
    ''' Passed unchanged to every FastCopy call.
    ''' </summary>
    Private unbufferedio As Integer = 1
    ''' <summary>
    ''' Only read from and written to the config and the form here.
    ''' </summary>
    Private Synchronize_RemoveMissingFiles As Boolean = False
    ''' <summary>
    ''' When True, a backup overwrites an existing destination file only if the source is newer;
    ''' when False, it always overwrites.
    ''' </summary>
    Private BackupModifiedFiles As Boolean = False
    ''' <summary>
    ''' When True, each backup run writes into a new subfolder of the destination named from
    ''' CurrentDate.
    ''' </summary>
    Private CreateDateFolder As Boolean = False
    ''' <summary>
    ''' Source and destination folders are kept in parallel 1-based Collections; the same index
    ''' forms a pair.
    ''' </summary>
    Private sources As New Collection
    Private destinations As New Collection
    Private IncludeSubfolders As Boolean
    Private IncludeHiddenFiles As Boolean
    Private StopOnErrors As Boolean
    Private VerifyCopy As Boolean
    ''' <summary>
    ''' Makes CopyFolder zip files instead of copying them. This is allowed only for Backup jobs; a
    ''' Synchronize job with it set stops at the first file.
    ''' </summary>
    Private CompressJob As Boolean
    Private CompressSingleFile As Boolean
    Private CompressDirectory As Boolean
    Private CompressEachFile As Boolean
    Private CreatedDate As String
    ''' <summary>
    ''' Work list for CopyFolder. Item 1 is the root being copied, and subfolders are appended under
    ''' their own path as key while the list is being walked.
    ''' </summary>
    Private CurrentFolderList As New Collection
    ''' <summary>
    ''' 1 for a backup or the source-to-destination sync pass, 2 for the reverse sync pass. It picks
    ''' how CopyFolder finds the excluded-subfolder list.
    ''' </summary>
    Private CurrentPass As Short
    ''' <summary>
    ''' Set by Execute. Every status update goes through it, so CopyFolder must only run after
    ''' Execute has assigned it.
    ''' </summary>
    Private MainFormRef As MainForm
    ''' <summary>
    ''' Path of the active shadow copy, or empty. CopyFolder never descends into a folder equal to
    ''' it, and it is cleared after each pair.
    ''' </summary>
    Private ShadowPath As String = ""
    Private ShadowCopyEnabled As Boolean = False
    ''Create Job Instance
    Public JobSchedule As New Schedule()
#End Region

    Public Sub StopJob()
        ' Only raises the flag. The running loops see it on their next check, which can happen
        ' during Application.DoEvents inside CopyFolder.
        Aborting = True
    End Sub
    Private Function CheckFormLoad(ByRef Form As Form) As Object
        Try
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Leaves every field at its default; SaveFromJobForm is expected to fill the instance
    ''' afterwards.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Read configuration from it's file.
    ''' </summary>
    ''' <param name="file">Full path to the file</param>
    Public Sub New(ByVal file As String)
        ' The Boolean that ReadConfig returns is discarded, so an unreadable or malformed file
        ' gives a job with whatever fields were read before the failure.
        ReadConfig(file)
    End Sub
    ''' <summary>
    ''' Save configuration from job form.
    ''' </summary>
    ''' <param name="jf">Job form reference</param>
    Public Sub SaveFromJobForm(ByVal jf As Job)
        ' If the check fails, nothing is saved and the form stays open.
        If CheckFormLoad(jf) = False Then
            Exit Sub
        End If
        Try
            Name = Job.JobName.Text
            Description = Job.JobDescription.Text
            ' Options are only switched on here. An unchecked box leaves the field as it was,
            ' which on a new instance is its default of False.
            If Job.SyncRemoveMissingFiles.Checked = True Then
                Synchronize_RemoveMissingFiles = True
            End If
            ' If neither radio button is checked, JobType keeps its previous value, which on a new
            ' instance is Nothing.
            If Job.Synchronize.Checked = True Then
                JobType = "Synchronize"
            End If
            If Job.Backup.Checked = True Then
                JobType = "Backup"
            End If
            If Job.BackupModifiedFiles.Checked = True Then
                Me.BackupModifiedFiles = True
            End If
            If Job.CreateDateFolder.Checked = True Then
                Me.CreateDateFolder = True
            End If
            ' Save Sources
            For i = 0 To Job.SourcesGrid.Rows.Count - 2
                ' Sources and destinations are added together so the same index keeps each pair
                ' matched.
                sources.Add(Job.SourcesGrid.Rows(i).Cells(0).Value.ToString())
                destinations.Add(Job.SourcesGrid.Rows(i).Cells(1).Value.ToString())
            Next
            'Save inclusions
            For i = 0 To Job.IncludeList.Rows.Count - 2
                InclusionREList.Add(Job.IncludeList.Rows(i).Cells(0).Value.ToString())
            Next
            'Save exclusions
            For i = 0 To Job.ExcludeList.Rows.Count - 2
                ExclusionREList.Add(Job.ExcludeList.Rows(i).Cells(0).Value.ToString())
            Next
            If Job.IncludeSubfolders.Checked = True Then
                Me.IncludeSubfolders = True
            End If
            If Job.IncludeHiddenFiles.Checked = True Then
                Me.IncludeHiddenFiles = True
            End If
            If Job.StopOnErrors.Checked = True Then
                Me.StopOnErrors = True
            End If
            If Job.VerifyCopy.Checked = True Then
                Me.VerifyCopy = True
            End If
            If Job.JobFileCompression.Checked = True Then
                CompressJob = True
            End If
            If Job.CompressSingleFile.Checked = True Then
                Me.CompressSingleFile = True
            End If
            If Job.CompressDirectory.Checked = True Then
                Me.CompressDirectory = True
            End If
            If Job.CompressEachFile.Checked = True Then
                Me.CompressEachFile = True
            End If
            If Job.ShadowCopyEnabled.Checked = True Then
                Me.ShadowCopyEnabled = True
            End If
            ' Takes the form's collection itself rather than a copy, so later edits on the form
            ' show up here. SaveToFile needs an entry in it for every source/destination pair.
            Me.SubFolderList = jf.SubFoldersList
            ' Overwrite is False here, so an existing job file with the same name makes the user
            ' confirm. The form is disposed only when the file was written.
            If SaveToFile() Then
                WriteLog("Job " & Name & " Saved")
                jf.Dispose()
            End If
        Catch ex As Exception
            ' Any failure while reading the form, including an empty grid cell, is shown to the
            ' user and nothing is written.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Save work to file
    ''' </summary>
    ''' <param name="Overwrite">Overwrite existing file ?</param>
    ''' <param name="Scheduled">Is this a scheduled backup?</param>
    Public Function SaveToFile(Optional ByVal Overwrite As Boolean = False, Optional ByVal Scheduled As Boolean = False)
        Dim contents As String
        ' The file name comes straight from Name, so renaming a job writes a new file and leaves
        ' the old one in place.
        Dim filename As String = Application.StartupPath & "\Jobs\" & Name & ".job"
        Dim counter As Integer = 0
        If Dir(Application.StartupPath & "\Jobs", FileAttribute.Normal) = "" Then
            ' CreateDirectory does nothing when the folder already exists.
            IO.Directory.CreateDirectory(Application.StartupPath & "\Jobs")
        End If
        ' With Overwrite False and an existing file, the user decides. Answering No returns False,
        ' so the callers skip their log and dispose steps.
        If Dir(filename, FileAttribute.Normal) <> "" And Overwrite = False Then
            If MsgBox("Job with selected name already exists. Replace it?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return False
            End If
        End If
        ' Dates are written with the default Date to String conversion of the current culture, and
        ' ReadConfig reads them back through the matching implicit conversion.
        contents = "LastExecution=" & LastExecution & vbNewLine
        contents &= "LastExecutionWithNoErrors=" & LastExecutionWithNoErrors & vbNewLine
        ' A scheduled save records this run's LastExecution as the last scheduled run, both in the
        ' file and in memory.
        If Scheduled = True Then
            contents &= "LastScheduledExecution=" & LastExecution & vbNewLine
            LastScheduledExecution = LastExecution
        Else
            contents &= "LastScheduledExecution=" & LastScheduledExecution & vbNewLine
        End If
        contents &= "Name=" & Name & vbNewLine
        contents &= "Description=" & Description & vbNewLine
        contents &= "JobType=" & JobType & vbNewLine
        contents &= "SyncRemoveMissingFiles=" & Synchronize_RemoveMissingFiles & vbNewLine
        contents &= "BackupModifiedFiles=" & BackupModifiedFiles & vbNewLine
        contents &= "CreateDateFolder=" & CreateDateFolder & vbNewLine
        contents &= "IncludeSubFolders=" & IncludeSubfolders & vbNewLine
        contents &= "IncludeHiddenFiles=" & IncludeHiddenFiles & vbNewLine
        contents &= "StopOnErrors=" & StopOnErrors & vbNewLine
        contents &= "VerifyCopy=" & VerifyCopy & vbNewLine
        contents &= "JobFileCompression=" & CompressJob & vbNewLine
        contents &= "CompressSingleFile=" & CompressSingleFile & vbNewLine
        contents &= "CompressDirectory=" & CompressDirectory & vbNewLine
        contents &= "CompressEachFile=" & CompressEachFile & vbNewLine
        contents &= "ShadowCopyEnabled=" & ShadowCopyEnabled & vbNewLine

        ' Pairs are numbered from 1, so the file holds Source1/Destination1, Source2/Destination2
        ' and so on. ReadConfig looks for the same numbering.
        For counter = 1 To sources.Count
            contents &= "Source" & counter & "=" & sources(counter) & vbNewLine
            contents &= "Destination" & counter & "=" & destinations(counter) & vbNewLine
            ' The lookup key is source & "_" & destination. A pair with no entry in SubFolderList
            ' makes the Collection indexer throw, and nothing is written.
            Dim t As Collection = SubFolderList(sources(counter) + "_" + destinations(counter))
            For i = 1 To t.Count
                ' Key format is SrcSubsExcluded_<pair>_<n>. For example, the second excluded
                ' folder of pair 1 is written as SrcSubsExcluded_1_2.
                contents &= "SrcSubsExcluded_" & counter & "_" & i & "=" & t(i) & vbNewLine
            Next
        Next
        For counter = 1 To InclusionREList.Count
            contents &= "Inclusion" & counter & "=" & InclusionREList(counter) & vbNewLine
        Next
        For counter = 1 To ExclusionREList.Count
            contents &= "Exclusion" & counter & "=" & ExclusionREList(counter) & vbNewLine
        Next
        ' Schedule lines end with vbCrLf while the lines above use vbNewLine; both give a carriage
        ' return and line feed on Windows.
        contents &= "JobSchedule=" & JobSchedule.Enabled & vbCrLf
        contents &= "AtSpecifiedTime=" & JobSchedule.AtSpecifiedTime & vbCrLf
        contents &= "EveryHour=" & JobSchedule.EveryHour & vbCrLf
        contents &= "EveryDay=" & JobSchedule.EveryDay & vbCrLf
        contents &= "EveryWeek=" & JobSchedule.EveryWeek & vbCrLf
        contents &= "EveryMonth=" & JobSchedule.EveryMonth & vbCrLf
        contents &= "WhenTheComputerStarts=" & JobSchedule.WhenTheComputerStarts & vbCrLf
        contents &= "WhenAFileIsModified=" & JobSchedule.WhenAFileIsModified & vbCrLf
        contents &= "WhenAWebPageChanges=" & JobSchedule.WhenAWebPageChanges & vbCrLf
        contents &= "WhenDirectoryContentChanges=" & JobSchedule.WhenDirectoryContentChanges & vbCrLf
        contents &= "MonitorFile=" & JobSchedule.MonitorFile & vbCrLf
        contents &= "MonitorWebPage=" & JobSchedule.MonitorWebPage & vbCrLf
        contents &= "MonitorFolder=" & JobSchedule.MonitorFolder & vbCrLf
        contents &= "StartDate=" & JobSchedule.StartDate & vbCrLf
        contents &= "StartHour=" & JobSchedule.StartHour & vbCrLf
        contents &= "StartMinute=" & JobSchedule.StartMinute & vbCrLf
        ' Replaces the whole file each time; no earlier content is kept.
        System.IO.File.WriteAllText(filename, contents)
        Return True
    End Function
    Public Function GetControl(ByVal f As Control, ByVal cname As String)
        ' Searches child controls recursively and returns the first match. If nothing matches, the
        ' empty array makes index 0 throw.
        Return f.Controls.Find(cname, True)(0)
    End Function
    Private Function ReadConfig(ByVal Filename As String)
        Try
            ' Only sources and destinations are cleared. The other lists are expected to be empty
            ' because this runs from the constructor on a new instance.
            sources.Clear()
            destinations.Clear()
            Dim config As String = IO.File.ReadAllText(Filename, Encoding.UTF8)
            CreatedDate = GetParameter(config, "Created")
            ' IIf evaluates both branches, so GetParameter runs twice. The chosen string is
            ' converted to Date, and a value that cannot be converted throws into the outer Catch.
            LastExecution = IIf(GetParameter(config, "LastExecution") <> "", GetParameter(config, "LastExecution"), "2001-01-01 01:01:01")
            LastExecutionWithNoErrors = IIf(GetParameter(config, "LastExecutionWithNoErrors") <> "", GetParameter(config, "LastExecutionWithNoErrors"), "2001-01-01 01:01:01")
            LastScheduledExecution = IIf(GetParameter(config, "LastScheduledExecution") <> "", GetParameter(config, "LastScheduledExecution"), "2001-01-01 01:01:01")
            Name = GetParameter(config, "Name")
            Description = GetParameter(config, "Description")
            JobType = GetParameter(config, "JobType")
            ' These assignments convert the stored text to Boolean implicitly. Text that is not a
            ' Boolean, such as an empty value, throws, the outer Catch returns False, and every
            ' later field stays unread.
            Synchronize_RemoveMissingFiles = GetParameter(config, "SyncRemoveMissingFiles").ToString
            BackupModifiedFiles = GetParameter(config, "BackupModifiedFiles")
            CreateDateFolder = GetParameter(config, "CreateDateFolder")
            IncludeSubfolders = GetParameter(config, "IncludeSubFolders")
            IncludeHiddenFiles = GetParameter(config, "IncludeHiddenFiles")
            StopOnErrors = GetParameter(config, "StopOnErrors")
            VerifyCopy = GetParameter(config, "VerifyCopy")
            CompressJob = GetParameter(config, "JobFileCompression")
            CompressSingleFile = GetParameter(config, "CompressSingleFile")
            CompressDirectory = GetParameter(config, "CompressDirectory")
            CompressEachFile = GetParameter(config, "CompressEachFile")
            ShadowCopyEnabled = CBool(GetParameter(config, "ShadowCopyEnabled"))
            Dim i As Integer
            Dim sourcef As String
            Dim destinationf As String
            ' CountWords only sets the upper bound of the index scan. The InStr test skips any
            ' number whose key text is not in the file.
            For i = 1 To CountWords(config, "Source")
                sourcef = "Source" & i
                destinationf = "Destination" & i
                If InStr(config, sourcef) > 0 Then
                    sources.Add(GetParameter(config, sourcef))
                    destinations.Add(GetParameter(config, destinationf))
                    ' Creates an empty exclusion collection for the pair before filling it, so
                    ' SaveToFile and CopyFolder always find the key. A second pair with the same
                    ' source and destination makes Add throw and ends the read.
                    SubFolderList.Add(New Collection, GetParameter(config, sourcef) + "_" + GetParameter(config, destinationf))
                    'Has a excluded subfolder?
                    Dim j As Integer
                    Dim subf As String
                    For j = 1 To CountWords(config, "SrcSubsExcluded_" & i)
                        subf = "SrcSubsExcluded_" & i & "_" & j
                        If InStr(config, subf) > 0 Then
                            ' The folder path is stored as both item and key, so CopyFolder's
                            ' Contains(folder) can test it by key.
                            SubFolderList(GetParameter(config, sourcef) + "_" + GetParameter(config, destinationf)).add(GetParameter(config, subf), GetParameter(config, subf))
                        End If
                    Next
                End If

            Next
            ' Inclusion and exclusion patterns are read in key-number order, the order SaveToFile
            ' wrote them.
            Dim totalinclusions As Integer = CountWords(config, "Inclusion")
            For i = 1 To totalinclusions
                Dim word As String = "Inclusion" & i
                If InStr(config, word) > 0 Then
                    InclusionREList.Add(GetParameter(config, word))
                End If
            Next
            Dim totalexclusions As Integer = CountWords(config, "Exclusion")
            For i = 1 To totalexclusions
                Dim word As String = "Exclusion" & i
                If InStr(config, word) > 0 Then
                    ExclusionREList.Add(GetParameter(config, word))
                End If
            Next
            ' Schedule fields have their own Try, so a bad schedule value leaves the rest of the
            ' job loaded and the method still returns True.
            Try
                JobSchedule.Enabled = GetParameter(config, "JobSchedule")
                JobSchedule.AtSpecifiedTime = GetParameter(config, "AtSpecifiedTime")
                JobSchedule.EveryHour = GetParameter(config, "EveryHour")
                JobSchedule.EveryDay = GetParameter(config, "EveryDay")
                JobSchedule.EveryWeek = GetParameter(config, "EveryWeek")
                JobSchedule.EveryMonth = GetParameter(config, "EveryMonth")
                JobSchedule.WhenTheComputerStarts = GetParameter(config, "WhenTheComputerStarts")
                JobSchedule.WhenAFileIsModified = GetParameter(config, "WhenAFileIsModified")
                JobSchedule.WhenAWebPageChanges = GetParameter(config, "WhenAWebPageChanges")
                JobSchedule.WhenDirectoryContentChanges = GetParameter(config, "WhenDirectoryContentChanges")
                JobSchedule.MonitorFile = GetParameter(config, "MonitorFile")
                JobSchedule.MonitorWebPage = GetParameter(config, "MonitorWebPage")
                JobSchedule.MonitorFolder = GetParameter(config, "MonitorFolder")
                JobSchedule.StartDate = GetParameter(config, "StartDate")
                JobSchedule.StartHour = GetParameter(config, "StartHour")
                JobSchedule.StartMinute = GetParameter(config, "StartMinute")
            Catch ex As Exception

            End Try
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Update job form with configuration values
    ''' </summary>
    ''' <param name="job">Job form reference</param>
    Public Sub UpdateJobForm(ByVal job As Job)
        job.JobName.Text = Name
        job.JobDescription.Text = Description
        job.SyncRemoveMissingFiles.Checked = Synchronize_RemoveMissingFiles
        ' JobType decides the radio buttons. Any value other than these two strings leaves both
        ' unchecked.
        job.Synchronize.Checked = (JobType = "Synchronize")
        job.Backup.Checked = (JobType = "Backup")
        job.BackupModifiedFiles.Checked = BackupModifiedFiles
        job.CreateDateFolder.Checked = CreateDateFolder
        job.ShadowCopyEnabled.Checked = ShadowCopyEnabled
        For i = 1 To sources.Count
            job.SourcesGrid.Rows.Add(sources(i), destinations(i))
            job.SubFoldersList.Add(New Collection, sources(i) + "_" + destinations(i))
        Next
        For i = 1 To InclusionREList.Count
            job.IncludeList.Rows.Add(InclusionREList(i))
        Next
        For i = 1 To ExclusionREList.Count
            job.ExcludeList.Rows.Add(ExclusionREList(i))
        Next
        job.IncludeSubfolders.Checked = IncludeSubfolders
        job.IncludeHiddenFiles.Checked = IncludeHiddenFiles
        job.StopOnErrors.Checked = StopOnErrors
        job.VerifyCopy.Checked = VerifyCopy
        job.JobFileCompression.Checked = CompressJob
        job.CompressSingleFile.Checked = CompressSingleFile
        job.CompressDirectory.Checked = CompressDirectory
        job.CompressEachFile.Checked = CompressEachFile
        ' Hands over this job's own collection instance, so exclusions edited on the form act on
        ' this job directly.
        job.SubFoldersList = SubFolderList
    End Sub
    Public Sub UpdateScheduleForm(ByVal sc As ScheduleForm)
        sc.ScheduleEnabled.Checked = JobSchedule.Enabled
        sc.AtSpecifiedTime.Checked = JobSchedule.AtSpecifiedTime
        sc.EveryHour.Checked = JobSchedule.EveryHour
        sc.EveryDay.Checked = JobSchedule.EveryDay
        sc.EveryWeek.Checked = JobSchedule.EveryWeek
        sc.EveryMonth.Checked = JobSchedule.EveryMonth
        sc.WhenTheComputerStarts.Checked = JobSchedule.WhenTheComputerStarts
        sc.WhenAFileIsModified.Checked = JobSchedule.WhenAFileIsModified
        sc.WhenAWebPageChanges.Checked = JobSchedule.WhenAWebPageChanges
        sc.WhenDirectoryContentChanges.Checked = JobSchedule.WhenDirectoryContentChanges
        sc.FileMon.Text = JobSchedule.MonitorFile
        sc.WebPageMon.Text = JobSchedule.MonitorWebPage
        sc.DirectoryMon.Text = JobSchedule.MonitorFolder
        sc.StartDate.Text = JobSchedule.StartDate
        sc.starttimehour.Text = JobSchedule.StartHour
        sc.starttimeminute.Text = JobSchedule.StartMinute
    End Sub
    ''' <summary>
    ''' Copies every schedule field from the form, then saves with Overwrite = True so no replace
    ''' prompt appears. The form is disposed only after the write.
    ''' </summary>
    Public Sub SaveFromScheduleForm(ByVal sc As ScheduleForm)
        JobSchedule.Enabled = sc.ScheduleEnabled.Checked
        JobSchedule.AtSpecifiedTime = sc.AtSpecifiedTime.Checked
        JobSchedule.EveryHour = sc.EveryHour.Checked
        JobSchedule.EveryDay = sc.EveryDay.Checked
        JobSchedule.EveryWeek = sc.EveryWeek.Checked
        JobSchedule.EveryMonth = sc.EveryMonth.Checked
        JobSchedule.WhenTheComputerStarts = sc.WhenTheComputerStarts.Checked
        JobSchedule.WhenAFileIsModified = sc.WhenAFileIsModified.Checked
        JobSchedule.WhenAWebPageChanges = sc.WhenAWebPageChanges.Checked
        JobSchedule.WhenDirectoryContentChanges = sc.WhenDirectoryContentChanges.Checked
        JobSchedule.MonitorFile = sc.FileMon.Text
        JobSchedule.MonitorWebPage = sc.WebPageMon.Text
        JobSchedule.MonitorFolder = sc.DirectoryMon.Text
        JobSchedule.StartDate = sc.StartDate.Text
        JobSchedule.StartHour = sc.starttimehour.Text
        JobSchedule.StartMinute = sc.starttimeminute.Text
        If SaveToFile(True) Then
            WriteLog("Job " & Name & " Saved")
            sc.Dispose()
        End If
    End Sub

    Public Sub Execute(ByVal mainform As MainForm)
        Dim shadowfile As String
        Dim BackupFolder As String
        Dim shadowdrive As String = ""
        ' Stored first because CopyFolder reports progress through this reference.
        MainFormRef = mainform
        ' Clears any stop request left over from a previous run.
        Aborting = False
        ' Builds a "yyyy-M-d H:m:s" string and converts it to Date, which drops the milliseconds.
        ' The dated folder name and RunningTime both rely on this whole-second value.
        CurrentDate = CStr(Year(Now())) & "-" & CStr(Month(Now())) & "-" & CStr(DateAndTime.Day(Now())) & " " & CStr(Hour(Now())) & ":" & CStr(Minute(Now())) & ":" & CStr(Second(Now()))
        WriteLog("Executing job " & Name & " " & Now())
        Status = "Working"
        MainFormRef.UpdateStatus(Me)
        Progress = 0
        ' Each pair is handled in full (both passes for Synchronize) before Aborting is checked at
        ' the end of the loop.
        For i = 1 To sources.Count
            If JobType = "Backup" Then
                CurrentPass = 1
                ' Restarts the work list so that item 1 is this pair's source root.
                CurrentFolderList.Clear()
                CurrentFolderList.Add(sources(i))
                If ShadowCopyEnabled Then
                    Try
                        ' The first three characters, upper-cased, give the drive root, for
                        ' example "c:\data" becomes "C:\". This assumes the source starts with a
                        ' drive letter.
                        shadowdrive = UCase(Left(sources(i), 3))
                        Status = "Creating Shadow copy of " & shadowdrive
                        MainFormRef.UpdateStatus(Me)
                        shadowfile = CreateShadowCopy(UCase(Left(sources(i), 3)))
                        ShadowPath = GetShadowPath(shadowfile)
                    Catch ex As Exception
                        WriteLog("Volume Shadow Copy:" & ex.Message)
                        Status = "Volume Shadow Copy:" & ex.Message
                    End Try
                End If
                ' With CreateDateFolder on, a 14-digit stamp is appended: the four-digit year,
                ' then month, day, hour, minute and second each padded to two digits. For example,
                ' a start at 9:05:03 ends the name with 090503.
                BackupFolder = IIf(CreateDateFolder, destinations(i) & "\" & CurrentDate.Year & Right("0" & CurrentDate.Month, 2) & Right("0" & CurrentDate.Day, 2) & Right("0" & CurrentDate.Hour, 2) & Right("0" & CurrentDate.Minute, 2) & Right("0" & CurrentDate.Second, 2), destinations(i))
                ' And binds tighter than Or. The folder is created when it is missing and
                ' single-file zip mode is off, and always when single-file zip mode is on.
                If Dir(BackupFolder, FileAttribute.Normal) = "" And Not (CompressSingleFile And CompressJob) Or CompressSingleFile And CompressJob Then
                    Try
                        FileIO.FileSystem.CreateDirectory(BackupFolder)
                    Catch ex As Exception
                        WriteLog(ex.Message)
                        Status = ex.Message
                    End Try
                End If
                ' The second argument stays the plain destination so CopyFolder's exclusion key
                ' matches the saved pair key. The third argument is the folder that copies are
                ' actually written under, which may be the dated subfolder.
                CopyFolder(sources(i), destinations(i), IIf(CreateDateFolder, destinations(i) & "\" & CurrentDate.Year & Right("0" & CurrentDate.Month, 2) & Right("0" & CurrentDate.Day, 2) & Right("0" & CurrentDate.Hour, 2) & Right("0" & CurrentDate.Minute, 2) & Right("0" & CurrentDate.Second, 2), destinations(i)))
                If ShadowCopyEnabled Then
                    Try
                        ' Runs whether or not CopyFolder stopped early, so the shadow copy is
                        ' removed after every backed-up pair.
                        DeleteShadowCopy(shadowfile)
                    Catch ex As Exception
                        WriteLog("Volume Shadow Copy:" & ex.Message)
                        Status = "Volume Shadow Copy:" & ex.Message
                    End Try
                    ShadowPath = ""
                End If
            End If
            ' Synchronize runs two passes per pair: source to destination, then destination back
            ' to source. The second pass sets CurrentPass = 2 so CopyFolder reverses the
            ' excluded-subfolder key.
            If JobType = "Synchronize" Then
                CurrentPass = 1
                CurrentFolderList.Clear()
                CurrentFolderList.Add(sources(i))
                Status = "Synchronizing " & sources(i) & " > " & destinations(i)
                MainFormRef.UpdateStatus(Me)
                ' Passing the destination as originalsource stops the source-side scan from
                ' descending into the destination when it sits inside the source.
                CopyFolder(sources(i), destinations(i), destinations(i))
                CurrentPass = 2
                CurrentFolderList.Clear()
                CurrentFolderList.Add(destinations(i))
                Status = "Synchronizing " & destinations(i) & " > " & sources(i)
                MainFormRef.UpdateStatus(Me)
                ' Source and destination swap roles, so the source folder is excluded from the
                ' reverse scan in the same way.
                CopyFolder(destinations(i), sources(i), sources(i))
            End If
            If Aborting = True Then
                Exit For
            End If
        Next
        ' Both times are whole-second values, so RunningTime is a whole number of seconds.
        RunningTime = CDate(CStr(Year(Now())) & "-" & CStr(Month(Now())) & "-" & CStr(DateAndTime.Day(Now())) & " " & CStr(Hour(Now())) & ":" & CStr(Minute(Now())) & ":" & CStr(Second(Now()))) - CurrentDate
        LastExecution = CurrentDate
        If CopyErrors = 0 And VerifyErrors = 0 Then
            LastExecutionWithNoErrors = LastExecution
        End If
        ' Saves with Overwrite = True so that the new LastExecution values are written without a
        ' prompt.
        SaveToFile(True)
        Status = "Copy errors : " & CopyErrors
        MainFormRef.UpdateStatus(Me)
        WriteLog("Copy errors : " & CopyErrors)
        Status = "Verify errors : " & VerifyErrors
        MainFormRef.UpdateStatus(Me)
        WriteLog("Verify errors : " & VerifyErrors)
        ' The counters are reset only after they have been shown and logged, so each run starts at
        ' zero.
        CopyErrors = 0
        VerifyErrors = 0
        Progress = 0
        Status = "Idle"
        MainFormRef.UpdateStatus(Me)
        ' Exit disposes the main form while a running job unwinds; the program ends once it has.
        If MainFormRef.IsDisposed Then End

    End Sub
    ' Copy all files from sourcefolder to destinationfolder avoiding excluded files/dir.
    Private Sub CopyFolder(ByVal sourcefolder As String, ByVal destinationfolder As String, ByVal originalsource As String)
        ' First phase: a breadth-first scan. CurrentFolderList grows while it is walked, and
        ' totalfolder is read again after each folder so newly added folders are visited too.
        Dim currentfolder As Integer = 1
        Dim totalfolder As Integer = CurrentFolderList.Count
        Dim exitsub As Boolean = False
        ' When IncludeSubfolders is False the scan never runs and only the root, item 1, is
        ' copied.
        While currentfolder <= totalfolder And Aborting = False And Me.IncludeSubfolders = True
            Dim folder As String
            Try
                For Each folder In FileIO.FileSystem.GetDirectories(CurrentFolderList(currentfolder))
                    Dim fatt = FileIO.FileSystem.GetDirectoryInfo(folder).Attributes
                    ' Skips folders marked Temporary, the copy target root (originalsource) and
                    ' the shadow copy path.
                    If (fatt And System.IO.FileAttributes.Temporary) <> System.IO.FileAttributes.Temporary And folder <> originalsource And folder <> ShadowPath Then
                        Status = "Analyzing folder " & folder
                        MainFormRef.UpdateStatus(Me)
                        Select Case CurrentPass
                            Case 1
                                ' Pass 1 compares the full source-side path against the pair's
                                ' exclusion list.
                                If IncludeSubfolders And SubFolderList(sourcefolder & "_" & destinationfolder).contains(folder) = False Then
                                    ' The path is also the key, so the same path added twice
                                    ' throws. The Catch below logs that and counts it as a copy
                                    ' error.
                                    CurrentFolderList.Add(folder, folder)
                                End If
                            Case 2
                                ' Pass 2 runs with the arguments swapped, so destinationfolder &
                                ' "_" & sourcefolder rebuilds the original pair key. The folder is
                                ' first mapped back to its source-side path: with sourcefolder
                                ' D:\Bk and originalsource C:\Data, D:\Bk\Old is tested as
                                ' C:\Data\Old.
                                If IncludeSubfolders And SubFolderList(destinationfolder & "_" & sourcefolder).contains(Replace(folder, sourcefolder, originalsource, 1, -1, CompareMethod.Binary)) = False Then
                                    CurrentFolderList.Add(folder, folder)
                                End If
                        End Select
                    End If
                    ' Lets the UI handle events during the scan, which is how StopJob can set
                    ' Aborting mid-run.
                    Application.DoEvents()
                    If Aborting = True Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
                WriteLog(ex.Message)
                Me.CopyErrors += 1
            End Try
            currentfolder += 1
            totalfolder = CurrentFolderList.Count
        End While
        ' Processing collected folders.
        For currentfolder = 1 To CurrentFolderList.Count
            If Aborting = True Then
                Exit For
            End If
            Try
                'Copy files including files in subdir
                For Each Filename In FileIO.FileSystem.GetFiles(CurrentFolderList(currentfolder))
                    Try
                        ' Filters see only the file name, because the current folder path and its
                        ' separator are stripped first. A file is skipped if it is hidden and
                        ' hidden files are off, if it matches an exclusion, or if an inclusion
                        ' list exists and it matches none.
                        If ((FileIO.FileSystem.GetFileInfo(Filename).Attributes And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden And IncludeHiddenFiles = False) Or ListMatches(ExclusionREList, Replace(Filename, CurrentFolderList(currentfolder) + IO.Path.DirectorySeparatorChar, "")) = True Or ListMatchesOrEmpty(InclusionREList, Replace(Filename, CurrentFolderList(currentfolder) + IO.Path.DirectorySeparatorChar, "")) = False Then
                            Status = "File " & Filename & " exclude because of filters."
                            MainFormRef.UpdateStatus(Me)
                            Application.DoEvents()
                            Continue For
                        End If
                        ' A source folder maps to its destination by swapping the source prefix,
                        ' with each side given exactly one trailing separator. Example:
                        ' sourcefolder C:\Data and originalsource E:\Bk turn C:\Data\Docs\ into
                        ' E:\Bk\Docs\, and the root C:\Data\ into E:\Bk\. The match is
                        ' case-sensitive (CompareMethod.Binary).
                        Dim actualdestination As String = Replace(CurrentFolderList(currentfolder) + IO.Path.DirectorySeparatorChar, sourcefolder + IIf(Microsoft.VisualBasic.Right(sourcefolder, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), originalsource + IIf(Microsoft.VisualBasic.Right(originalsource, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), 1, -1, CompareMethod.Binary)
                        ' Same And/Or grouping as in Execute. The mapped folder is created when it
                        ' is missing and single-file zip mode is off, and always in single-file
                        ' zip mode. The source folder's attributes are then copied onto it.
                        If FileIO.FileSystem.DirectoryExists(actualdestination) = False And Not (CompressSingleFile And CompressJob) Or CompressSingleFile And CompressJob Then
                            FileIO.FileSystem.CreateDirectory(actualdestination)
                            FileIO.FileSystem.GetDirectoryInfo(actualdestination).Attributes = FileIO.FileSystem.GetDirectoryInfo(CurrentFolderList(currentfolder)).Attributes
                        End If
                        If Aborting = True Then
                            Exit For
                        End If
                        If CompressJob = False Then
                            Dim finfo1 As IO.FileInfo = FileIO.FileSystem.GetFileInfo(Filename)
                            ' Applies the same source-to-target prefix swap as actualdestination,
                            ' but to the full file path.
                            Dim newdestination As String = Replace(Filename, sourcefolder + IIf(Microsoft.VisualBasic.Right(sourcefolder, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), originalsource + IIf(Microsoft.VisualBasic.Right(originalsource, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), 1, -1, CompareMethod.Binary)
                            Dim fileexistsindestination As Boolean = FileIO.FileSystem.FileExists(newdestination)
                            ' Free space is read from the root drive of originalsource and
                            ' compared with this one file's size. If it is too small, Aborting is
                            ' set, and the next file that passes the filters leaves the loop at
                            ' the Aborting check.
                            If FileIO.FileSystem.GetDriveInfo(FileIO.FileSystem.GetDirectoryInfo(originalsource).Root.ToString()).AvailableFreeSpace < finfo1.Length Then
                                Status = "Not enough free space on destination folder."
                                MainFormRef.UpdateStatus(Me)
                                If ThrowIOErrors = False Then
                                    WriteLog("Not enough free space on destination folder.")
                                End If
                                Aborting = True
                                Continue For
                            End If
                            Dim finfo2 As IO.FileInfo
                            ' finfo2 is only assigned when the target exists, and only the
                            ' branches for an existing target read it.
                            If fileexistsindestination = True Then
                                finfo2 = FileIO.FileSystem.GetFileInfo(newdestination)
                            End If
                            ' Select action for current file.
                            Select Case JobType
                                Case "Backup"
                                    Select Case fileexistsindestination
                                        Case False
                                            If ThrowIOErrors = False Then
                                                WriteLog("Copying " & Filename)
                                            End If
                                            Status = "Copying file " & Filename
                                            MainFormRef.UpdateStatus(Me)
                                            ' Backup of a file that is new at the target. A False
                                            ' result from FastCopy is treated as a copy failure
                                            ' and sent to ThrowError.
                                            If FastCopy(Filename, newdestination, False, unbufferedio, ShadowPath) = False Then
                                                ThrowError("Error copying file " & Filename)
                                            Else
                                                If VerifyCopy = True And CompressJob = False And Aborting = False Then
                                                    Status = "Verifying file " & Filename
                                                    MainFormRef.UpdateStatus(Me)
                                                    If ThrowIOErrors = False Then
                                                        WriteLog("Verifying file " & Filename)
                                                    End If
                                                    ' Verification runs only when the copy itself
                                                    ' succeeded and no stop is pending. A failure is
                                                    ' logged and counted, but the copied file is kept.
                                                    If VerifyFile(Filename, newdestination, 1048576) = False Then
                                                        WriteLog("Verify failed for the file " & newdestination)
                                                        Status = "Verify failed for the file " & newdestination
                                                        MainFormRef.UpdateStatus(Me)
                                                        VerifyErrors += 1
                                                    End If
                                                End If
                                            End If
                                        Case True
                                            Select Case BackupModifiedFiles
                                                Case False
                                                    Status = "Copying file " & Filename
                                                    MainFormRef.UpdateStatus(Me)
                                                    If ThrowIOErrors = False Then
                                                        WriteLog("Copying " & Filename)
                                                    End If
                                                    ' With BackupModifiedFiles off, an existing target
                                                    ' is always copied over again, whatever the
                                                    ' timestamps.
                                                    If FastCopy(Filename, newdestination, True, unbufferedio, ShadowPath) = False Then
                                                        ThrowError("Error copying file " & Filename)
                                                    Else
                                                        If VerifyCopy = True And CompressJob = False And Aborting = False Then
                                                            Status = "Verifying file " & Filename
                                                            MainFormRef.UpdateStatus(Me)
                                                            If ThrowIOErrors = False Then
                                                                WriteLog("Verifying file " & Filename)
                                                            End If
                                                            If VerifyFile(Filename, newdestination, 1048576) = False Then
                                                                WriteLog("Verify failed for the file " & newdestination)
                                                                Status = "Verify failed for the file " & newdestination
                                                                MainFormRef.UpdateStatus(Me)
                                                                VerifyErrors += 1
                                                            End If
                                                        End If
                                                    End If
                                                Case True
                                                    ' DateDiff gives target time minus source time in
                                                    ' seconds, so a negative value means the source is
                                                    ' newer. Example: source written at 10:00:05 and
                                                    ' target at 10:00:02 gives -3, so the file is
                                                    ' copied; equal or newer targets are skipped.
                                                    If DateDiff(DateInterval.Second, finfo1.LastWriteTime, finfo2.LastWriteTime) < 0 Then
                                                        Status = "Copying file " & Filename
                                                        MainFormRef.UpdateStatus(Me)
                                                        If ThrowIOErrors = False Then
                                                            WriteLog("Copying " & Filename)
                                                        End If
                                                        If FastCopy(Filename, newdestination, True, unbufferedio, ShadowPath) = False Then
                                                            ThrowError("Error copying file " & Filename)
                                                        Else
                                                            If VerifyCopy = True And CompressJob = False And Aborting = False Then
                                                                Status = "Verifying file " & Filename
                                                                MainFormRef.UpdateStatus(Me)
                                                                If ThrowIOErrors = False Then
                                                                    WriteLog("Verifying file " & Filename)
                                                                End If
                                                                If VerifyFile(Filename, newdestination, 1048576) = False Then
                                                                    WriteLog("Verify failed for the file " & newdestination)
                                                                    Status = "Verify failed for the file " & newdestination
                                                                    MainFormRef.UpdateStatus(Me)
                                                                    VerifyErrors += 1
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        Status = "Skipping File " & Filename
                                                        MainFormRef.UpdateStatus(Me)
                                                        WriteLog("File " & Filename & " already updated.")
                                                    End If
                                            End Select
                                    End Select
                                Case "Synchronize"
                                    Select Case fileexistsindestination
                                        Case False
                                            If ThrowIOErrors = False Then
                                                WriteLog("Copying " & Filename)
                                            End If
                                            Status = "Copying file " & Filename
                                            MainFormRef.UpdateStatus(Me)
                                            ' Sync copies pass an empty shadow path, so shadow
                                            ' copies are never used for Synchronize jobs.
                                            If FastCopy(Filename, newdestination, True, unbufferedio, "") = False Then
                                                ThrowError("Error copying file " & Filename)
                                            Else
                                                If VerifyCopy = True And CompressJob = False And Aborting = False Then
                                                    Status = "Verifying file " & Filename
                                                    MainFormRef.UpdateStatus(Me)
                                                    If ThrowIOErrors = False Then
                                                        WriteLog("Verifying file " & Filename)
                                                    End If
                                                    If VerifyFile(Filename, newdestination, 1048576) = False Then
                                                        WriteLog("Verify failed for the file " & newdestination)
                                                        Status = "Verify failed for the file " & newdestination
                                                        MainFormRef.UpdateStatus(Me)
                                                        VerifyErrors += 1
                                                    End If
                                                End If
                                            End If
                                        Case True
                                            ' Same newer-wins test as for backups. Across the two
                                            ' passes, whichever side holds the newer copy
                                            ' overwrites the other.
                                            If DateDiff(DateInterval.Second, finfo1.LastWriteTime, finfo2.LastWriteTime) < 0 Then
                                                If ThrowIOErrors = False Then
                                                    WriteLog("Copying " & Filename)
                                                End If
                                                Status = "Copying file " & Filename
                                                MainFormRef.UpdateStatus(Me)
                                                If FastCopy(Filename, newdestination, True, unbufferedio, "") = False Then
                                                    ThrowError("Error copying file " & Filename)
                                                Else
                                                    If VerifyCopy = True And CompressJob = False And Aborting = False Then
                                                        Status = "Verifying file " & Filename
                                                        MainFormRef.UpdateStatus(Me)
                                                        If ThrowIOErrors = False Then
                                                            WriteLog("Verifying file " & Filename)
                                                        End If
                                                        If VerifyFile(Filename, newdestination, 1048576) = False Then
                                                            WriteLog("Verify failed for the file " & newdestination)
                                                            Status = "Verify failed for the file " & newdestination
                                                            MainFormRef.UpdateStatus(Me)
                                                            VerifyErrors += 1
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                Status = "Skipping file " & Filename
                                                MainFormRef.UpdateStatus(Me)
                                                If ThrowIOErrors = False Then
                                                    WriteLog("File " & Filename & " skipped. Already updated in destination Folder.")
                                                End If
                                            End If
                                    End Select
                            End Select
                        Else 'Compression functions
                            Select Case JobType
                                Case "Backup"
                                    Status = "Compressing file " & Filename
                                    MainFormRef.UpdateStatus(Me)
                                    ' Single-file mode puts every file into one bk.zip at the root
                                    ' of originalsource.
                                    If CompressSingleFile = True Then
                                        Try
                                            If ThrowIOErrors = False Then
                                                WriteLog("Compressing folder " & sourcefolder)
                                            End If
                                            ZipAddFile(Filename, originalsource + IIf(Microsoft.VisualBasic.Right(originalsource, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar) + "bk.zip")
                                        Catch ex As Exception
                                            WriteLog(ex.Message)
                                            CopyErrors += 1
                                        End Try
                                    End If
                                    If CompressDirectory = True Then
                                        WriteLog("Compressing file " & Filename)
                                        ' Directory mode makes one bk.zip in each mapped target
                                        ' folder.
                                        ZipAddFile(Filename, actualdestination & "\bk.zip")
                                    End If
                                    If CompressEachFile = True Then
                                        WriteLog("Compressing file " & Filename)
                                        ' Each-file mode zips every file on its own at its mapped
                                        ' path plus ".zip"; for example C:\Data\a.txt with target
                                        ' E:\Bk becomes E:\Bk\a.txt.zip.
                                        ZipAddFile(Filename, Replace(Filename, sourcefolder + IIf(Microsoft.VisualBasic.Right(sourcefolder, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), originalsource + IIf(Microsoft.VisualBasic.Right(originalsource, 1) = IO.Path.DirectorySeparatorChar, "", IO.Path.DirectorySeparatorChar), 1, -1, CompareMethod.Binary) & ".zip")
                                    End If
                                Case Else
                                    Status = "File Compression not allowed with synchronize job type."
                                    MainFormRef.UpdateStatus(Me)
                                    WriteLog("File Compression not allowed with synchronize job type.")
                                    ' Compression with a Synchronize job stops the whole run. Exit
                                    ' For leaves this folder, and the Aborting check ends the
                                    ' outer loop.
                                    Aborting = True
                                    Exit For
                            End Select
                        End If
                    Catch ex As Exception
                        ' Any failure on one file counts as one copy error, and processing goes on
                        ' with the next file.
                        WriteLog(ex.Message)
                        CopyErrors += 1
                    End Try
                    ' Or here works bitwise on the two Short counters, and the result is True when
                    ' either one is above zero. The counters cover the whole run, so after the
                    ' first error anywhere this stops at the next file check.
                    If (CopyErrors Or VerifyErrors) And Me.StopOnErrors = True Then
                        Status = "Job stopped as requested because of errors."
                        MainFormRef.UpdateStatus(Me)
                        WriteLog("Job stopped as requested because of errors.")
                        ' exitsub marks an error stop so that the final "stopped by user" message
                        ' is not logged.
                        exitsub = True
                        Aborting = True
                        Exit For
                    End If
                Next
                ' Share of collected folders handled so far. For example, with 4 folders,
                ' finishing the third gives 100 / 4 * 3 = 75; fractions are rounded when stored in
                ' the Integer.
                Progress = 100 / CurrentFolderList.Count * currentfolder
            Catch ex As Exception
                WriteLog(ex.Message)
                Me.CopyErrors += 1
            End Try
            If exitsub = True Then Exit For
        Next
        ' Any abort that did not come from StopOnErrors is logged as a user stop, including a stop
        ' for low disk space or compression in a Synchronize job.
        If Aborting = True And exitsub = False Then
            WriteLog("Job stopped by user.")
        End If
    End Sub
    'Checks a value against a filter list, no match when the list is empty
    Private Function ListMatches(ByVal list As Collection, ByVal value As String)
        ' With no exclusion patterns, no file is filtered out.
        If list.Count = 0 Then
            Return False
        End If
        Return CheckREList(list, value)
    End Function
    'Checks a value against a filter list, match when the list is empty
    Private Function ListMatchesOrEmpty(ByVal list As Collection, ByVal value As String)
        ' With no inclusion patterns, every file counts as included.
        If list.Count = 0 Then
            Return True
        End If
        Return CheckREList(list, value)
    End Function
End Class
