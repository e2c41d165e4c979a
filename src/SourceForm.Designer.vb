<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SourceForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SourceFolder = New System.Windows.Forms.TextBox()
        Me.BrowseSource = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DestinationFolder = New System.Windows.Forms.TextBox()
        Me.BrowseDestination = New System.Windows.Forms.Button()
        Me.AddSource = New System.Windows.Forms.Button()
        Me.FB1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Source"
        '
        'SourceFolder
        '
        Me.SourceFolder.Location = New System.Drawing.Point(80, 13)
        Me.SourceFolder.Name = "SourceFolder"
        Me.SourceFolder.Size = New System.Drawing.Size(330, 20)
        Me.SourceFolder.TabIndex = 1
        '
        'BrowseSource
        '
        Me.BrowseSource.Location = New System.Drawing.Point(416, 11)
        Me.BrowseSource.Name = "BrowseSource"
        Me.BrowseSource.Size = New System.Drawing.Size(33, 23)
        Me.BrowseSource.TabIndex = 2
        Me.BrowseSource.Text = "..."
        Me.BrowseSource.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Destination"
        '
        'DestinationFolder
        '
        Me.DestinationFolder.Location = New System.Drawing.Point(80, 42)
        Me.DestinationFolder.Name = "DestinationFolder"
        Me.DestinationFolder.Size = New System.Drawing.Size(330, 20)
        Me.DestinationFolder.TabIndex = 4
        '
        'BrowseDestination
        '
        Me.BrowseDestination.Location = New System.Drawing.Point(416, 40)
        Me.BrowseDestination.Name = "BrowseDestination"
        Me.BrowseDestination.Size = New System.Drawing.Size(33, 23)
        Me.BrowseDestination.TabIndex = 5
        Me.BrowseDestination.Text = "..."
        Me.BrowseDestination.UseVisualStyleBackColor = True
        '
        'AddSource
        '
        Me.AddSource.Location = New System.Drawing.Point(297, 71)
        Me.AddSource.Name = "AddSource"
        Me.AddSource.Size = New System.Drawing.Size(152, 23)
        Me.AddSource.TabIndex = 6
        Me.AddSource.Text = "Add Source/Destination"
        Me.AddSource.UseVisualStyleBackColor = True
        '
        'SourceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 104)
        Me.Controls.Add(Me.AddSource)
        Me.Controls.Add(Me.BrowseDestination)
        Me.Controls.Add(Me.DestinationFolder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BrowseSource)
        Me.Controls.Add(Me.SourceFolder)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SourceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Source / Destination"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SourceFolder As System.Windows.Forms.TextBox
    Friend WithEvents BrowseSource As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DestinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents BrowseDestination As System.Windows.Forms.Button
    Friend WithEvents AddSource As System.Windows.Forms.Button
    Friend WithEvents FB1 As System.Windows.Forms.FolderBrowserDialog
End Class
