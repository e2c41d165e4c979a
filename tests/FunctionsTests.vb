Imports BK

Public Class FunctionsTests
    ''' <summary>
    ''' Copies and verifies go by chunks (10 MB above 1 MB); a 4-byte buffer takes the same loops.
    ''' VerifyCopy rests on VerifyFile failing for one changed byte or another length.
    ''' </summary>
    <Fact>
    Public Sub CopyAndVerifyWorkChunkByChunk()
        Dim dir = MakeFolder("a.txt", "0123456789", "changed.txt", "0123456X89", "short.txt", "012345678")
        Dim copy = Path.Combine(dir, "copy/a.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(copy))
        Assert.True(MyCopyFile(Path.Combine(dir, "a.txt"), copy, 4))
        Assert.Equal("0123456789", File.ReadAllText(copy))
        Assert.True(VerifyFile(Path.Combine(dir, "a.txt"), copy, 4))
        Assert.False(VerifyFile(Path.Combine(dir, "a.txt"), Path.Combine(dir, "changed.txt"), 4))
        Assert.False(VerifyFile(Path.Combine(dir, "a.txt"), Path.Combine(dir, "short.txt"), 4))
    End Sub
End Class
