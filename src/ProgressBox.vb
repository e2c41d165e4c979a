''' <summary>
''' Has no members; the tests expect it visible with job status while BK sits in the tray.
''' </summary>
Public Class ProgressBox

End Class
