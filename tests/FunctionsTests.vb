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
        ' Without overwrite an existing target is kept and the copy fails.
        Assert.False(FastCopy(Path.Combine(dir, "changed.txt"), copy, False))
        Assert.Equal("0123456789", File.ReadAllText(copy))
    End Sub

    ''' <summary>
    ''' A .job or config.ini edited by hand may end without a line break.
    ''' </summary>
    <Fact>
    Public Sub GetParameterReadsTheLastLine()
        Assert.Equal("D:\bak", GetParameter("Name=a" & vbCrLf & "Dest= D:\bak", "Dest"))
    End Sub

    ''' <summary>
    ''' A gzip stream ends with the length of its input, four bytes little-endian.
    ''' </summary>
    <Fact>
    Public Sub GZipByteArrayEndsWithTheGzipTrailer()
        Dim result = GZipByteArray(Text.Encoding.ASCII.GetBytes("abc"))
        Assert.Equal(3, BitConverter.ToInt32(result, result.Length - 4))
    End Sub
End Class
