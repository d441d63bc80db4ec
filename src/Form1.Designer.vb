<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetFilesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParallelDriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetFollowerFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ByTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LockoutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarningsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerCycleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaveformDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowRuntimeGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TESTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TESTHTTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HighlightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchThisEventCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFollowerLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cboEventFiles = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnExportData1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnExportData2 = New System.Windows.Forms.Button()
        Me.btnViewWaves = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblWavePath = New System.Windows.Forms.Label()
        Me.lblLineNum = New System.Windows.Forms.Label()
        Me.CheckFreq = New System.Windows.Forms.CheckBox()
        Me.CheckIbus = New System.Windows.Forms.CheckBox()
        Me.CheckIa = New System.Windows.Forms.CheckBox()
        Me.CheckVbus = New System.Windows.Forms.CheckBox()
        Me.CheckVa = New System.Windows.Forms.CheckBox()
        Me.ChartPreview = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lvEvents = New EventViewer.EventListView()
        Me.SearchRuntimeEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ChartPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectToolStripMenuItem, Me.SearchToolStripMenuItem, Me.OverviewToolStripMenuItem, Me.HelpToolStripMenuItem, Me.TESTToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(959, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenProjectToolStripMenuItem, Me.NewProjectToolStripMenuItem, Me.ToolStripSeparator1, Me.GetFilesToolStripMenuItem1, Me.OpenDirectoryToolStripMenuItem, Me.ParallelDriveToolStripMenuItem, Me.ZipToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.ProjectToolStripMenuItem.Text = "&Project"
        '
        'OpenProjectToolStripMenuItem
        '
        Me.OpenProjectToolStripMenuItem.Name = "OpenProjectToolStripMenuItem"
        Me.OpenProjectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenProjectToolStripMenuItem.Text = "&Open Project..."
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewProjectToolStripMenuItem.Text = "&New Project..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'GetFilesToolStripMenuItem1
        '
        Me.GetFilesToolStripMenuItem1.Name = "GetFilesToolStripMenuItem1"
        Me.GetFilesToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.GetFilesToolStripMenuItem1.Text = "&Get Files..."
        '
        'OpenDirectoryToolStripMenuItem
        '
        Me.OpenDirectoryToolStripMenuItem.Name = "OpenDirectoryToolStripMenuItem"
        Me.OpenDirectoryToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenDirectoryToolStripMenuItem.Text = "&View Directory"
        '
        'ParallelDriveToolStripMenuItem
        '
        Me.ParallelDriveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetFollowerFilesToolStripMenuItem, Me.ToolStripSeparator2})
        Me.ParallelDriveToolStripMenuItem.Name = "ParallelDriveToolStripMenuItem"
        Me.ParallelDriveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ParallelDriveToolStripMenuItem.Text = "&Parallel Drive"
        '
        'GetFollowerFilesToolStripMenuItem
        '
        Me.GetFollowerFilesToolStripMenuItem.Name = "GetFollowerFilesToolStripMenuItem"
        Me.GetFollowerFilesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.GetFollowerFilesToolStripMenuItem.Text = "&Get Follower Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(163, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'ZipToolStripMenuItem
        '
        Me.ZipToolStripMenuItem.Name = "ZipToolStripMenuItem"
        Me.ZipToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ZipToolStripMenuItem.Text = "&Zip Files"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomToolStripMenuItem, Me.ToolStripSeparator3, Me.ByTypeToolStripMenuItem, Me.ToolStripSeparator4, Me.ParametersToolStripMenuItem, Me.PowerCycleToolStripMenuItem, Me.StartStopToolStripMenuItem, Me.CellsToolStripMenuItem, Me.WaveformDataToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'CustomToolStripMenuItem
        '
        Me.CustomToolStripMenuItem.Name = "CustomToolStripMenuItem"
        Me.CustomToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.CustomToolStripMenuItem.Text = "C&ustom..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(153, 6)
        '
        'ByTypeToolStripMenuItem
        '
        Me.ByTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FaultsToolStripMenuItem, Me.LockoutsToolStripMenuItem, Me.WarningsToolStripMenuItem, Me.LimitsToolStripMenuItem})
        Me.ByTypeToolStripMenuItem.Name = "ByTypeToolStripMenuItem"
        Me.ByTypeToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ByTypeToolStripMenuItem.Text = "By &Type"
        '
        'FaultsToolStripMenuItem
        '
        Me.FaultsToolStripMenuItem.Name = "FaultsToolStripMenuItem"
        Me.FaultsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.FaultsToolStripMenuItem.Text = "&Faults"
        '
        'LockoutsToolStripMenuItem
        '
        Me.LockoutsToolStripMenuItem.Name = "LockoutsToolStripMenuItem"
        Me.LockoutsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.LockoutsToolStripMenuItem.Text = "&Lockouts"
        '
        'WarningsToolStripMenuItem
        '
        Me.WarningsToolStripMenuItem.Name = "WarningsToolStripMenuItem"
        Me.WarningsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.WarningsToolStripMenuItem.Text = "&Warnings"
        '
        'LimitsToolStripMenuItem
        '
        Me.LimitsToolStripMenuItem.Name = "LimitsToolStripMenuItem"
        Me.LimitsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.LimitsToolStripMenuItem.Text = "L&imits"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(153, 6)
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ParametersToolStripMenuItem.Text = "&Parameters"
        '
        'PowerCycleToolStripMenuItem
        '
        Me.PowerCycleToolStripMenuItem.Name = "PowerCycleToolStripMenuItem"
        Me.PowerCycleToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.PowerCycleToolStripMenuItem.Text = "P&ower Cycle"
        '
        'StartStopToolStripMenuItem
        '
        Me.StartStopToolStripMenuItem.Name = "StartStopToolStripMenuItem"
        Me.StartStopToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.StartStopToolStripMenuItem.Text = "&Start/Stop"
        '
        'CellsToolStripMenuItem
        '
        Me.CellsToolStripMenuItem.Name = "CellsToolStripMenuItem"
        Me.CellsToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.CellsToolStripMenuItem.Text = "&Cell Faults"
        '
        'WaveformDataToolStripMenuItem
        '
        Me.WaveformDataToolStripMenuItem.Name = "WaveformDataToolStripMenuItem"
        Me.WaveformDataToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.WaveformDataToolStripMenuItem.Text = "&Waveform Data"
        '
        'OverviewToolStripMenuItem
        '
        Me.OverviewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowRuntimeGraphToolStripMenuItem})
        Me.OverviewToolStripMenuItem.Name = "OverviewToolStripMenuItem"
        Me.OverviewToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.OverviewToolStripMenuItem.Text = "&Overview"
        '
        'ShowRuntimeGraphToolStripMenuItem
        '
        Me.ShowRuntimeGraphToolStripMenuItem.Name = "ShowRuntimeGraphToolStripMenuItem"
        Me.ShowRuntimeGraphToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowRuntimeGraphToolStripMenuItem.Text = "Runtime &Graph"
        '
        'TESTToolStripMenuItem
        '
        Me.TESTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TESTHTTPToolStripMenuItem, Me.DuplicateFormToolStripMenuItem, Me.SearchAllToolStripMenuItem, Me.SearchRuntimeEventsToolStripMenuItem})
        Me.TESTToolStripMenuItem.Name = "TESTToolStripMenuItem"
        Me.TESTToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.TESTToolStripMenuItem.Text = "&TEST"
        Me.TESTToolStripMenuItem.Visible = False
        '
        'TESTHTTPToolStripMenuItem
        '
        Me.TESTHTTPToolStripMenuItem.Name = "TESTHTTPToolStripMenuItem"
        Me.TESTHTTPToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.TESTHTTPToolStripMenuItem.Text = "&Show Test Form"
        '
        'DuplicateFormToolStripMenuItem
        '
        Me.DuplicateFormToolStripMenuItem.Name = "DuplicateFormToolStripMenuItem"
        Me.DuplicateFormToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.DuplicateFormToolStripMenuItem.Text = "Duplicate Form"
        Me.DuplicateFormToolStripMenuItem.Visible = False
        '
        'SearchAllToolStripMenuItem
        '
        Me.SearchAllToolStripMenuItem.Name = "SearchAllToolStripMenuItem"
        Me.SearchAllToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SearchAllToolStripMenuItem.Text = "Search All"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 27)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lvEvents)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cboEventFiles)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(953, 508)
        Me.SplitContainer2.SplitterDistance = 643
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Event Log:"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HighlightToolStripMenuItem, Me.SearchThisEventCodeToolStripMenuItem, Me.ViewFollowerLogToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(198, 70)
        '
        'HighlightToolStripMenuItem
        '
        Me.HighlightToolStripMenuItem.Name = "HighlightToolStripMenuItem"
        Me.HighlightToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.HighlightToolStripMenuItem.Text = "&Highlight"
        '
        'SearchThisEventCodeToolStripMenuItem
        '
        Me.SearchThisEventCodeToolStripMenuItem.Name = "SearchThisEventCodeToolStripMenuItem"
        Me.SearchThisEventCodeToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.SearchThisEventCodeToolStripMenuItem.Text = "&Search This Event Code"
        '
        'ViewFollowerLogToolStripMenuItem
        '
        Me.ViewFollowerLogToolStripMenuItem.Name = "ViewFollowerLogToolStripMenuItem"
        Me.ViewFollowerLogToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ViewFollowerLogToolStripMenuItem.Text = "&View Follower Log"
        '
        'cboEventFiles
        '
        Me.cboEventFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEventFiles.FormattingEnabled = True
        Me.cboEventFiles.Location = New System.Drawing.Point(76, 2)
        Me.cboEventFiles.Name = "cboEventFiles"
        Me.cboEventFiles.Size = New System.Drawing.Size(127, 21)
        Me.cboEventFiles.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnExportData1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnExportData2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnViewWaves)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWavePath)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblLineNum)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckFreq)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartPreview)
        Me.SplitContainer1.Size = New System.Drawing.Size(307, 508)
        Me.SplitContainer1.SplitterDistance = 251
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 7
        '
        'btnExportData1
        '
        Me.btnExportData1.Location = New System.Drawing.Point(257, 2)
        Me.btnExportData1.Name = "btnExportData1"
        Me.btnExportData1.Size = New System.Drawing.Size(45, 21)
        Me.btnExportData1.TabIndex = 19
        Me.btnExportData1.Text = "Export"
        Me.btnExportData1.UseVisualStyleBackColor = True
        Me.btnExportData1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Event Data 1:"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 25)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(243, 159)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.WordWrap = False
        '
        'btnExportData2
        '
        Me.btnExportData2.Location = New System.Drawing.Point(257, 2)
        Me.btnExportData2.Name = "btnExportData2"
        Me.btnExportData2.Size = New System.Drawing.Size(45, 21)
        Me.btnExportData2.TabIndex = 18
        Me.btnExportData2.Text = "Export"
        Me.btnExportData2.UseVisualStyleBackColor = True
        Me.btnExportData2.Visible = False
        '
        'btnViewWaves
        '
        Me.btnViewWaves.Location = New System.Drawing.Point(2, 2)
        Me.btnViewWaves.Name = "btnViewWaves"
        Me.btnViewWaves.Size = New System.Drawing.Size(74, 48)
        Me.btnViewWaves.TabIndex = 6
        Me.btnViewWaves.Text = "View Full" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveforms"
        Me.btnViewWaves.UseVisualStyleBackColor = True
        Me.btnViewWaves.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Event Data 2:"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TextBox2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(3, 23)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.Size = New System.Drawing.Size(106, 117)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.WordWrap = False
        '
        'lblWavePath
        '
        Me.lblWavePath.AutoSize = True
        Me.lblWavePath.Location = New System.Drawing.Point(7, 78)
        Me.lblWavePath.Name = "lblWavePath"
        Me.lblWavePath.Size = New System.Drawing.Size(10, 13)
        Me.lblWavePath.TabIndex = 7
        Me.lblWavePath.Text = "-"
        Me.lblWavePath.Visible = False
        '
        'lblLineNum
        '
        Me.lblLineNum.AutoSize = True
        Me.lblLineNum.Location = New System.Drawing.Point(267, 216)
        Me.lblLineNum.Name = "lblLineNum"
        Me.lblLineNum.Size = New System.Drawing.Size(10, 13)
        Me.lblLineNum.TabIndex = 17
        Me.lblLineNum.Text = "-"
        Me.lblLineNum.Visible = False
        '
        'CheckFreq
        '
        Me.CheckFreq.AutoSize = True
        Me.CheckFreq.Checked = True
        Me.CheckFreq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFreq.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFreq.Location = New System.Drawing.Point(125, 35)
        Me.CheckFreq.Name = "CheckFreq"
        Me.CheckFreq.Size = New System.Drawing.Size(74, 16)
        Me.CheckFreq.TabIndex = 16
        Me.CheckFreq.Text = "Frequency"
        Me.CheckFreq.UseVisualStyleBackColor = True
        Me.CheckFreq.Visible = False
        '
        'CheckIbus
        '
        Me.CheckIbus.AutoSize = True
        Me.CheckIbus.Checked = True
        Me.CheckIbus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckIbus.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckIbus.Location = New System.Drawing.Point(169, 19)
        Me.CheckIbus.Name = "CheckIbus"
        Me.CheckIbus.Size = New System.Drawing.Size(81, 16)
        Me.CheckIbus.TabIndex = 15
        Me.CheckIbus.Text = "Bus Current"
        Me.CheckIbus.UseVisualStyleBackColor = True
        Me.CheckIbus.Visible = False
        '
        'CheckIa
        '
        Me.CheckIa.AutoSize = True
        Me.CheckIa.Checked = True
        Me.CheckIa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckIa.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckIa.Location = New System.Drawing.Point(169, 3)
        Me.CheckIa.Name = "CheckIa"
        Me.CheckIa.Size = New System.Drawing.Size(90, 16)
        Me.CheckIa.TabIndex = 12
        Me.CheckIa.Text = "Phase Current"
        Me.CheckIa.UseVisualStyleBackColor = True
        Me.CheckIa.Visible = False
        '
        'CheckVbus
        '
        Me.CheckVbus.AutoSize = True
        Me.CheckVbus.Checked = True
        Me.CheckVbus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckVbus.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckVbus.Location = New System.Drawing.Point(82, 19)
        Me.CheckVbus.Name = "CheckVbus"
        Me.CheckVbus.Size = New System.Drawing.Size(78, 16)
        Me.CheckVbus.TabIndex = 11
        Me.CheckVbus.Text = "Bus Voltage"
        Me.CheckVbus.UseVisualStyleBackColor = True
        Me.CheckVbus.Visible = False
        '
        'CheckVa
        '
        Me.CheckVa.AutoSize = True
        Me.CheckVa.Checked = True
        Me.CheckVa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckVa.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckVa.Location = New System.Drawing.Point(82, 3)
        Me.CheckVa.Name = "CheckVa"
        Me.CheckVa.Size = New System.Drawing.Size(87, 16)
        Me.CheckVa.TabIndex = 8
        Me.CheckVa.Text = "Phase Voltage"
        Me.CheckVa.UseVisualStyleBackColor = True
        Me.CheckVa.Visible = False
        '
        'ChartPreview
        '
        Me.ChartPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartPreview.BackColor = System.Drawing.SystemColors.ControlDark
        ChartArea3.AxisX.LabelStyle.Enabled = False
        ChartArea3.AxisX.MajorTickMark.Enabled = False
        ChartArea3.AxisY.LabelStyle.Enabled = False
        ChartArea3.AxisY.MajorTickMark.Enabled = False
        ChartArea3.AxisY.Title = "Volts"
        ChartArea3.Name = "ChartVolts"
        ChartArea4.AlignWithChartArea = "ChartVolts"
        ChartArea4.AxisX.LabelStyle.Enabled = False
        ChartArea4.AxisX.MajorTickMark.Enabled = False
        ChartArea4.AxisY.LabelStyle.Enabled = False
        ChartArea4.AxisY.MajorTickMark.Enabled = False
        ChartArea4.AxisY.Title = "Amps"
        ChartArea4.Name = "ChartAmps"
        Me.ChartPreview.ChartAreas.Add(ChartArea3)
        Me.ChartPreview.ChartAreas.Add(ChartArea4)
        Me.ChartPreview.Location = New System.Drawing.Point(3, 49)
        Me.ChartPreview.Name = "ChartPreview"
        Me.ChartPreview.Size = New System.Drawing.Size(130, 113)
        Me.ChartPreview.TabIndex = 5
        Me.ChartPreview.Text = "Chart1"
        Me.ChartPreview.Visible = False
        '
        'lvEvents
        '
        Me.lvEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvEvents.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lvEvents.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvEvents.FullRowSelect = True
        Me.lvEvents.GridLines = True
        Me.lvEvents.HideSelection = False
        Me.lvEvents.Location = New System.Drawing.Point(3, 25)
        Me.lvEvents.MultiSelect = False
        Me.lvEvents.Name = "lvEvents"
        Me.lvEvents.OwnerDraw = True
        Me.lvEvents.Size = New System.Drawing.Size(545, 380)
        Me.lvEvents.TabIndex = 2
        Me.lvEvents.UseCompatibleStateImageBehavior = False
        '
        'SearchRuntimeEventsToolStripMenuItem
        '
        Me.SearchRuntimeEventsToolStripMenuItem.Name = "SearchRuntimeEventsToolStripMenuItem"
        Me.SearchRuntimeEventsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SearchRuntimeEventsToolStripMenuItem.Text = "Search Runtime &Events (all)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(959, 538)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Beldanix Event Viewer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ChartPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents cboEventFiles As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetFilesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnViewWaves As System.Windows.Forms.Button
    Friend WithEvents lblWavePath As System.Windows.Forms.Label
    Friend WithEvents CheckFreq As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIbus As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIa As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVbus As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVa As System.Windows.Forms.CheckBox
    Friend WithEvents lblLineNum As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TESTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TESTHTTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicateFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParallelDriveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetFollowerFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ViewFollowerLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighlightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvEvents As EventListView
    Friend WithEvents SearchThisEventCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SearchAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartPreview As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LockoutsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerCycleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaveformDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportData1 As System.Windows.Forms.Button
    Friend WithEvents btnExportData2 As System.Windows.Forms.Button
    Friend WithEvents OverviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowRuntimeGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchRuntimeEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
