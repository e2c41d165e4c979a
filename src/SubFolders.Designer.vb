<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubFolders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FolderList = New System.Windows.Forms.CheckedListBox()
        Me.SaveFolders = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'FolderList
        '
        Me.FolderList.CheckOnClick = True
        Me.FolderList.FormattingEnabled = True
        Me.FolderList.Location = New System.Drawing.Point(12, 12)
        Me.FolderList.Name = "FolderList"
        Me.FolderList.Size = New System.Drawing.Size(537, 334)
        Me.FolderList.TabIndex = 0
        '
        'SaveFolders
        '
        Me.SaveFolders.Location = New System.Drawing.Point(474, 352)
        Me.SaveFolders.Name = "SaveFolders"
        Me.SaveFolders.Size = New System.Drawing.Size(75, 23)
        Me.SaveFolders.TabIndex = 1
        Me.SaveFolders.Text = "Save"
        Me.SaveFolders.UseVisualStyleBackColor = True
        '
        'SubFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 384)
        Me.Controls.Add(Me.SaveFolders)
        Me.Controls.Add(Me.FolderList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SubFolders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Excluded folders"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SaveFolders As System.Windows.Forms.Button
End Class
