''' <summary>
''' Holds one schedule's settings as public fields: an enabled flag, trigger flags that all start
''' False, a start date, hour and minute taken from the moment of construction, and the file, folder
''' or web page to watch.
''' </summary>
Public Class Schedule

    Public Enabled As New Boolean
    Public EveryHour As New Boolean
    Public EveryDay As New Boolean
    Public EveryWeek As New Boolean
    Public EveryMonth As New Boolean
    Public AtSpecifiedTime As New Boolean
    Public WhenTheComputerStarts As New Boolean
    Public WhenAFileIsModified As New Boolean
    Public WhenDirectoryContentChanges As New Boolean
    Public WhenAWebPageChanges As New Boolean
    Public StartDate As Date = Now.Date
    Public StartHour As Short = Now.Hour
    Public StartMinute As Short = Now.Minute
    Public MonitorFile As String = ""
    Public MonitorFolder As String = ""
    Public MonitorWebPage As String = ""

End Class
