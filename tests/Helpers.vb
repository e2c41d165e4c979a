Imports System.Reflection
Imports System.Threading
Imports BK

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs BK as it joins itself under the test host. Application.StartupPath is the host's folder
''' there, so BK's Jobs and Images folders are made in it.
''' </summary>
Module Helpers
    Public ReadOnly JobsPath As String = Path.Combine(Application.StartupPath, "Jobs")

    ''' <summary>
    ''' BK's default form instances of this thread, the ones its own code uses.
    ''' </summary>
    ReadOnly Property Forms As BK.My.MyProject.MyForms
        Get
            Return BK.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Runs a test on a thread of its own: BK's default form instances are kept per thread, so
    ''' each test starts with new ones. Every message box that opens is answered with reply (or OK).
    ''' </summary>
    Sub OnNewThread(ByVal body As Action, Optional ByVal reply As String = "Yes")
        MessageBoxAnswer = reply
        Directory.CreateDirectory(JobsPath)
        For Each f In Directory.GetFiles(JobsPath)
            File.Delete(f)
        Next
        Dim images = Path.Combine(Application.StartupPath, "Images")
        Directory.CreateDirectory(images)
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images"))
            File.Copy(f, Path.Combine(images, Path.GetFileName(f)), True)
        Next
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim answer As New Windows.Forms.Timer With {.Interval = 50}
                                AddHandler answer.Tick, AddressOf AnswerMessageBox
                                answer.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                answer.Dispose()
                                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                    f.Dispose()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private MessageBoxAnswer As String

    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" Then
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso (c.Text.Replace("&", "") = MessageBoxAnswer Or c.Text.Replace("&", "") = "OK") Then
                        CType(c, Button).PerformClick()
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' BK's start: My.Application creates the main form, which is shown and so loaded. With
    ''' hideToTray, HidetoTray is set as MainForm_Load sets it for /T.
    ''' </summary>
    Function StartBK(Optional ByVal hideToTray As Boolean = False) As MainForm
        Dim app = BK.My.MyProject.Application
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main As MainForm = app.GetType().GetProperty("MainForm", flags).GetValue(app)
        main.HidetoTray = hideToTray
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Pumps the window's messages until the condition holds, for at most the given seconds.
    ''' </summary>
    Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim until = Now.AddSeconds(seconds)
        While Now < until
            If condition() Then Return True
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Writes Jobs\name.job as SaveToFile does, one pair from src to dst. The extra Key=Value lines
    ''' come first, so they win over the defaults (GetParameter reads the first match).
    ''' </summary>
    Sub WriteJob(ByVal name As String, ByVal type As String, ByVal src As String, ByVal dst As String, ByVal ParamArray extra() As String)
        Dim lines As New List(Of String)(extra)
        lines.AddRange({"Name=" & name, "Description=" & name & " job", "JobType=" & type,
            "SyncRemoveMissingFiles=False", "Source1=" & src, "Destination1=" & dst, "StartDate=" & Today})
        File.WriteAllText(Path.Combine(JobsPath, name & ".job"), String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    Function FindJob(ByVal main As MainForm, ByVal name As String) As BKJob
        Return main.Jobs.Cast(Of BKJob).First(Function(j) j.Name = name)
    End Function

    Function ReadLog(ByVal name As String) As String
        Dim file = Path.Combine(JobsPath, name & ".log")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    Sub SelectJob(ByVal main As MainForm, ByVal name As String)
        main.JobList.Items(name).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A new folder under the temp folder with the given files (relative path, text).
    ''' </summary>
    Function MakeFolder(ByVal ParamArray files() As String) As String
        Dim root = Path.Combine(Path.GetTempPath(), "bk" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        For i = 0 To files.Length - 1 Step 2
            Dim f = Path.Combine(root, files(i))
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, files(i + 1))
        Next
        Return root
    End Function
End Module
