<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleForm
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
        Me.ScheduleEnabled = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePanel = New System.Windows.Forms.Panel()
        Me.starttimeminute = New System.Windows.Forms.TextBox()
        Me.starttimehour = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.DateTimePicker()
        Me.WebPageMon = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.DirectoryMon = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.FileMon = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AtSpecifiedTime = New System.Windows.Forms.CheckBox()
        Me.EveryHour = New System.Windows.Forms.CheckBox()
        Me.EveryDay = New System.Windows.Forms.CheckBox()
        Me.EveryWeek = New System.Windows.Forms.CheckBox()
        Me.EveryMonth = New System.Windows.Forms.CheckBox()
        Me.WhenTheComputerStarts = New System.Windows.Forms.CheckBox()
        Me.WhenAFileIsModified = New System.Windows.Forms.CheckBox()
        Me.WhenDirectoryContentChanges = New System.Windows.Forms.CheckBox()
        Me.WhenAWebPageChanges = New System.Windows.Forms.CheckBox()
        Me.OF1 = New System.Windows.Forms.OpenFileDialog()
        Me.FB1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DateTimePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ScheduleEnabled
        '
        Me.ScheduleEnabled.AutoSize = True
        Me.ScheduleEnabled.Location = New System.Drawing.Point(16, 15)
        Me.ScheduleEnabled.Margin = New System.Windows.Forms.Padding(4)
        Me.ScheduleEnabled.Name = "ScheduleEnabled"
        Me.ScheduleEnabled.Size = New System.Drawing.Size(247, 21)
        Me.ScheduleEnabled.TabIndex = 0
        Me.ScheduleEnabled.Text = "Enable scheduling for selected job"
        Me.ScheduleEnabled.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Start selected job when :"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(16, 613)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 28)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(795, 613)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 28)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Save"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 28)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Start date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 66)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Start time"
        '
        'DateTimePanel
        '
        Me.DateTimePanel.Controls.Add(Me.starttimeminute)
        Me.DateTimePanel.Controls.Add(Me.starttimehour)
        Me.DateTimePanel.Controls.Add(Me.StartDate)
        Me.DateTimePanel.Controls.Add(Me.WebPageMon)
        Me.DateTimePanel.Controls.Add(Me.Label6)
        Me.DateTimePanel.Controls.Add(Me.Button5)
        Me.DateTimePanel.Controls.Add(Me.DirectoryMon)
        Me.DateTimePanel.Controls.Add(Me.Label5)
        Me.DateTimePanel.Controls.Add(Me.Button4)
        Me.DateTimePanel.Controls.Add(Me.FileMon)
        Me.DateTimePanel.Controls.Add(Me.Label4)
        Me.DateTimePanel.Controls.Add(Me.Label3)
        Me.DateTimePanel.Controls.Add(Me.Label2)
        Me.DateTimePanel.Location = New System.Drawing.Point(20, 180)
        Me.DateTimePanel.Margin = New System.Windows.Forms.Padding(4)
        Me.DateTimePanel.Name = "DateTimePanel"
        Me.DateTimePanel.Size = New System.Drawing.Size(875, 426)
        Me.DateTimePanel.TabIndex = 11
        '
        'starttimeminute
        '
        Me.starttimeminute.Location = New System.Drawing.Point(145, 63)
        Me.starttimeminute.Name = "starttimeminute"
        Me.starttimeminute.Size = New System.Drawing.Size(35, 22)
        Me.starttimeminute.TabIndex = 20
        '
        'starttimehour
        '
        Me.starttimehour.Location = New System.Drawing.Point(104, 63)
        Me.starttimehour.Name = "starttimehour"
        Me.starttimehour.Size = New System.Drawing.Size(35, 22)
        Me.starttimehour.TabIndex = 19
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(104, 23)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(114, 22)
        Me.StartDate.TabIndex = 17
        '
        'WebPageMon
        '
        Me.WebPageMon.Location = New System.Drawing.Point(248, 256)
        Me.WebPageMon.Margin = New System.Windows.Forms.Padding(4)
        Me.WebPageMon.Name = "WebPageMon"
        Me.WebPageMon.Size = New System.Drawing.Size(581, 22)
        Me.WebPageMon.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 260)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Web page URL to monitor "
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(796, 183)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 22)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'DirectoryMon
        '
        Me.DirectoryMon.Location = New System.Drawing.Point(248, 183)
        Me.DirectoryMon.Margin = New System.Windows.Forms.Padding(4)
        Me.DirectoryMon.Name = "DirectoryMon"
        Me.DirectoryMon.Size = New System.Drawing.Size(549, 22)
        Me.DirectoryMon.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 187)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 17)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Folder to monitor for changes"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(796, 121)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(33, 22)
        Me.Button4.TabIndex = 10
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'FileMon
        '
        Me.FileMon.Location = New System.Drawing.Point(248, 121)
        Me.FileMon.Margin = New System.Windows.Forms.Padding(4)
        Me.FileMon.Name = "FileMon"
        Me.FileMon.Size = New System.Drawing.Size(549, 22)
        Me.FileMon.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 124)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "File to monitor for changes"
        '
        'AtSpecifiedTime
        '
        Me.AtSpecifiedTime.AutoSize = True
        Me.AtSpecifiedTime.Location = New System.Drawing.Point(73, 106)
        Me.AtSpecifiedTime.Margin = New System.Windows.Forms.Padding(4)
        Me.AtSpecifiedTime.Name = "AtSpecifiedTime"
        Me.AtSpecifiedTime.Size = New System.Drawing.Size(135, 21)
        Me.AtSpecifiedTime.TabIndex = 6
        Me.AtSpecifiedTime.Text = "At Specified time"
        Me.AtSpecifiedTime.UseVisualStyleBackColor = True
        '
        'EveryHour
        '
        Me.EveryHour.AutoSize = True
        Me.EveryHour.Location = New System.Drawing.Point(73, 78)
        Me.EveryHour.Margin = New System.Windows.Forms.Padding(4)
        Me.EveryHour.Name = "EveryHour"
        Me.EveryHour.Size = New System.Drawing.Size(99, 21)
        Me.EveryHour.TabIndex = 2
        Me.EveryHour.Text = "Every hour"
        Me.EveryHour.UseVisualStyleBackColor = True
        '
        'EveryDay
        '
        Me.EveryDay.AutoSize = True
        Me.EveryDay.Location = New System.Drawing.Point(221, 78)
        Me.EveryDay.Margin = New System.Windows.Forms.Padding(4)
        Me.EveryDay.Name = "EveryDay"
        Me.EveryDay.Size = New System.Drawing.Size(93, 21)
        Me.EveryDay.TabIndex = 3
        Me.EveryDay.Text = "Every day"
        Me.EveryDay.UseVisualStyleBackColor = True
        '
        'EveryWeek
        '
        Me.EveryWeek.AutoSize = True
        Me.EveryWeek.Location = New System.Drawing.Point(427, 78)
        Me.EveryWeek.Margin = New System.Windows.Forms.Padding(4)
        Me.EveryWeek.Name = "EveryWeek"
        Me.EveryWeek.Size = New System.Drawing.Size(102, 21)
        Me.EveryWeek.TabIndex = 4
        Me.EveryWeek.Text = "Every week"
        Me.EveryWeek.UseVisualStyleBackColor = True
        '
        'EveryMonth
        '
        Me.EveryMonth.AutoSize = True
        Me.EveryMonth.Location = New System.Drawing.Point(611, 78)
        Me.EveryMonth.Margin = New System.Windows.Forms.Padding(4)
        Me.EveryMonth.Name = "EveryMonth"
        Me.EveryMonth.Size = New System.Drawing.Size(109, 21)
        Me.EveryMonth.TabIndex = 5
        Me.EveryMonth.Text = "Every month"
        Me.EveryMonth.UseVisualStyleBackColor = True
        '
        'WhenTheComputerStarts
        '
        Me.WhenTheComputerStarts.AutoSize = True
        Me.WhenTheComputerStarts.Location = New System.Drawing.Point(221, 106)
        Me.WhenTheComputerStarts.Margin = New System.Windows.Forms.Padding(4)
        Me.WhenTheComputerStarts.Name = "WhenTheComputerStarts"
        Me.WhenTheComputerStarts.Size = New System.Drawing.Size(193, 21)
        Me.WhenTheComputerStarts.TabIndex = 7
        Me.WhenTheComputerStarts.Text = "When the computer starts"
        Me.WhenTheComputerStarts.UseVisualStyleBackColor = True
        '
        'WhenAFileIsModified
        '
        Me.WhenAFileIsModified.AutoSize = True
        Me.WhenAFileIsModified.Location = New System.Drawing.Point(427, 106)
        Me.WhenAFileIsModified.Margin = New System.Windows.Forms.Padding(4)
        Me.WhenAFileIsModified.Name = "WhenAFileIsModified"
        Me.WhenAFileIsModified.Size = New System.Drawing.Size(172, 21)
        Me.WhenAFileIsModified.TabIndex = 8
        Me.WhenAFileIsModified.Text = "When a file is modified"
        Me.WhenAFileIsModified.UseVisualStyleBackColor = True
        '
        'WhenDirectoryContentChanges
        '
        Me.WhenDirectoryContentChanges.AutoSize = True
        Me.WhenDirectoryContentChanges.Location = New System.Drawing.Point(611, 106)
        Me.WhenDirectoryContentChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.WhenDirectoryContentChanges.Name = "WhenDirectoryContentChanges"
        Me.WhenDirectoryContentChanges.Size = New System.Drawing.Size(216, 21)
        Me.WhenDirectoryContentChanges.TabIndex = 9
        Me.WhenDirectoryContentChanges.Text = "When folder content changes"
        Me.WhenDirectoryContentChanges.UseVisualStyleBackColor = True
        '
        'WhenAWebPageChanges
        '
        Me.WhenAWebPageChanges.AutoSize = True
        Me.WhenAWebPageChanges.Location = New System.Drawing.Point(73, 134)
        Me.WhenAWebPageChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.WhenAWebPageChanges.Name = "WhenAWebPageChanges"
        Me.WhenAWebPageChanges.Size = New System.Drawing.Size(202, 21)
        Me.WhenAWebPageChanges.TabIndex = 10
        Me.WhenAWebPageChanges.Text = "When a web page changes"
        Me.WhenAWebPageChanges.UseVisualStyleBackColor = True
        '
        'OF1
        '
        Me.OF1.FileName = "OpenFileDialog1"
        '
        'ScheduleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 656)
        Me.Controls.Add(Me.WhenAWebPageChanges)
        Me.Controls.Add(Me.WhenDirectoryContentChanges)
        Me.Controls.Add(Me.WhenAFileIsModified)
        Me.Controls.Add(Me.WhenTheComputerStarts)
        Me.Controls.Add(Me.EveryMonth)
        Me.Controls.Add(Me.EveryWeek)
        Me.Controls.Add(Me.EveryDay)
        Me.Controls.Add(Me.EveryHour)
        Me.Controls.Add(Me.AtSpecifiedTime)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DateTimePanel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ScheduleEnabled)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ScheduleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schedule"
        Me.DateTimePanel.ResumeLayout(False)
        Me.DateTimePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScheduleEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DateTimePanel As System.Windows.Forms.Panel
    Friend WithEvents AtSpecifiedTime As System.Windows.Forms.CheckBox
    Friend WithEvents EveryHour As System.Windows.Forms.CheckBox
    Friend WithEvents EveryDay As System.Windows.Forms.CheckBox
    Friend WithEvents EveryWeek As System.Windows.Forms.CheckBox
    Friend WithEvents EveryMonth As System.Windows.Forms.CheckBox
    Friend WithEvents WhenTheComputerStarts As System.Windows.Forms.CheckBox
    Friend WithEvents WhenAFileIsModified As System.Windows.Forms.CheckBox
    Friend WithEvents WhenDirectoryContentChanges As System.Windows.Forms.CheckBox
    Friend WithEvents WhenAWebPageChanges As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents DirectoryMon As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents FileMon As System.Windows.Forms.TextBox
    Friend WithEvents WebPageMon As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents OF1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FB1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents starttimeminute As System.Windows.Forms.TextBox
    Friend WithEvents starttimehour As System.Windows.Forms.TextBox
End Class
