Public Class IncludeEsclude
    ''' <summary>
    ''' Runs when this dialog is disposed and re-enables the Job form that Load disabled.
    ''' </summary>
    Private Sub IncludeEsclude_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Job.Enabled = True
        Job.Focus()
    End Sub

    Private Sub IncludeEsclude_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Job stays disabled while this dialog is open, so its lists cannot change meanwhile.
        Job.Enabled = False
        Me.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty filter adds nothing and leaves the dialog open.
        If FilterText.Text.Length = 0 Then
            Exit Sub
        End If

        ' The list text chooses the target grid; any other value closes without adding.
        If list.Text = "AddInclude" Then
            Job.IncludeList.Rows.Add(FilterText.Text)
        End If

        If list.Text = "AddExclude" Then
            Job.ExcludeList.Rows.Add(FilterText.Text)
        End If

        Me.Close()
    End Sub
    
End Class
