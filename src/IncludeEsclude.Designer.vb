<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IncludeEsclude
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
        Me.FilterText = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.list = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FilterText
        '
        Me.FilterText.Location = New System.Drawing.Point(13, 13)
        Me.FilterText.Name = "FilterText"
        Me.FilterText.Size = New System.Drawing.Size(338, 20)
        Me.FilterText.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(357, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Add Filter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'list
        '
        Me.list.AutoSize = True
        Me.list.Location = New System.Drawing.Point(13, 40)
        Me.list.Name = "list"
        Me.list.Size = New System.Drawing.Size(39, 13)
        Me.list.TabIndex = 2
        Me.list.Text = "Label1"
        Me.list.Visible = False
        '
        'IncludeEsclude
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 47)
        Me.Controls.Add(Me.list)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.FilterText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "IncludeEsclude"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Filter"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterText As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents list As System.Windows.Forms.Label
End Class
