<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Job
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
        Me.Tab = New System.Windows.Forms.TabControl()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.NameDescription = New System.Windows.Forms.GroupBox()
        Me.JobDescription = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.JobName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.JobCompression = New System.Windows.Forms.GroupBox()
        Me.CompressEachFile = New System.Windows.Forms.RadioButton()
        Me.CompressDirectory = New System.Windows.Forms.RadioButton()
        Me.CompressSingleFile = New System.Windows.Forms.RadioButton()
        Me.JobFileCompression = New System.Windows.Forms.CheckBox()
        Me.SourcesDestinations = New System.Windows.Forms.GroupBox()
        Me.ExcludeFolders = New System.Windows.Forms.Button()
        Me.AddRow = New System.Windows.Forms.Button()
        Me.RemoveRow = New System.Windows.Forms.Button()
        Me.SourcesGrid = New System.Windows.Forms.DataGridView()
        Me.Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Destination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JobGenericOptions = New System.Windows.Forms.GroupBox()
        Me.VerifyCopy = New System.Windows.Forms.CheckBox()
        Me.StopOnErrors = New System.Windows.Forms.CheckBox()
        Me.IncludeHiddenFiles = New System.Windows.Forms.CheckBox()
        Me.IncludeSubfolders = New System.Windows.Forms.CheckBox()
        Me.JobType = New System.Windows.Forms.GroupBox()
        Me.CreateDateFolder = New System.Windows.Forms.CheckBox()
        Me.BackupModifiedFiles = New System.Windows.Forms.CheckBox()
        Me.SyncRemoveMissingFiles = New System.Windows.Forms.CheckBox()
        Me.Backup = New System.Windows.Forms.RadioButton()
        Me.Synchronize = New System.Windows.Forms.RadioButton()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.ExcludeFilters = New System.Windows.Forms.GroupBox()
        Me.RemoveExclude = New System.Windows.Forms.Button()
        Me.AddExclude = New System.Windows.Forms.Button()
        Me.ExcludeList = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IncludeFilters = New System.Windows.Forms.GroupBox()
        Me.RemoveInclude = New System.Windows.Forms.Button()
        Me.AddInclude = New System.Windows.Forms.Button()
        Me.IncludeList = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tab3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChecksumCheck = New System.Windows.Forms.RadioButton()
        Me.DateModifyCheck = New System.Windows.Forms.RadioButton()
        Me.ShadowCopyEnabled = New System.Windows.Forms.CheckBox()
        Me.SaveJob = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Tab.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me.NameDescription.SuspendLayout()
        Me.JobCompression.SuspendLayout()
        Me.SourcesDestinations.SuspendLayout()
        CType(Me.SourcesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JobGenericOptions.SuspendLayout()
        Me.JobType.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.ExcludeFilters.SuspendLayout()
        CType(Me.ExcludeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IncludeFilters.SuspendLayout()
        CType(Me.IncludeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab
        '
        Me.Tab.Controls.Add(Me.Tab1)
        Me.Tab.Controls.Add(Me.Tab2)
        Me.Tab.Controls.Add(Me.Tab3)
        Me.Tab.Location = New System.Drawing.Point(2, 2)
        Me.Tab.Name = "Tab"
        Me.Tab.SelectedIndex = 0
        Me.Tab.Size = New System.Drawing.Size(789, 632)
        Me.Tab.TabIndex = 0
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.NameDescription)
        Me.Tab1.Controls.Add(Me.JobCompression)
        Me.Tab1.Controls.Add(Me.SourcesDestinations)
        Me.Tab1.Controls.Add(Me.JobGenericOptions)
        Me.Tab1.Controls.Add(Me.JobType)
        Me.Tab1.Location = New System.Drawing.Point(4, 22)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab1.Size = New System.Drawing.Size(781, 606)
        Me.Tab1.TabIndex = 2
        Me.Tab1.Text = "Basic parameters"
        Me.Tab1.UseVisualStyleBackColor = True
        '
        'NameDescription
        '
        Me.NameDescription.Controls.Add(Me.JobDescription)
        Me.NameDescription.Controls.Add(Me.Label2)
        Me.NameDescription.Controls.Add(Me.JobName)
        Me.NameDescription.Controls.Add(Me.Label1)
        Me.NameDescription.Location = New System.Drawing.Point(8, 7)
        Me.NameDescription.Name = "NameDescription"
        Me.NameDescription.Size = New System.Drawing.Size(768, 44)
        Me.NameDescription.TabIndex = 4
        Me.NameDescription.TabStop = False
        Me.NameDescription.Text = "Properties"
        '
        'JobDescription
        '
        Me.JobDescription.Location = New System.Drawing.Point(87, 17)
        Me.JobDescription.Name = "JobDescription"
        Me.JobDescription.Size = New System.Drawing.Size(420, 20)
        Me.JobDescription.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description"
        '
        'JobName
        '
        Me.JobName.Enabled = False
        Me.JobName.Location = New System.Drawing.Point(599, 17)
        Me.JobName.Name = "JobName"
        Me.JobName.Size = New System.Drawing.Size(163, 20)
        Me.JobName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(540, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Job ID"
        '
        'JobCompression
        '
        Me.JobCompression.Controls.Add(Me.CompressEachFile)
        Me.JobCompression.Controls.Add(Me.CompressDirectory)
        Me.JobCompression.Controls.Add(Me.CompressSingleFile)
        Me.JobCompression.Controls.Add(Me.JobFileCompression)
        Me.JobCompression.Location = New System.Drawing.Point(7, 510)
        Me.JobCompression.Name = "JobCompression"
        Me.JobCompression.Size = New System.Drawing.Size(768, 75)
        Me.JobCompression.TabIndex = 3
        Me.JobCompression.TabStop = False
        Me.JobCompression.Text = "Compress"
        '
        'CompressEachFile
        '
        Me.CompressEachFile.AutoSize = True
        Me.CompressEachFile.Location = New System.Drawing.Point(530, 44)
        Me.CompressEachFile.Name = "CompressEachFile"
        Me.CompressEachFile.Size = New System.Drawing.Size(233, 17)
        Me.CompressEachFile.TabIndex = 3
        Me.CompressEachFile.TabStop = True
        Me.CompressEachFile.Text = "One compressed file for each destination file"
        Me.CompressEachFile.UseVisualStyleBackColor = True
        '
        'CompressDirectory
        '
        Me.CompressDirectory.AutoSize = True
        Me.CompressDirectory.Location = New System.Drawing.Point(279, 44)
        Me.CompressDirectory.Name = "CompressDirectory"
        Me.CompressDirectory.Size = New System.Drawing.Size(245, 17)
        Me.CompressDirectory.TabIndex = 2
        Me.CompressDirectory.TabStop = True
        Me.CompressDirectory.Text = "One compressed file for each directory content"
        Me.CompressDirectory.UseVisualStyleBackColor = True
        '
        'CompressSingleFile
        '
        Me.CompressSingleFile.AutoSize = True
        Me.CompressSingleFile.Checked = True
        Me.CompressSingleFile.Location = New System.Drawing.Point(35, 44)
        Me.CompressSingleFile.Name = "CompressSingleFile"
        Me.CompressSingleFile.Size = New System.Drawing.Size(238, 17)
        Me.CompressSingleFile.TabIndex = 1
        Me.CompressSingleFile.TabStop = True
        Me.CompressSingleFile.Text = "All destination files to a single compressed file"
        Me.CompressSingleFile.UseVisualStyleBackColor = True
        '
        'JobFileCompression
        '
        Me.JobFileCompression.AutoSize = True
        Me.JobFileCompression.Location = New System.Drawing.Point(16, 20)
        Me.JobFileCompression.Name = "JobFileCompression"
        Me.JobFileCompression.Size = New System.Drawing.Size(147, 17)
        Me.JobFileCompression.TabIndex = 0
        Me.JobFileCompression.Text = "Compress destination files"
        Me.JobFileCompression.UseVisualStyleBackColor = True
        '
        'SourcesDestinations
        '
        Me.SourcesDestinations.Controls.Add(Me.ExcludeFolders)
        Me.SourcesDestinations.Controls.Add(Me.AddRow)
        Me.SourcesDestinations.Controls.Add(Me.RemoveRow)
        Me.SourcesDestinations.Controls.Add(Me.SourcesGrid)
        Me.SourcesDestinations.Location = New System.Drawing.Point(8, 183)
        Me.SourcesDestinations.Name = "SourcesDestinations"
        Me.SourcesDestinations.Size = New System.Drawing.Size(768, 265)
        Me.SourcesDestinations.TabIndex = 2
        Me.SourcesDestinations.TabStop = False
        Me.SourcesDestinations.Text = "Sources / Destinations"
        '
        'ExcludeFolders
        '
        Me.ExcludeFolders.Location = New System.Drawing.Point(571, 19)
        Me.ExcludeFolders.Name = "ExcludeFolders"
        Me.ExcludeFolders.Size = New System.Drawing.Size(191, 23)
        Me.ExcludeFolders.TabIndex = 3
        Me.ExcludeFolders.Text = "Exclude folders from selected source"
        Me.ExcludeFolders.UseVisualStyleBackColor = True
        '
        'AddRow
        '
        Me.AddRow.Location = New System.Drawing.Point(6, 19)
        Me.AddRow.Name = "AddRow"
        Me.AddRow.Size = New System.Drawing.Size(184, 23)
        Me.AddRow.TabIndex = 2
        Me.AddRow.Text = "Add Source/Destination"
        Me.AddRow.UseVisualStyleBackColor = True
        '
        'RemoveRow
        '
        Me.RemoveRow.ForeColor = System.Drawing.Color.Red
        Me.RemoveRow.Location = New System.Drawing.Point(283, 19)
        Me.RemoveRow.Name = "RemoveRow"
        Me.RemoveRow.Size = New System.Drawing.Size(203, 23)
        Me.RemoveRow.TabIndex = 1
        Me.RemoveRow.Text = "Remove selected Source/Destination"
        Me.RemoveRow.UseVisualStyleBackColor = True
        '
        'SourcesGrid
        '
        Me.SourcesGrid.AllowUserToDeleteRows = False
        Me.SourcesGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SourcesGrid.BackgroundColor = System.Drawing.Color.White
        Me.SourcesGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SourcesGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Source, Me.Destination})
        Me.SourcesGrid.Location = New System.Drawing.Point(6, 48)
        Me.SourcesGrid.Name = "SourcesGrid"
        Me.SourcesGrid.ReadOnly = True
        Me.SourcesGrid.RowHeadersVisible = False
        Me.SourcesGrid.Size = New System.Drawing.Size(756, 206)
        Me.SourcesGrid.TabIndex = 0
        '
        'Source
        '
        Me.Source.FillWeight = 30.0!
        Me.Source.HeaderText = "Source"
        Me.Source.Name = "Source"
        Me.Source.ReadOnly = True
        '
        'Destination
        '
        Me.Destination.FillWeight = 30.0!
        Me.Destination.HeaderText = "Destination"
        Me.Destination.Name = "Destination"
        Me.Destination.ReadOnly = True
        '
        'JobGenericOptions
        '
        Me.JobGenericOptions.Controls.Add(Me.VerifyCopy)
        Me.JobGenericOptions.Controls.Add(Me.StopOnErrors)
        Me.JobGenericOptions.Controls.Add(Me.IncludeHiddenFiles)
        Me.JobGenericOptions.Controls.Add(Me.IncludeSubfolders)
        Me.JobGenericOptions.Location = New System.Drawing.Point(7, 454)
        Me.JobGenericOptions.Name = "JobGenericOptions"
        Me.JobGenericOptions.Size = New System.Drawing.Size(768, 47)
        Me.JobGenericOptions.TabIndex = 1
        Me.JobGenericOptions.TabStop = False
        Me.JobGenericOptions.Text = "Options"
        '
        'VerifyCopy
        '
        Me.VerifyCopy.AutoSize = True
        Me.VerifyCopy.Location = New System.Drawing.Point(355, 20)
        Me.VerifyCopy.Name = "VerifyCopy"
        Me.VerifyCopy.Size = New System.Drawing.Size(87, 17)
        Me.VerifyCopy.TabIndex = 3
        Me.VerifyCopy.Text = "Verify Copies"
        Me.VerifyCopy.UseVisualStyleBackColor = True
        '
        'StopOnErrors
        '
        Me.StopOnErrors.AutoSize = True
        Me.StopOnErrors.Location = New System.Drawing.Point(257, 20)
        Me.StopOnErrors.Name = "StopOnErrors"
        Me.StopOnErrors.Size = New System.Drawing.Size(92, 17)
        Me.StopOnErrors.TabIndex = 2
        Me.StopOnErrors.Text = "Stop on errors"
        Me.StopOnErrors.UseVisualStyleBackColor = True
        '
        'IncludeHiddenFiles
        '
        Me.IncludeHiddenFiles.AutoSize = True
        Me.IncludeHiddenFiles.Location = New System.Drawing.Point(134, 20)
        Me.IncludeHiddenFiles.Name = "IncludeHiddenFiles"
        Me.IncludeHiddenFiles.Size = New System.Drawing.Size(117, 17)
        Me.IncludeHiddenFiles.TabIndex = 1
        Me.IncludeHiddenFiles.Text = "Include hidden files"
        Me.IncludeHiddenFiles.UseVisualStyleBackColor = True
        '
        'IncludeSubfolders
        '
        Me.IncludeSubfolders.AutoSize = True
        Me.IncludeSubfolders.Location = New System.Drawing.Point(16, 20)
        Me.IncludeSubfolders.Name = "IncludeSubfolders"
        Me.IncludeSubfolders.Size = New System.Drawing.Size(112, 17)
        Me.IncludeSubfolders.TabIndex = 0
        Me.IncludeSubfolders.Text = "Include subfolders"
        Me.IncludeSubfolders.UseVisualStyleBackColor = True
        '
        'JobType
        '
        Me.JobType.Controls.Add(Me.CreateDateFolder)
        Me.JobType.Controls.Add(Me.BackupModifiedFiles)
        Me.JobType.Controls.Add(Me.SyncRemoveMissingFiles)
        Me.JobType.Controls.Add(Me.Backup)
        Me.JobType.Controls.Add(Me.Synchronize)
        Me.JobType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JobType.Location = New System.Drawing.Point(8, 57)
        Me.JobType.Name = "JobType"
        Me.JobType.Size = New System.Drawing.Size(768, 120)
        Me.JobType.TabIndex = 0
        Me.JobType.TabStop = False
        Me.JobType.Text = "Job Type"
        '
        'CreateDateFolder
        '
        Me.CreateDateFolder.AutoSize = True
        Me.CreateDateFolder.Location = New System.Drawing.Point(189, 88)
        Me.CreateDateFolder.Name = "CreateDateFolder"
        Me.CreateDateFolder.Size = New System.Drawing.Size(311, 17)
        Me.CreateDateFolder.TabIndex = 4
        Me.CreateDateFolder.Text = "Create folder with job execution date inside destination folder"
        Me.CreateDateFolder.UseVisualStyleBackColor = True
        '
        'BackupModifiedFiles
        '
        Me.BackupModifiedFiles.AutoSize = True
        Me.BackupModifiedFiles.Location = New System.Drawing.Point(35, 88)
        Me.BackupModifiedFiles.Name = "BackupModifiedFiles"
        Me.BackupModifiedFiles.Size = New System.Drawing.Size(148, 17)
        Me.BackupModifiedFiles.TabIndex = 4
        Me.BackupModifiedFiles.Text = "Backup only modified files"
        Me.BackupModifiedFiles.UseVisualStyleBackColor = True
        '
        'SyncRemoveMissingFiles
        '
        Me.SyncRemoveMissingFiles.AutoSize = True
        Me.SyncRemoveMissingFiles.Location = New System.Drawing.Point(35, 42)
        Me.SyncRemoveMissingFiles.Name = "SyncRemoveMissingFiles"
        Me.SyncRemoveMissingFiles.Size = New System.Drawing.Size(226, 17)
        Me.SyncRemoveMissingFiles.TabIndex = 3
        Me.SyncRemoveMissingFiles.Text = "Delete destination files if missing in source "
        Me.SyncRemoveMissingFiles.UseVisualStyleBackColor = True
        Me.SyncRemoveMissingFiles.Visible = False
        '
        'Backup
        '
        Me.Backup.AutoSize = True
        Me.Backup.Location = New System.Drawing.Point(16, 65)
        Me.Backup.Name = "Backup"
        Me.Backup.Size = New System.Drawing.Size(174, 17)
        Me.Backup.TabIndex = 1
        Me.Backup.Text = "Backup Sources > Destinations"
        Me.Backup.UseVisualStyleBackColor = True
        '
        'Synchronize
        '
        Me.Synchronize.AutoSize = True
        Me.Synchronize.Checked = True
        Me.Synchronize.Location = New System.Drawing.Point(16, 19)
        Me.Synchronize.Name = "Synchronize"
        Me.Synchronize.Size = New System.Drawing.Size(195, 17)
        Me.Synchronize.TabIndex = 0
        Me.Synchronize.TabStop = True
        Me.Synchronize.Text = "Synchronize Sources > Destinations"
        Me.Synchronize.UseVisualStyleBackColor = True
        '
        'Tab2
        '
        Me.Tab2.Controls.Add(Me.ExcludeFilters)
        Me.Tab2.Controls.Add(Me.IncludeFilters)
        Me.Tab2.Location = New System.Drawing.Point(4, 22)
        Me.Tab2.Name = "Tab2"
        Me.Tab2.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab2.Size = New System.Drawing.Size(781, 606)
        Me.Tab2.TabIndex = 3
        Me.Tab2.Text = "Files Inclusions / Exclusions"
        Me.Tab2.UseVisualStyleBackColor = True
        '
        'ExcludeFilters
        '
        Me.ExcludeFilters.Controls.Add(Me.RemoveExclude)
        Me.ExcludeFilters.Controls.Add(Me.AddExclude)
        Me.ExcludeFilters.Controls.Add(Me.ExcludeList)
        Me.ExcludeFilters.Location = New System.Drawing.Point(3, 255)
        Me.ExcludeFilters.Name = "ExcludeFilters"
        Me.ExcludeFilters.Size = New System.Drawing.Size(774, 233)
        Me.ExcludeFilters.TabIndex = 1
        Me.ExcludeFilters.TabStop = False
        Me.ExcludeFilters.Text = "Exclusions"
        '
        'RemoveExclude
        '
        Me.RemoveExclude.Location = New System.Drawing.Point(339, 19)
        Me.RemoveExclude.Name = "RemoveExclude"
        Me.RemoveExclude.Size = New System.Drawing.Size(98, 23)
        Me.RemoveExclude.TabIndex = 4
        Me.RemoveExclude.Text = "Remove filter"
        Me.RemoveExclude.UseVisualStyleBackColor = True
        '
        'AddExclude
        '
        Me.AddExclude.Location = New System.Drawing.Point(7, 19)
        Me.AddExclude.Name = "AddExclude"
        Me.AddExclude.Size = New System.Drawing.Size(98, 23)
        Me.AddExclude.TabIndex = 2
        Me.AddExclude.Text = "Add  filter"
        Me.AddExclude.UseVisualStyleBackColor = True
        '
        'ExcludeList
        '
        Me.ExcludeList.AllowUserToDeleteRows = False
        Me.ExcludeList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ExcludeList.BackgroundColor = System.Drawing.Color.White
        Me.ExcludeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExcludeList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        Me.ExcludeList.Location = New System.Drawing.Point(4, 48)
        Me.ExcludeList.Name = "ExcludeList"
        Me.ExcludeList.ReadOnly = True
        Me.ExcludeList.RowHeadersVisible = False
        Me.ExcludeList.Size = New System.Drawing.Size(768, 183)
        Me.ExcludeList.TabIndex = 1
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.FillWeight = 30.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Exclude"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'IncludeFilters
        '
        Me.IncludeFilters.Controls.Add(Me.RemoveInclude)
        Me.IncludeFilters.Controls.Add(Me.AddInclude)
        Me.IncludeFilters.Controls.Add(Me.IncludeList)
        Me.IncludeFilters.Location = New System.Drawing.Point(4, 4)
        Me.IncludeFilters.Name = "IncludeFilters"
        Me.IncludeFilters.Size = New System.Drawing.Size(774, 245)
        Me.IncludeFilters.TabIndex = 0
        Me.IncludeFilters.TabStop = False
        Me.IncludeFilters.Text = "Inclusions"
        '
        'RemoveInclude
        '
        Me.RemoveInclude.Location = New System.Drawing.Point(338, 19)
        Me.RemoveInclude.Name = "RemoveInclude"
        Me.RemoveInclude.Size = New System.Drawing.Size(98, 23)
        Me.RemoveInclude.TabIndex = 3
        Me.RemoveInclude.Text = "Remove filter"
        Me.RemoveInclude.UseVisualStyleBackColor = True
        '
        'AddInclude
        '
        Me.AddInclude.Location = New System.Drawing.Point(6, 19)
        Me.AddInclude.Name = "AddInclude"
        Me.AddInclude.Size = New System.Drawing.Size(98, 23)
        Me.AddInclude.TabIndex = 2
        Me.AddInclude.Text = "Add filter"
        Me.AddInclude.UseVisualStyleBackColor = True
        '
        'IncludeList
        '
        Me.IncludeList.AllowUserToDeleteRows = False
        Me.IncludeList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.IncludeList.BackgroundColor = System.Drawing.Color.White
        Me.IncludeList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.IncludeList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.IncludeList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.IncludeList.Location = New System.Drawing.Point(3, 48)
        Me.IncludeList.Name = "IncludeList"
        Me.IncludeList.ReadOnly = True
        Me.IncludeList.RowHeadersVisible = False
        Me.IncludeList.Size = New System.Drawing.Size(768, 194)
        Me.IncludeList.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 30.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Include"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'Tab3
        '
        Me.Tab3.Controls.Add(Me.GroupBox1)
        Me.Tab3.Controls.Add(Me.ShadowCopyEnabled)
        Me.Tab3.Location = New System.Drawing.Point(4, 22)
        Me.Tab3.Name = "Tab3"
        Me.Tab3.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab3.Size = New System.Drawing.Size(781, 606)
        Me.Tab3.TabIndex = 4
        Me.Tab3.Text = "Advanced Options"
        Me.Tab3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChecksumCheck)
        Me.GroupBox1.Controls.Add(Me.DateModifyCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(749, 53)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modified file check method"
        Me.GroupBox1.Visible = False
        '
        'ChecksumCheck
        '
        Me.ChecksumCheck.AutoSize = True
        Me.ChecksumCheck.Location = New System.Drawing.Point(160, 20)
        Me.ChecksumCheck.Name = "ChecksumCheck"
        Me.ChecksumCheck.Size = New System.Drawing.Size(75, 17)
        Me.ChecksumCheck.TabIndex = 1
        Me.ChecksumCheck.TabStop = True
        Me.ChecksumCheck.Text = "Checksum"
        Me.ChecksumCheck.UseVisualStyleBackColor = True
        '
        'DateModifyCheck
        '
        Me.DateModifyCheck.AutoSize = True
        Me.DateModifyCheck.Location = New System.Drawing.Point(19, 20)
        Me.DateModifyCheck.Name = "DateModifyCheck"
        Me.DateModifyCheck.Size = New System.Drawing.Size(124, 17)
        Me.DateModifyCheck.TabIndex = 0
        Me.DateModifyCheck.TabStop = True
        Me.DateModifyCheck.Text = "Last write Date/Time"
        Me.DateModifyCheck.UseVisualStyleBackColor = True
        '
        'ShadowCopyEnabled
        '
        Me.ShadowCopyEnabled.AutoSize = True
        Me.ShadowCopyEnabled.Location = New System.Drawing.Point(16, 18)
        Me.ShadowCopyEnabled.Name = "ShadowCopyEnabled"
        Me.ShadowCopyEnabled.Size = New System.Drawing.Size(360, 17)
        Me.ShadowCopyEnabled.TabIndex = 0
        Me.ShadowCopyEnabled.Text = "Use Shadow Copy to copy locked files (requires Shadow Copy service)"
        Me.ShadowCopyEnabled.UseVisualStyleBackColor = True
        '
        'SaveJob
        '
        Me.SaveJob.Location = New System.Drawing.Point(716, 640)
        Me.SaveJob.Name = "SaveJob"
        Me.SaveJob.Size = New System.Drawing.Size(75, 23)
        Me.SaveJob.TabIndex = 1
        Me.SaveJob.Text = "Save Job"
        Me.SaveJob.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(2, 640)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Job
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.ClientSize = New System.Drawing.Size(794, 666)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.SaveJob)
        Me.Controls.Add(Me.Tab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IsMdiContainer = True
        Me.Name = "Job"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job "
        Me.Tab.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me.NameDescription.ResumeLayout(False)
        Me.NameDescription.PerformLayout()
        Me.JobCompression.ResumeLayout(False)
        Me.JobCompression.PerformLayout()
        Me.SourcesDestinations.ResumeLayout(False)
        CType(Me.SourcesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JobGenericOptions.ResumeLayout(False)
        Me.JobGenericOptions.PerformLayout()
        Me.JobType.ResumeLayout(False)
        Me.JobType.PerformLayout()
        Me.Tab2.ResumeLayout(False)
        Me.ExcludeFilters.ResumeLayout(False)
        CType(Me.ExcludeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IncludeFilters.ResumeLayout(False)
        CType(Me.IncludeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab3.ResumeLayout(False)
        Me.Tab3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tab As System.Windows.Forms.TabControl
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2 As System.Windows.Forms.TabPage
    Friend WithEvents Tab3 As System.Windows.Forms.TabPage
    Friend WithEvents SaveJob As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents JobType As System.Windows.Forms.GroupBox
    Friend WithEvents Backup As System.Windows.Forms.RadioButton
    Friend WithEvents Synchronize As System.Windows.Forms.RadioButton
    Friend WithEvents SyncRemoveMissingFiles As System.Windows.Forms.CheckBox
    Friend WithEvents JobGenericOptions As System.Windows.Forms.GroupBox
    Friend WithEvents StopOnErrors As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeHiddenFiles As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents SourcesDestinations As System.Windows.Forms.GroupBox
    Friend WithEvents SourcesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents AddRow As System.Windows.Forms.Button
    Friend WithEvents RemoveRow As System.Windows.Forms.Button
    Friend WithEvents Source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Destination As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JobCompression As System.Windows.Forms.GroupBox
    Friend WithEvents CompressEachFile As System.Windows.Forms.RadioButton
    Friend WithEvents CompressDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents CompressSingleFile As System.Windows.Forms.RadioButton
    Friend WithEvents JobFileCompression As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeFilters As System.Windows.Forms.GroupBox
    Friend WithEvents IncludeList As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExcludeFilters As System.Windows.Forms.GroupBox
    Friend WithEvents AddExclude As System.Windows.Forms.Button
    Friend WithEvents ExcludeList As System.Windows.Forms.DataGridView
    Friend WithEvents AddInclude As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VerifyCopy As System.Windows.Forms.CheckBox
    Friend WithEvents ShadowCopyEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents NameDescription As System.Windows.Forms.GroupBox
    Friend WithEvents JobDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents JobName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CreateDateFolder As System.Windows.Forms.CheckBox
    Friend WithEvents BackupModifiedFiles As System.Windows.Forms.CheckBox
    Friend WithEvents ExcludeFolders As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DateModifyCheck As System.Windows.Forms.RadioButton
    Friend WithEvents ChecksumCheck As System.Windows.Forms.RadioButton
    Friend WithEvents RemoveExclude As System.Windows.Forms.Button
    Friend WithEvents RemoveInclude As System.Windows.Forms.Button
End Class
