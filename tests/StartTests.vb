Imports BK

Public Class StartTests
    <Fact>
    Public Sub MainWindowListsSavedJobsWithTheirImages()
        OnNewThread(Sub()
                        WriteJob("b1", "Backup", "/tmp/a", "/tmp/b")
                        WriteJob("s1", "Synchronize", "/tmp/a", "/tmp/c")
                        Dim main = StartBK()
                        Assert.True(main.Visible)
                        ' Each saved job shows up in the list under its job name, with " job"
                        ' appended to the item text.
                        Assert.Equal("b1 job", main.JobList.Items("b1").Text)
                        Assert.Equal("Backup", main.JobList.Items("b1").ImageKey)
                        ' A Synchronize job uses the image key "Sync", not its type name, so the
                        ' Images list must hold both "Backup" and "Sync".
                        Assert.Equal("Sync", main.JobList.Items("s1").ImageKey)
                        Assert.True(main.Images.Images.ContainsKey("Backup"))
                        Assert.True(main.Images.Images.ContainsKey("Sync"))
                    End Sub)
    End Sub

    ''' <summary>
    ''' /T starts BK in the tray: the main window is hidden once shown, and Show brings it back.
    ''' </summary>
    <Fact>
    Public Sub StartInTrayHidesTheMainWindow()
        OnNewThread(Sub()
                        Dim main = StartBK(hideToTray:=True)
                        ' The condition never holds, so Pump runs for its whole limit, letting the
                        ' hide after the first show take place before visibility is checked.
                        Pump(Function() False, 1)
                        Assert.False(main.Visible)
                        main.ShowToolStripMenuItem1.PerformClick()
                        Pump(Function() False, 1)
                        Assert.True(main.Visible)
                    End Sub)
    End Sub

    ''' <summary>
    ''' BK.exe /T /Q, as the Run value starts it, runs the jobs flagged "When the computer starts".
    ''' </summary>
    <Fact>
    Public Sub StartWithQRunsTheStartupJobs()
        Dim home = MakeFolder()
        ' The launched BK.exe gets a copy of the test binaries in its own folder, with Images and
        ' Jobs subfolders, apart from the test output.
        For Each f In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(f, Path.Combine(home, Path.GetFileName(f)))
        Next
        For Each folder In {"Images", "Jobs"}
            Directory.CreateDirectory(Path.Combine(home, folder))
        Next
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images"))
            File.Copy(f, Path.Combine(home, "Images", Path.GetFileName(f)))
        Next
        Dim src = MakeFolder("a.txt", "a")
        Dim dst = MakeFolder(), other = MakeFolder()
        Dim jobs = Path.Combine(home, "Jobs")
        ' Only q is flagged WhenTheComputerStarts; n copies the same source to another folder, so
        ' a missing n.log and an empty other folder show that unflagged jobs stay idle.
        File.WriteAllText(Path.Combine(jobs, "q.job"), "Name=q" & vbCrLf & "JobType=Backup" & vbCrLf & "SyncRemoveMissingFiles=False" & vbCrLf &
                          "Source1=" & src & vbCrLf & "Destination1=" & dst & vbCrLf & "WhenTheComputerStarts=True" & vbCrLf)
        File.WriteAllText(Path.Combine(jobs, "n.job"), "Name=n" & vbCrLf & "JobType=Backup" & vbCrLf & "SyncRemoveMissingFiles=False" & vbCrLf &
                          "Source1=" & src & vbCrLf & "Destination1=" & other & vbCrLf)
        ' The quotes keep the path intact if it holds spaces, and UseShellExecute False starts
        ' mono directly with /T /Q.
        Dim bk = Process.Start(New ProcessStartInfo("mono", Chr(34) & Path.Combine(home, "BK.exe") & Chr(34) & " /T /Q") With {.UseShellExecute = False})
        Try
            Dim log = Path.Combine(jobs, "q.log")
            ' Pump returns True once q.log reports "Verify errors", and gives up after its limit
            ' of 60.
            Assert.True(Pump(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains("Verify errors"), 60))
            Assert.True(File.Exists(Path.Combine(dst, "a.txt")))
            Assert.False(File.Exists(Path.Combine(jobs, "n.log")))
            Assert.Empty(Directory.GetFiles(other))
        Finally
            ' Kill sits in Finally so the tray process never outlives the test, even when an
            ' assertion fails.
            bk.Kill()
        End Try
    End Sub
End Class
