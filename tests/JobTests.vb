Imports BK

''' <summary>
''' Jobs run through BKJob.Execute with the main form, on folders that each test makes.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Starts BK on the calling thread, runs the named job through Execute with the main form, and
    ''' returns its log text, or "" when no log was written.
    ''' </summary>
    Private Function Run(ByVal name As String) As String
        Dim main = StartBK()
        FindJob(main, name).Execute(main)
        Return ReadLog(name)
    End Function

    <Fact>
    Public Sub BackupCopiesAndVerifiesNewFilesWithSubfolders()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a", "sub/b.txt", "b")
                        Dim dst = MakeFolder()
                        ' IncludeSubFolders makes sub/b.txt land in dst/sub, and VerifyCopy adds
                        ' the verify pass whose error count the log reports.
                        WriteJob("b", "Backup", src, dst, "IncludeSubFolders=True", "VerifyCopy=True")
                        Dim log = Run("b")
                        Assert.Equal("a", File.ReadAllText(Path.Combine(dst, "a.txt")))
                        Assert.Equal("b", File.ReadAllText(Path.Combine(dst, "sub/b.txt")))
                        Assert.Contains("Copy errors : 0" & vbCrLf & "Verify errors : 0", log)
                        ' After an error-free run, b.job gains LastExecutionWithNoErrors with
                        ' today's short date.
                        Assert.Contains("LastExecutionWithNoErrors=" & Today.ToShortDateString, File.ReadAllText(Path.Combine(JobsPath, "b.job")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub BackupModifiedFilesSkipsUnchangedAndCopiesNewer()
        OnNewThread(Sub()
                        Dim src = MakeFolder("same.txt", "new", "newer.txt", "new")
                        Dim dst = MakeFolder("same.txt", "old", "newer.txt", "old")
                        ' same.txt gets the same time on both sides, so it is skipped even though
                        ' its text differs; newer.txt in dst is an hour older than the fresh
                        ' source copy, so it is replaced.
                        Dim t = Now.AddHours(-1)
                        File.SetLastWriteTime(Path.Combine(src, "same.txt"), t)
                        File.SetLastWriteTime(Path.Combine(dst, "same.txt"), t)
                        File.SetLastWriteTime(Path.Combine(dst, "newer.txt"), t)
                        WriteJob("m", "Backup", src, dst, "BackupModifiedFiles=True")
                        Dim log = Run("m")
                        Assert.Equal("old", File.ReadAllText(Path.Combine(dst, "same.txt")))
                        Assert.Equal("new", File.ReadAllText(Path.Combine(dst, "newer.txt")))
                        Assert.Contains("same.txt already updated.", log)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Without IncludeSubfolders only the source's own files are copied, here into a dated folder.
    ''' </summary>
    <Fact>
    Public Sub CreateDateFolderCopiesIntoATimestampFolder()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a", "sub/b.txt", "b")
                        Dim dst = MakeFolder()
                        WriteJob("d", "Backup", src, dst, "CreateDateFolder=True")
                        ' The time is taken a second early so that a stamp made in the start's own
                        ' second still falls in range; the fixed-width yyyyMMddHHmmss form makes
                        ' string order match time order.
                        Dim before = Now.AddSeconds(-1).ToString("yyyyMMddHHmmss")
                        Run("d")
                        ' The run makes exactly one dated folder, and without IncludeSubFolders
                        ' that folder holds no sub.
                        Dim dated = Directory.GetDirectories(dst).Single()
                        Assert.Matches("^\d{14}$", Path.GetFileName(dated))
                        Assert.InRange(Path.GetFileName(dated), before, Now.ToString("yyyyMMddHHmmss"))
                        Assert.True(File.Exists(Path.Combine(dated, "a.txt")))
                        Assert.False(Directory.Exists(Path.Combine(dated, "sub")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedSubfolderFiltersAndHiddenFilesAreLeftOut()
        OnNewThread(Sub()
                        ' Each file tests one rule: b.log fails the *.txt inclusion, skip.txt
                        ' matches the exclusion skip, .hidden.txt is hidden by its leading dot,
                        ' sub is an excluded folder, and keep/d.txt should still be copied.
                        Dim src = MakeFolder("a.txt", "a", "b.log", "b", "skip.txt", "s", ".hidden.txt", "h", "sub/c.txt", "c", "keep/d.txt", "d")
                        Dim dst = MakeFolder()
                        WriteJob("f", "Backup", src, dst, "IncludeSubFolders=True", "SrcSubsExcluded_1_1=" & src & "/sub",
                                 "Inclusion1=*.txt", "Exclusion1=skip")
                        Run("f")
                        ' The root of the destination may hold a.txt alone.
                        Assert.Equal({"a.txt"}, Directory.GetFiles(dst).Select(Function(f) Path.GetFileName(f)))
                        Assert.True(File.Exists(Path.Combine(dst, "keep/d.txt")))
                        Assert.False(Directory.Exists(Path.Combine(dst, "sub")))
                    End Sub)
    End Sub

    ''' <summary>
    ''' a.txt cannot be copied (a folder holds its name), and StopOnErrors ends the job there,
    ''' before the second pair.
    ''' </summary>
    <Fact>
    Public Sub StopOnErrorsEndsTheJobAtTheFirstError()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a", "sub/b.txt", "b")
                        ' The destination already has a folder named a.txt, so copying the file
                        ' a.txt there fails.
                        Dim dst = MakeFolder("a.txt/x", "x")
                        ' This second pair's c.txt would reach dst2 only if the job went on after
                        ' the error.
                        Dim src2 = MakeFolder("c.txt", "c"), dst2 = MakeFolder()
                        WriteJob("e", "Backup", src, dst, "IncludeSubFolders=True", "StopOnErrors=True", "Source2=" & src2, "Destination2=" & dst2)
                        Dim log = Run("e")
                        Assert.Contains("Error copying file " & src & "/a.txt", log)
                        Assert.Contains("Job stopped as requested because of errors.", log)
                        Assert.Contains("Copy errors : 1", log)
                        ' sub/b.txt is never copied, since the run stops at the error on a.txt.
                        Assert.False(File.Exists(Path.Combine(dst, "sub/b.txt")))
                        Assert.Empty(Directory.GetFiles(dst2))
                    End Sub)
    End Sub

    <Fact>
    Public Sub SynchronizeGivesEachSideTheOthersNewAndNewerFiles()
        OnNewThread(Sub()
                        ' a.txt exists only in src and b.txt only in dst; c.txt is made older in
                        ' dst and d.txt older in src, so after the run both folders must hold the
                        ' newer copy of each.
                        Dim src = MakeFolder("a.txt", "src", "c.txt", "src newer", "d.txt", "src older")
                        Dim dst = MakeFolder("b.txt", "dst", "c.txt", "dst older", "d.txt", "dst newer")
                        File.SetLastWriteTime(Path.Combine(dst, "c.txt"), Now.AddHours(-1))
                        File.SetLastWriteTime(Path.Combine(src, "d.txt"), Now.AddHours(-1))
                        WriteJob("y", "Synchronize", src, dst)
                        Run("y")
                        For Each folder In {src, dst}
                            Assert.Equal("src", File.ReadAllText(Path.Combine(folder, "a.txt")))
                            Assert.Equal("dst", File.ReadAllText(Path.Combine(folder, "b.txt")))
                            Assert.Equal("src newer", File.ReadAllText(Path.Combine(folder, "c.txt")))
                            Assert.Equal("dst newer", File.ReadAllText(Path.Combine(folder, "d.txt")))
                        Next
                    End Sub)
    End Sub

    ''' <summary>
    ''' Returns a zip's entry names, cut to the part after the last '/' and sorted, so tests compare
    ''' file names regardless of the folders inside the archive.
    ''' </summary>
    Private Function Entries(ByVal zip As String) As String()
        Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(zip)
            Return z.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry).Select(Function(e) e.Name.Substring(e.Name.LastIndexOf("/") + 1)).OrderBy(Function(n) n).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub CompressionWritesOneZipForAllPerFolderOrPerFile()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a", "sub/b.txt", "b")
                        Dim all = MakeFolder(), perFolder = MakeFolder(), perFile = MakeFolder()
                        ' The three jobs share these options and differ only in compression mode,
                        ' each writing to its own destination.
                        Dim options = {"IncludeSubFolders=True", "JobFileCompression=True"}
                        WriteJob("z1", "Backup", src, all, options.Concat({"CompressSingleFile=True"}).ToArray())
                        WriteJob("z2", "Backup", src, perFolder, options.Concat({"CompressDirectory=True"}).ToArray())
                        WriteJob("z3", "Backup", src, perFile, options.Concat({"CompressEachFile=True"}).ToArray())
                        Dim main = StartBK()
                        For Each name In {"z1", "z2", "z3"}
                            ' The jobs run one after another on the same main form.
                            FindJob(main, name).Execute(main)
                        Next
                        ' With CompressSingleFile there is one bk.zip holding every file, and
                        ' nothing else at the destination's root.
                        Assert.Equal({"a.txt", "b.txt"}, Entries(Path.Combine(all, "bk.zip")))
                        Assert.Equal({"bk.zip"}, Directory.GetFiles(all).Select(Function(f) Path.GetFileName(f)))
                        ' With CompressDirectory there is one bk.zip per folder, mirroring the
                        ' source's tree.
                        Assert.Equal({"a.txt"}, Entries(Path.Combine(perFolder, "bk.zip")))
                        Assert.Equal({"b.txt"}, Entries(Path.Combine(perFolder, "sub/bk.zip")))
                        ' With CompressEachFile each file becomes its own name.zip where the copy
                        ' would go.
                        Assert.Equal({"a.txt"}, Entries(Path.Combine(perFile, "a.txt.zip")))
                        Assert.Equal({"b.txt"}, Entries(Path.Combine(perFile, "sub/b.txt.zip")))
                        ' The source still holds exactly its two files after the three compressing
                        ' runs.
                        Assert.Equal(2, Directory.GetFiles(src, "*", SearchOption.AllDirectories).Length)
                    End Sub)
    End Sub

    <Fact>
    Public Sub CompressionStopsASynchronizeJob()
        OnNewThread(Sub()
                        Dim src = MakeFolder("a.txt", "a")
                        Dim dst = MakeFolder()
                        WriteJob("c", "Synchronize", src, dst, "JobFileCompression=True", "CompressSingleFile=True")
                        Dim log = Run("c")
                        ' The job logs its refusal and writes nothing to the destination.
                        Assert.Contains("File Compression not allowed with synchronize job type.", log)
                        Assert.Empty(Directory.GetFiles(dst))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Stop is pressed as the first file is being copied; the run ends before the next file.
    ''' </summary>
    <Fact>
    Public Sub StopJobDuringARunStopsIt()
        OnNewThread(Sub()
                        ' Creates twenty files, f1.txt to f20.txt, each holding x; SelectMany
                        ' yields the path and text pairs that MakeFolder takes.
                        Dim src = MakeFolder(Enumerable.Range(1, 20).SelectMany(Function(i) {"f" & i & ".txt", "x"}).ToArray())
                        Dim dst = MakeFolder()
                        WriteJob("p", "Backup", src, dst)
                        Dim main = StartBK()
                        SelectJob(main, "p")
                        ' Presses Stop from inside the run, at the first status change that starts
                        ' with Copying file; the run must end before the next file, which leaves a
                        ' single file in dst.
                        AddHandler main.StatusLabel.TextChanged, Sub()
                                                                     If main.StatusLabel.Text.StartsWith("Copying file") Then main.StopJob.PerformClick()
                                                                 End Sub
                        ' ExecuteJob runs the selected job, the one that SelectJob picked.
                        main.ExecuteJob.PerformClick()
                        Assert.Contains("Job stopped by user.", ReadLog("p"))
                        Assert.Single(Directory.GetFiles(dst))
                        ' A stopped job returns to Idle.
                        Assert.Equal("Idle", FindJob(main, "p").Status)
                    End Sub)
    End Sub
End Class
