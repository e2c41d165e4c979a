' Gathers shared helpers for copying and checking files, archiving, Windows shadow copies and
' small text and process tasks. FastCopy tries up to four copy methods in turn. The first is
' MyCopyFile, which copies through a temporary file and then calls SetAttr to carry attributes and
' the last write time across. VerifyFile checks a copy chunk by chunk through CompareHash.
' CreateShadowCopy returns an id that GetShadowPath and DeleteShadowCopy take, and all three reach
' shadow copies through WMI. Several helpers call Application.DoEvents while they wait, so the
' calling thread's message queue keeps being processed.
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Module Functions


    ''' <summary>
    ''' Binds the Win32 CopyFileW wide-character copy; a True third argument makes it fail when the
    ''' target already exists, so callers pass the inverse of their overwrite flag.
    ''' </summary>
    Private Declare Unicode Function APICopyFile Lib "kernel32.dll" _
         Alias "CopyFileW" (ByVal lpExistingFilename As String, _
         ByVal lpNewFileName As String, ByVal bFailIfExists As Boolean) As Boolean


    Public Function GetChecksum(ByVal file As String) As String

        Dim sha As New SHA256Managed()
        Dim checksum As Byte()

        ' Reads the whole file into memory and hashes it at once; BitConverter.ToString then gives
        ' 32 uppercase hex pairs joined by hyphens, 95 characters in all.
        checksum = sha.ComputeHash(FileIO.FileSystem.ReadAllBytes(file))
        Return BitConverter.ToString(checksum)

    End Function

    Public Function GZipByteArray(ByVal source As Byte()) As Byte()
        Dim result As Byte()
        Dim ms As New MemoryStream
        ' The third argument keeps ms open when the GZip stream is disposed.
        Dim zipStream As New GZipStream(ms, CompressionMode.Compress, True)

        zipStream.Write(source, 0, source.Length)
        ' Disposing the GZip stream flushes the last compressed block and the GZip trailer into
        ' ms; reading ms before this would give incomplete data.
        zipStream.Dispose()
        ms.Position = 0

        ReDim result(CInt(ms.Length) - 1)
        ms.Read(result, 0, result.Length)
        ms.Dispose()

        Return result
    End Function


    Public Function ZipAddFile(ByVal file As String, ByVal zipfile As String) As Object


        ' Dir returns an empty string when no file matches. In that case an empty archive is
        ' written first, so ZipFile below has a valid archive to open and update.
        If Dir(zipfile, FileAttribute.Normal) = "" Then
            Dim s As New ZipOutputStream(System.IO.File.Create(zipfile))
            s.SetLevel(9)
            ' Finish writes the archive's closing directory even though no entry was added.
            s.Finish()
            s.Close()
            s.Dispose()
        End If

        Dim fi As System.IO.FileInfo = FileIO.FileSystem.GetFileInfo(file)
        ' The buffer grows with the file: 4096 bytes up to 1024 bytes, 10240 above that, and
        ' 10,485,760 (10240 × 1024) above 1 MB; e.g. a 5,000 byte file gets 10240.
        Dim BufferSize As Integer = 4096
        If fi.Length > 1024 Then BufferSize = 10240
        If fi.Length > 1024 * 1024 Then BufferSize = 10240 * 1024

        Dim zip As New ZipFile(zipfile)
        Try
            zip.BufferSize = BufferSize
            ' BeginUpdate and CommitUpdate bracket the Add, so the archive is rewritten once with
            ' the new entry; Close in Finally releases the archive even if the update throws.
            zip.BeginUpdate()
            zip.Add(file)
            zip.CommitUpdate()
        Finally
            zip.Close()
        End Try

    End Function

    Public Sub OpenLog(ByVal file As String)
        Try
            Dim process As New Process
            ' Starting a document path this way opens it in the program associated with its type;
            ' any failure, such as a missing file, is ignored.
            process.StartInfo.FileName = file
            process.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies with method 1 (MyCopyFile), 2 (CopyFileW), 3 (CopyFileW from shadowpath) or 4
    ''' (File.Copy), starting at the given method. A failure moves on to the next method, and the
    ''' loop ends at the first success or after method 4 fails. Returns True only if some method
    ''' succeeded.
    ''' </summary>
    Public Function FastCopy(ByVal SourceFile As String, ByVal DestFile As String, ByVal overwrite As Boolean, Optional ByVal method As Integer = 1, Optional ByVal shadowpath As String = "") As Boolean
        Dim result As Boolean = False
        Dim identity As System.Security.Principal.WindowsIdentity
        identity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim ctx As System.Security.Principal.WindowsImpersonationContext
        ' Runs the copy under an impersonation of the process's own current Windows identity;
        ' ctx.Undo after the loop reverts it.
        ctx = identity.Impersonate()
        Dim ok As Boolean = True

        While ok
            Try
                Select Case method
                    Case 1
                        If Not MyCopyFile(SourceFile, DestFile, 0, overwrite) Then Throw New Exception
                        result = True
                        ok = False
                    Case 2
                        ' IIf turns overwrite True into 0, so CopyFileW is told not to fail on an
                        ' existing target.
                        If Not APICopyFile(TransformPathAPI(SourceFile), TransformPathAPI(DestFile), IIf(overwrite, 0, 1)) Then Throw New Exception
                        result = True
                        ok = False
                    Case 3
                        ' With no shadowpath the loop stops here with result False, and method 4
                        ' is never tried.
                        If shadowpath <> "" Then
                            ' Replaces every occurrence of the first two characters, such as "C:",
                            ' with shadowpath; e.g. C:\data\a.txt with shadowpath S becomes
                            ' S\data\a.txt.
                            SourceFile = Replace(SourceFile, Left(SourceFile, 2), shadowpath)
                            If Not APICopyFile(SourceFile, TransformPathAPI(DestFile), IIf(overwrite, 0, 1)) Then Throw New Exception
                            result = True
                            ok = False
                        Else
                            ok = False
                        End If
                    Case 4
                        File.Copy(SourceFile, DestFile, overwrite)
                        result = True
                        ok = False

                End Select

            Catch ex As Exception
                ' Any exception, including the plain ones thrown above for a False return, moves
                ' on to the next method.
                method = method + 1
                If method > 4 Then
                    ok = False
                End If


            End Try
        End While
        ctx.Undo()
        Return result

    End Function

    ''' <summary>
    ''' BufferSize 0 means it is sized from the source. The copy goes to a temp file that is then
    ''' moved over Target, so Target is replaced only after the whole source has been read, and
    ''' only with overwrite: otherwise an existing Target makes the move, and the copy, fail.
    ''' </summary>
    Public Function MyCopyFile(ByVal Source As String, ByVal Target As String, Optional ByVal BufferSize As Long = 0, Optional ByVal overwrite As Boolean = True) As Boolean

        ' With no size given it is derived from the source: 102,400 bytes, 10 MB above 1 MB, 100
        ' MB above 1 GB, and never more than half the available virtual memory; e.g. a 50 MB file
        ' gets 10,485,760.
        If BufferSize = 0 Then
            Dim filesize As Long = FileIO.FileSystem.GetFileInfo(Source).Length
            BufferSize = 102400
            If filesize > 1024 * 1024 Then BufferSize = 1024 * 1024 * 10
            If filesize > 1024 * 1024 * 1024 Then BufferSize = 1024 * 1024 * 100
            If (BufferSize > My.Computer.Info.AvailableVirtualMemory / 2) Then BufferSize = My.Computer.Info.AvailableVirtualMemory / 2
        End If

        Dim temppath As String = System.IO.Path.GetTempPath
        ' The temp name is the temp folder, then a random number below 10,000,000, then Target's
        ' file name after its last separator, e.g. 4821733report.txt.
        Dim tempfile As String = temppath & CType(Int(Rnd() * 10000000), String) & Microsoft.VisualBasic.Right(Target, Len(Target) - InStrRev(Target, IO.Path.DirectorySeparatorChar))


        Dim ReadStream As FileStream, WriteStream As FileStream
        Try
            Dim ByteBuffer() As Byte
            Dim BytesRead As Long
            Dim TotalBytesRead As Long
            Dim FileLength As Long

            ReadStream = New FileStream(Source, FileMode.Open, FileAccess.Read)
            WriteStream = New FileStream(tempfile, FileMode.Create)
            ' ReDim gives BufferSize + 1 elements, one more than each read asks for.
            ReDim ByteBuffer(CType(BufferSize, Integer))
            BytesRead = 0
            TotalBytesRead = 0
            FileLength = ReadStream.Length

            Do While BytesRead >= 0
                ' Once no more than one buffer is left, the rest is read in one exact-size read
                ' and the loop ends. For example, 250,000 bytes with a 102,400 buffer reads
                ' 102,400 twice, then 45,200 once TotalBytesRead reaches 204,800.
                If TotalBytesRead >= FileLength - BufferSize Then
                    ReDim ByteBuffer(CInt(FileLength - TotalBytesRead))
                    BytesRead = ReadStream.Read(ByteBuffer, 0, CInt(FileLength - TotalBytesRead))
                    WriteStream.Write(ByteBuffer, 0, CInt(BytesRead))
                    Exit Do
                End If
                BytesRead = ReadStream.Read(ByteBuffer, 0, CInt(BufferSize))
                WriteStream.Write(ByteBuffer, 0, CInt(BytesRead))
                TotalBytesRead = TotalBytesRead + BytesRead
                ' Lets the calling thread process its window messages between chunks of a long
                ' copy.
                System.Windows.Forms.Application.DoEvents()
            Loop

            ReadStream.Close()
            WriteStream.Close()

            ' Both streams are closed before this, because the temp file cannot be moved while it
            ' is still open for writing.
            Microsoft.VisualBasic.FileIO.FileSystem.MoveFile(tempfile, Target, overwrite)

            MyCopyFile = True

        Catch ex As Exception
            If ReadStream IsNot Nothing Then ReadStream.Close()
            If WriteStream IsNot Nothing Then WriteStream.Close()
            Return False
        Finally
            ' Runs on success and failure alike; after a successful move the temp file is gone, so
            ' this only removes what a failed copy leaves behind.
            If Dir(tempfile, FileAttribute.Normal) <> "" Then Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(tempfile)
        End Try
        Try
            ' Copying attributes and the timestamp is best effort; its failure leaves the True
            ' result unchanged.
            SetAttr(Source, Target)
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the source's attribute flags to the target's by bitwise Or, keeping flags the target
    ''' already has, and gives the target the source's last write time.
    ''' </summary>
    Public Function SetAttr(ByVal Source As String, ByVal Target As String)
        Dim finf1 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Source)
        Dim finf2 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Target)
        finf2.Attributes = finf2.Attributes Or finf1.Attributes
        finf2.LastWriteTime = finf1.LastWriteTime
    End Function

    Public Function SetACL(ByVal Source As String, ByVal Target As String)

    End Function

    ''' <summary>
    ''' Counts case-insensitive, non-overlapping occurrences: each search resumes just past the
    ''' previous match, so "aaaa" contains "aa" twice, not three times.
    ''' </summary>
    Function CountWords(ByVal Text As String, ByVal Word As String) As Integer
        Dim Count As Integer = 0, iPos As Long
        iPos = InStr(1, Text, Word, vbTextCompare)
        Dim WordLen As Integer = Len(Word)
        Do Until iPos = 0
            Count = Count + 1
            iPos = InStr(iPos + WordLen, Text, Word, vbTextCompare)
        Loop
        Return Count
    End Function

    ''' <summary>
    ''' Turns each entry into a regular expression by replacing * with (\w*), a run of letters,
    ''' digits or underscores. It returns True at the first entry that matches anywhere in
    ''' StrToCheck. Other regex characters keep their meaning, so "*.log" also matches "a_log",
    ''' since the dot matches any character.
    ''' </summary>
    Function CheckREList(ByVal List As Collection, ByVal StrToCheck As String)
        Dim StrTmp As Object
        Dim Result As Object = False
        For Each StrTmp In List
            StrTmp = Replace(StrTmp, "*", "(\w*)")
            Dim r As Regex = New Regex(StrTmp)
            If r.IsMatch(StrToCheck) Then
                Result = True
                Exit For
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Runs 7zr.exe from folder zrpos in a hidden window with parms, then the quoted archive path,
    ''' then the quoted file path, and blocks until it exits.
    ''' </summary>
    Function Run7zr(ByVal zrpos As String, ByVal file As String, ByVal zipfile As String, ByVal parms As String, ByRef stdoutput As String)

        Dim process As New Process
        process.StartInfo.FileName = zrpos & "\7zr.exe"
        process.StartInfo.Arguments = " " & parms & " " & Chr(34) & zipfile & Chr(34) & " " & Chr(34) & file & Chr(34)
        process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        process.Start()
        process.WaitForExit()
        Application.DoEvents()
        process.Dispose()

    End Function

    ''' <summary>
    ''' Links MountPoint, as a directory symbolic link made by mklink, to the last shadow copy that
    ''' vssadmin lists. Returns MountPoint when mklink's output contains "created" in any case,
    ''' otherwise "".
    ''' </summary>
    Function MountShadowVolume(ByVal MountPoint As String) As String

        Dim shadowcopyvolume As String = ""

        Dim process1 As New Process
        Dim process2 As New Process
        process1.StartInfo.FileName = "vssadmin.exe"

        process1.StartInfo.Arguments = " list shadows"
        process1.StartInfo.UseShellExecute = False
        process1.StartInfo.RedirectStandardOutput = True
        process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        process1.Start()
        Dim pout As String = process1.StandardOutput.ReadToEnd
        process1.WaitForExit()
        ' Takes the text from the last "\\?\" in the listing to the end of that line, the last
        ' shadow copy volume path listed, and appends a backslash so the link points at its root.
        Dim sc As String = Right(pout, pout.Length - InStrRev(pout, "\\?\") + 1)
        sc = Left(sc, InStr(sc, vbNewLine) - 1)
        sc = Trim(sc) & "\"
        Application.DoEvents()
        process1.Dispose()

        process2.StartInfo.FileName = "cmd.exe"
        ' Quotes are stripped from MountPoint before it is wrapped in quotes, so the argument is
        ' never quoted twice.
        process2.StartInfo.Arguments = "/C" & " mklink /D " & Chr(34) & Replace(MountPoint, Chr(34), "") & Chr(34) & " " & sc
        process2.StartInfo.UseShellExecute = False
        process2.StartInfo.RedirectStandardOutput = True
        process2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        process2.Start()
        Dim pout2 As String = process2.StandardOutput.ReadToEnd
        process2.WaitForExit()
        If InStr(UCase(pout2), "CREATED") > 0 Then shadowcopyvolume = MountPoint

        Return shadowcopyvolume

    End Function

    ''' <summary>
    ''' Asks WMI's Win32_ShadowCopy class to create a client-accessible shadow copy of drive and
    ''' returns the new copy's id.
    ''' </summary>
    Function CreateShadowCopy(ByVal drive As String)

        'http://msdn.microsoft.com/en-us/library/windows/desktop/aa389750%28v=vs.85%29.aspx

        Dim shadowid As String

        Dim strComputer = "."
        Dim objWMIService, objShadowStorage
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strComputer & "\root\cimv2")
        objShadowStorage = objWMIService.Get("Win32_ShadowCopy")
        Dim Result As Integer = objShadowStorage.Create(drive, "ClientAccessible", shadowid)
        ' Any result but 0 means no shadow copy was made, e.g. 1 when access is denied.
        If Result <> 0 Then ThrowError("Shadow copy of " & drive & " not created, error " & Result)

        Return shadowid

    End Function

    Function DeleteShadowCopy(ByVal id As String)

        Dim strComputer = "."
        Dim objWMIService, objShadowStorage, objShadow
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strComputer & "\root\cimv2")
        ' Backslashes and single quotes in id are escaped so it stays one string literal in the
        ' WQL query; every matching shadow copy is deleted, and none if the id is unknown.
        objShadowStorage = objWMIService.ExecQuery("Select * From Win32_ShadowCopy where id='" & Replace(Replace(id, "\", "\\"), "'", "\'") & "'")
        For Each objShadow In objShadowStorage
            objShadow.Delete_()
        Next


    End Function

    Function GetShadowPath(ByVal shadowId As String)

        Dim strComputer = "."
        Dim path As String = ""
        Dim objWMIService, objShadowStorage, objShadow
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strComputer & "\root\cimv2")
        objShadowStorage = objWMIService.ExecQuery("Select * From Win32_ShadowCopy where id='" & Replace(Replace(shadowId, "\", "\\"), "'", "\'") & "'")
        For Each objShadow In objShadowStorage
            ' If several copies match, the last one's DeviceObject is kept; with no match the
            ' empty string is returned.
            path = objShadow.deviceobject
        Next

        Return path

    End Function

    ''' <summary>
    ''' Always throws, so it never returns a value.
    ''' </summary>
    Function ThrowError(ByVal message As String)
        Throw New Exception(message)
    End Function
    ''' <summary>
    ''' Returns True only if both files have the same length and each pair of chunks read at the
    ''' same offset has equal MD5 hashes; any exception, such as a missing file, gives False.
    ''' </summary>
    Function VerifyFile(ByVal Source As String, ByVal Target As String, Optional ByVal BufferSize As Long = 1024 * 1024) As Boolean

        Dim ReadStreamA As FileStream, ReadStreamB As FileStream
        Try


            Dim ByteBufferA() As Byte, ByteBufferB() As Byte
            Dim BytesReadA As Long, BytesReadB As Long
            Dim TotalBytesRead As Long
            Dim FileLengthA As Long, FileLengthB As Long


            ReadStreamA = New FileStream(Source, FileMode.Open, FileAccess.Read)
            ReadStreamB = New FileStream(Target, FileMode.Open, FileAccess.Read)
            ReDim ByteBufferA(CType(BufferSize, Integer))
            ReDim ByteBufferB(CType(BufferSize, Integer))
            BytesReadA = 0
            BytesReadB = 0
            TotalBytesRead = 0
            FileLengthA = ReadStreamA.Length
            FileLengthB = ReadStreamB.Length
            If FileLengthA <> FileLengthB Then
                ReadStreamA.Close()
                ReadStreamB.Close()
                Return False
            End If
            Do While BytesReadA >= 0
                ' Handles the tail as MyCopyFile does: the last BufferSize bytes or fewer are
                ' compared in one exact-size read, and both buffers get the same size because the
                ' lengths already matched.
                If TotalBytesRead >= FileLengthA - BufferSize Then
                    ReDim ByteBufferA(CInt(FileLengthA - TotalBytesRead))
                    ReDim ByteBufferB(CInt(FileLengthB - TotalBytesRead))
                    BytesReadA = ReadStreamA.Read(ByteBufferA, 0, CInt(FileLengthA - TotalBytesRead))
                    BytesReadB = ReadStreamB.Read(ByteBufferB, 0, CInt(FileLengthB - TotalBytesRead))
                    If Functions.CompareHash(ByteBufferA, ByteBufferB) = False Then
                        ReadStreamA.Close()
                        ReadStreamB.Close()
                        Return (False)
                    End If
                    Exit Do
                End If
                BytesReadA = ReadStreamA.Read(ByteBufferA, 0, CInt(BufferSize))
                BytesReadB = ReadStreamB.Read(ByteBufferB, 0, CInt(BufferSize))
                If Functions.CompareHash(ByteBufferA, ByteBufferB) = False Then
                    ReadStreamA.Close()
                    ReadStreamB.Close()
                    Return (False)
                End If

                TotalBytesRead += BytesReadA
                System.Windows.Forms.Application.DoEvents()
            Loop

            ReadStreamA.Close()
            ReadStreamB.Close()

            Return (True)

        Catch oErr As SystemException
            Return (False)
        Catch ex As Exception
            Return (False)
        Finally
            If ReadStreamA IsNot Nothing Then ReadStreamA.Close()
            If ReadStreamB IsNot Nothing Then ReadStreamB.Close()
        End Try
    End Function

    ''' <summary>
    ''' Compares two byte arrays through their MD5 digests; an MD5 digest is always 16 bytes, hence
    ''' the fixed loop bound.
    ''' </summary>
    Function CompareHash(ByVal array1() As Byte, ByVal array2() As Byte)
        Dim CSPa As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim hasha As Byte() = CSPa.ComputeHash(array1)
        Dim CSPb As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim hashb As Byte() = CSPb.ComputeHash(array2)

        '' Compare contents of two hash arrays.

        Dim i As Integer = 0
        Do While i < 16
            If hasha(i) <> hashb(i) Then Return False
            i += 1
        Loop

        Return True
    End Function

    Function TransformPathAPI(ByVal path As String)
        ' Returns the path unchanged; FastCopy passes paths through it before its CopyFileW calls.
        Return path
    End Function

    ''' <summary>
    ''' Loads the page in a WebBrowser control created here and pumps messages until it is no longer
    ''' busy. Returns the document text, or "" on any exception; the control is disposed either way.
    ''' </summary>
    Function GetWebPageText(ByVal url As String)
        Dim browser As New Windows.Forms.WebBrowser
        Try

            browser.Navigate(url)
            Application.DoEvents()
            While browser.IsBusy
                Application.DoEvents()
            End While

            Return browser.DocumentText

        Catch ex As Exception
            Return ""

        Finally
            browser.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Splits the text at carriage returns and returns the trimmed rest of the first line
    ''' containing parmname=, with line feeds removed, or Nothing. For example, "a=1" &amp; vbCrLf
    ''' &amp; "b= 2" with parmname "b" gives "2".
    ''' </summary>
    Function GetParameter(ByVal parameters As String, ByVal parmname As String)

        Dim aParams As Array = parameters.Split(Chr(13))
        Dim lpos As Integer
        For lpos = 0 To UBound(aParams, 1)
            If InStr(aParams(lpos), parmname & "=") > 0 Then
                Return RTrim(LTrim(Replace(Replace(aParams(lpos), parmname & "=", ""), Chr(10), "")))
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Waits while still processing window messages; returns once at least the given number of
    ''' whole seconds has passed, and at once for zero or less.
    ''' </summary>
    Sub Sleep(ByVal seconds As Integer)
        Dim t1 As Date = Now
        While DateDiff(DateInterval.Second, t1, Now) < seconds
            Application.DoEvents()
        End While
    End Sub


End Module
