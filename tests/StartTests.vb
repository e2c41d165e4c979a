Imports BK

Public Class StartTests
    <Fact>
    Public Sub MainWindowListsSavedJobsWithTheirImages()
        OnNewThread(Sub()
                        WriteJob("b1", "Backup", "/tmp/a", "/tmp/b")
                        WriteJob("s1", "Synchronize", "/tmp/a", "/tmp/c")
                        Dim main = StartBK()
                        Assert.True(main.Visible)
                        Assert.Equal("b1 job", main.JobList.Items("b1").Text)
                        Assert.Equal("Backup", main.JobList.Items("b1").ImageKey)
                        Assert.Equal("Sync", main.JobList.Items("s1").ImageKey)
                        Assert.True(main.Images.Images.ContainsKey("Backup"))
                        Assert.True(main.Images.Images.ContainsKey("Sync"))
                    End Sub)
    End Sub
End Class
