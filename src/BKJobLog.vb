Partial Public Class BKJob
    ''' <summary>
    ''' Appends the message as one line to Jobs\&lt;Name&gt;.log under the program folder, the file
    ''' that Show Log opens.
    ''' </summary>
    Public Sub WriteLog(ByVal message As String)
        IO.File.AppendAllText(Application.StartupPath & "\Jobs\" & Name & ".log", message & vbNewLine)
    End Sub
End Class
