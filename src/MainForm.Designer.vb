<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripButton
        Me.NewJob = New System.Windows.Forms.ToolStripButton
        Me.ExecuteJob = New System.Windows.Forms.ToolStripButton
        Me.EditJob = New System.Windows.Forms.ToolStripButton
        Me.ShowLog = New System.Windows.Forms.ToolStripButton
        Me.StopJob = New System.Windows.Forms.ToolStripButton
        Me.DeleteJob = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.Schedule = New System.Windows.Forms.ToolStripButton
        Me.UnSchedule = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.HideApplication = New System.Windows.Forms.ToolStripButton
        Me.ExitApplication = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TrayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartBKWhenWindowsStartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.JobList = New System.Windows.Forms.ListView
        Me.WB1 = New System.Windows.Forms.WebBrowser
        Me.messages = New System.Windows.Forms.ListBox
        Me.TSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TrayMenu.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.ToolStripLabel1, Me.NewJob, Me.ExecuteJob, Me.EditJob, Me.ShowLog, Me.StopJob, Me.DeleteJob, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.Schedule, Me.UnSchedule, Me.ToolStripSeparator3, Me.ToolStripLabel3, Me.HideApplication, Me.ExitApplication, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(114, 541)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(111, 19)
        Me.ToolStripLabel1.Text = "Jobs"
        '
        'NewJob
        '
        Me.NewJob.BackColor = System.Drawing.SystemColors.Control
        Me.NewJob.Image = CType(resources.GetObject("NewJob.Image"), System.Drawing.Image)
        Me.NewJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NewJob.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NewJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewJob.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.NewJob.Name = "NewJob"
        Me.NewJob.Size = New System.Drawing.Size(111, 20)
        Me.NewJob.Text = "New"
        '
        'ExecuteJob
        '
        Me.ExecuteJob.BackColor = System.Drawing.SystemColors.Control
        Me.ExecuteJob.Image = CType(resources.GetObject("ExecuteJob.Image"), System.Drawing.Image)
        Me.ExecuteJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExecuteJob.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExecuteJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExecuteJob.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ExecuteJob.Name = "ExecuteJob"
        Me.ExecuteJob.Size = New System.Drawing.Size(111, 20)
        Me.ExecuteJob.Text = "Execute"
        '
        'EditJob
        '
        Me.EditJob.BackColor = System.Drawing.SystemColors.Control
        Me.EditJob.Image = CType(resources.GetObject("EditJob.Image"), System.Drawing.Image)
        Me.EditJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EditJob.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditJob.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.EditJob.Name = "EditJob"
        Me.EditJob.Size = New System.Drawing.Size(111, 20)
        Me.EditJob.Text = "Edit"
        '
        'ShowLog
        '
        Me.ShowLog.BackColor = System.Drawing.SystemColors.Control
        Me.ShowLog.Image = CType(resources.GetObject("ShowLog.Image"), System.Drawing.Image)
        Me.ShowLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShowLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ShowLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowLog.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ShowLog.Name = "ShowLog"
        Me.ShowLog.Size = New System.Drawing.Size(111, 20)
        Me.ShowLog.Text = "Show Log"
        '
        'StopJob
        '
        Me.StopJob.BackColor = System.Drawing.SystemColors.Control
        Me.StopJob.Image = CType(resources.GetObject("StopJob.Image"), System.Drawing.Image)
        Me.StopJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StopJob.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StopJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StopJob.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.StopJob.Name = "StopJob"
        Me.StopJob.Size = New System.Drawing.Size(111, 20)
        Me.StopJob.Text = "Stop"
        Me.StopJob.ToolTipText = "Delete"
        '
        'DeleteJob
        '
        Me.DeleteJob.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteJob.Image = CType(resources.GetObject("DeleteJob.Image"), System.Drawing.Image)
        Me.DeleteJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeleteJob.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteJob.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.DeleteJob.Name = "DeleteJob"
        Me.DeleteJob.Size = New System.Drawing.Size(111, 20)
        Me.DeleteJob.Text = "Delete"
        Me.DeleteJob.ToolTipText = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(111, 15)
        Me.ToolStripLabel2.Text = "Scheduling"
        '
        'Schedule
        '
        Me.Schedule.BackColor = System.Drawing.SystemColors.Control
        Me.Schedule.Image = CType(resources.GetObject("Schedule.Image"), System.Drawing.Image)
        Me.Schedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Schedule.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Schedule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Schedule.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Schedule.Name = "Schedule"
        Me.Schedule.Size = New System.Drawing.Size(111, 20)
        Me.Schedule.Text = "Schedule Job"
        '
        'UnSchedule
        '
        Me.UnSchedule.BackColor = System.Drawing.SystemColors.Control
        Me.UnSchedule.Image = CType(resources.GetObject("UnSchedule.Image"), System.Drawing.Image)
        Me.UnSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnSchedule.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UnSchedule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnSchedule.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.UnSchedule.Name = "UnSchedule"
        Me.UnSchedule.Size = New System.Drawing.Size(129, 20)
        Me.UnSchedule.Text = "Remove scheduling"
        Me.UnSchedule.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(111, 15)
        Me.ToolStripLabel3.Text = "Application"
        '
        'HideApplication
        '
        Me.HideApplication.BackColor = System.Drawing.SystemColors.Control
        Me.HideApplication.Image = CType(resources.GetObject("HideApplication.Image"), System.Drawing.Image)
        Me.HideApplication.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HideApplication.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HideApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HideApplication.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.HideApplication.Name = "HideApplication"
        Me.HideApplication.Size = New System.Drawing.Size(111, 20)
        Me.HideApplication.Text = "Minimize toTray"
        '
        'ExitApplication
        '
        Me.ExitApplication.BackColor = System.Drawing.SystemColors.Control
        Me.ExitApplication.Image = CType(resources.GetObject("ExitApplication.Image"), System.Drawing.Image)
        Me.ExitApplication.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExitApplication.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExitApplication.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ExitApplication.Name = "ExitApplication"
        Me.ExitApplication.Size = New System.Drawing.Size(111, 20)
        Me.ExitApplication.Text = "Exit Application"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(111, 6)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(114, 543)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(566, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(449, 17)
        Me.StatusLabel.Spring = True
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "backup.ico")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.TrayMenu
        Me.NotifyIcon1.Text = "BK"
        Me.NotifyIcon1.Visible = True
        '
        'TrayMenu
        '
        Me.TrayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem1})
        Me.TrayMenu.Name = "TrayMenu"
        Me.TrayMenu.Size = New System.Drawing.Size(104, 26)
        '
        'ShowToolStripMenuItem1
        '
        Me.ShowToolStripMenuItem1.Name = "ShowToolStripMenuItem1"
        Me.ShowToolStripMenuItem1.Size = New System.Drawing.Size(103, 22)
        Me.ShowToolStripMenuItem1.Text = "Show"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(680, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.HideToolStripMenuItem.Text = "Hide"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartBKWhenWindowsStartsToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'StartBKWhenWindowsStartsToolStripMenuItem
        '
        Me.StartBKWhenWindowsStartsToolStripMenuItem.Name = "StartBKWhenWindowsStartsToolStripMenuItem"
        Me.StartBKWhenWindowsStartsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.StartBKWhenWindowsStartsToolStripMenuItem.Text = "Start BK when windows starts"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(114, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.JobList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.WB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.messages)
        Me.SplitContainer1.Size = New System.Drawing.Size(566, 519)
        Me.SplitContainer1.SplitterDistance = 384
        Me.SplitContainer1.TabIndex = 7
        '
        'JobList
        '
        Me.JobList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobList.LargeImageList = Me.Images
        Me.JobList.Location = New System.Drawing.Point(0, 0)
        Me.JobList.MultiSelect = False
        Me.JobList.Name = "JobList"
        Me.JobList.Size = New System.Drawing.Size(566, 384)
        Me.JobList.SmallImageList = Me.Images
        Me.JobList.TabIndex = 9
        Me.JobList.UseCompatibleStateImageBehavior = False
        '
        'WB1
        '
        Me.WB1.AllowWebBrowserDrop = False
        Me.WB1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WB1.IsWebBrowserContextMenuEnabled = False
        Me.WB1.Location = New System.Drawing.Point(0, 0)
        Me.WB1.Margin = New System.Windows.Forms.Padding(2)
        Me.WB1.MinimumSize = New System.Drawing.Size(15, 16)
        Me.WB1.Name = "WB1"
        Me.WB1.Size = New System.Drawing.Size(566, 203)
        Me.WB1.TabIndex = 1
        Me.WB1.Visible = False
        '
        'messages
        '
        Me.messages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.messages.FormattingEnabled = True
        Me.messages.Location = New System.Drawing.Point(0, 0)
        Me.messages.Name = "messages"
        Me.messages.Size = New System.Drawing.Size(566, 121)
        Me.messages.TabIndex = 0
        '
        'TSchedule
        '
        Me.TSchedule.Enabled = True
        Me.TSchedule.Interval = 30000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 565)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BK"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TrayMenu.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExecuteJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents UnSchedule As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrayMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Images As System.Windows.Forms.ImageList
    Friend WithEvents StartBKWhenWindowsStartsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents Schedule As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HideApplication As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExitApplication As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents JobList As System.Windows.Forms.ListView
    Friend WithEvents messages As System.Windows.Forms.ListBox
    Friend WithEvents TSchedule As System.Windows.Forms.Timer
    Friend WithEvents WB1 As System.Windows.Forms.WebBrowser

End Class
