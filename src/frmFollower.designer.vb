<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFollower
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFollower))
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lvEvents = New EventViewer.EventListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HighlightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchThisEventCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cboEventFiles = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnViewWaves = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblWavePath = New System.Windows.Forms.Label()
        Me.CheckFreq = New System.Windows.Forms.CheckBox()
        Me.CheckIbus = New System.Windows.Forms.CheckBox()
        Me.CheckIa = New System.Windows.Forms.CheckBox()
        Me.CheckVbus = New System.Windows.Forms.CheckBox()
        Me.CheckVa = New System.Windows.Forms.CheckBox()
        Me.ChartPreview = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblLineNum = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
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
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Location = New System.Drawing.Point(4, 33)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SplitContainer2.Panel1.Controls.Add(Me.lvEvents)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cboEventFiles)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1271, 625)
        Me.SplitContainer2.SplitterDistance = 860
        Me.SplitContainer2.TabIndex = 9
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
        Me.lvEvents.Location = New System.Drawing.Point(4, 31)
        Me.lvEvents.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvEvents.MultiSelect = False
        Me.lvEvents.Name = "lvEvents"
        Me.lvEvents.OwnerDraw = True
        Me.lvEvents.Size = New System.Drawing.Size(729, 467)
        Me.lvEvents.TabIndex = 5
        Me.lvEvents.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HighlightToolStripMenuItem, Me.SearchThisEventCodeToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(198, 48)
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Event Log:"
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Location = New System.Drawing.Point(697, 6)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(158, 20)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "View source code info"
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'cboEventFiles
        '
        Me.cboEventFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEventFiles.FormattingEnabled = True
        Me.cboEventFiles.Location = New System.Drawing.Point(101, 2)
        Me.cboEventFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboEventFiles.Name = "cboEventFiles"
        Me.cboEventFiles.Size = New System.Drawing.Size(168, 24)
        Me.cboEventFiles.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnViewWaves)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWavePath)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckFreq)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartPreview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblLineNum)
        Me.SplitContainer1.Size = New System.Drawing.Size(407, 625)
        Me.SplitContainer1.SplitterDistance = 311
        Me.SplitContainer1.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 16)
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
        Me.TextBox1.Location = New System.Drawing.Point(4, 31)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(396, 273)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.WordWrap = False
        '
        'btnViewWaves
        '
        Me.btnViewWaves.Location = New System.Drawing.Point(3, 2)
        Me.btnViewWaves.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnViewWaves.Name = "btnViewWaves"
        Me.btnViewWaves.Size = New System.Drawing.Size(133, 59)
        Me.btnViewWaves.TabIndex = 6
        Me.btnViewWaves.Text = "View Full" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveforms"
        Me.btnViewWaves.UseVisualStyleBackColor = True
        Me.btnViewWaves.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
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
        Me.TextBox2.Location = New System.Drawing.Point(4, 28)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.Size = New System.Drawing.Size(139, 103)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.WordWrap = False
        '
        'lblWavePath
        '
        Me.lblWavePath.AutoSize = True
        Me.lblWavePath.Location = New System.Drawing.Point(9, 111)
        Me.lblWavePath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWavePath.Name = "lblWavePath"
        Me.lblWavePath.Size = New System.Drawing.Size(12, 16)
        Me.lblWavePath.TabIndex = 7
        Me.lblWavePath.Text = "-"
        Me.lblWavePath.Visible = False
        '
        'CheckFreq
        '
        Me.CheckFreq.AutoSize = True
        Me.CheckFreq.Checked = True
        Me.CheckFreq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFreq.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFreq.Location = New System.Drawing.Point(201, 42)
        Me.CheckFreq.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.CheckIbus.Location = New System.Drawing.Point(260, 22)
        Me.CheckIbus.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.CheckIa.Location = New System.Drawing.Point(260, 2)
        Me.CheckIa.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.CheckVbus.Location = New System.Drawing.Point(144, 22)
        Me.CheckVbus.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.CheckVa.Location = New System.Drawing.Point(144, 2)
        Me.CheckVa.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.ChartPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.MajorTickMark.Enabled = False
        ChartArea1.AxisY.Title = "Volts"
        ChartArea1.Name = "ChartVolts"
        ChartArea2.AlignWithChartArea = "ChartVolts"
        ChartArea2.AxisX.LabelStyle.Enabled = False
        ChartArea2.AxisX.MajorTickMark.Enabled = False
        ChartArea2.AxisY.LabelStyle.Enabled = False
        ChartArea2.AxisY.MajorTickMark.Enabled = False
        ChartArea2.AxisY.Title = "Amps"
        ChartArea2.Name = "ChartAmps"
        Me.ChartPreview.ChartAreas.Add(ChartArea1)
        Me.ChartPreview.ChartAreas.Add(ChartArea2)
        Me.ChartPreview.Location = New System.Drawing.Point(4, 60)
        Me.ChartPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChartPreview.Name = "ChartPreview"
        Me.ChartPreview.Size = New System.Drawing.Size(172, 124)
        Me.ChartPreview.TabIndex = 18
        Me.ChartPreview.Text = "Chart1"
        Me.ChartPreview.Visible = False
        '
        'lblLineNum
        '
        Me.lblLineNum.AutoSize = True
        Me.lblLineNum.Location = New System.Drawing.Point(195, 146)
        Me.lblLineNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLineNum.Name = "lblLineNum"
        Me.lblLineNum.Size = New System.Drawing.Size(12, 16)
        Me.lblLineNum.TabIndex = 17
        Me.lblLineNum.Text = "-"
        Me.lblLineNum.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1279, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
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
        Me.FaultsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FaultsToolStripMenuItem.Text = "&Faults"
        '
        'LockoutsToolStripMenuItem
        '
        Me.LockoutsToolStripMenuItem.Name = "LockoutsToolStripMenuItem"
        Me.LockoutsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LockoutsToolStripMenuItem.Text = "&Lockouts"
        '
        'WarningsToolStripMenuItem
        '
        Me.WarningsToolStripMenuItem.Name = "WarningsToolStripMenuItem"
        Me.WarningsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.WarningsToolStripMenuItem.Text = "&Warnings"
        '
        'LimitsToolStripMenuItem
        '
        Me.LimitsToolStripMenuItem.Name = "LimitsToolStripMenuItem"
        Me.LimitsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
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
        Me.CellsToolStripMenuItem.Text = "&Cells"
        '
        'WaveformDataToolStripMenuItem
        '
        Me.WaveformDataToolStripMenuItem.Name = "WaveformDataToolStripMenuItem"
        Me.WaveformDataToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.WaveformDataToolStripMenuItem.Text = "&Waveform Data"
        '
        'frmFollower
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1279, 662)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmFollower"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Linked Log Files"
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
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboEventFiles As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnViewWaves As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblWavePath As System.Windows.Forms.Label
    Friend WithEvents lblLineNum As System.Windows.Forms.Label
    Friend WithEvents CheckFreq As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIbus As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIa As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVbus As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVa As System.Windows.Forms.CheckBox
    Friend WithEvents lvEvents As EventViewer.EventListView
    Friend WithEvents ChartPreview As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HighlightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchThisEventCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ByTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LockoutsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerCycleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaveformDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
