<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchResults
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchResults))
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lvEvents = New EventViewer.EventListView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnViewWaves = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CheckFreq = New System.Windows.Forms.CheckBox()
        Me.CheckIbus = New System.Windows.Forms.CheckBox()
        Me.CheckIa = New System.Windows.Forms.CheckBox()
        Me.CheckVbus = New System.Windows.Forms.CheckBox()
        Me.CheckVa = New System.Windows.Forms.CheckBox()
        Me.ChartPreview = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblWavePath = New System.Windows.Forms.Label()
        Me.lblLineNum = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnExportEvents = New System.Windows.Forms.Button()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ChartPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.SplitContainer2.Panel1.Controls.Add(Me.lvEvents)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(953, 508)
        Me.SplitContainer2.SplitterDistance = 645
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 10
        '
        'lvEvents
        '
        Me.lvEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvEvents.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lvEvents.FullRowSelect = True
        Me.lvEvents.GridLines = True
        Me.lvEvents.HideSelection = False
        Me.lvEvents.Location = New System.Drawing.Point(3, 3)
        Me.lvEvents.MultiSelect = False
        Me.lvEvents.Name = "lvEvents"
        Me.lvEvents.OwnerDraw = True
        Me.lvEvents.Size = New System.Drawing.Size(547, 380)
        Me.lvEvents.TabIndex = 3
        Me.lvEvents.UseCompatibleStateImageBehavior = False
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
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnViewWaves)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckFreq)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckIa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVbus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckVa)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartPreview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWavePath)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblLineNum)
        Me.SplitContainer1.Size = New System.Drawing.Size(305, 508)
        Me.SplitContainer1.SplitterDistance = 252
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 7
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
        Me.TextBox1.Size = New System.Drawing.Size(242, 158)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.WordWrap = False
        '
        'btnViewWaves
        '
        Me.btnViewWaves.Location = New System.Drawing.Point(2, 2)
        Me.btnViewWaves.Name = "btnViewWaves"
        Me.btnViewWaves.Size = New System.Drawing.Size(100, 48)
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
        Me.TextBox2.Size = New System.Drawing.Size(104, 74)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.WordWrap = False
        '
        'CheckFreq
        '
        Me.CheckFreq.AutoSize = True
        Me.CheckFreq.Checked = True
        Me.CheckFreq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFreq.Font = New System.Drawing.Font("Cambria", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFreq.Location = New System.Drawing.Point(151, 34)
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
        Me.CheckIbus.Location = New System.Drawing.Point(195, 18)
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
        Me.CheckIa.Location = New System.Drawing.Point(195, 2)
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
        Me.CheckVbus.Location = New System.Drawing.Point(108, 18)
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
        Me.CheckVa.Location = New System.Drawing.Point(108, 2)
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
        Me.ChartPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(61, Byte), Integer))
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
        Me.ChartPreview.Location = New System.Drawing.Point(3, 49)
        Me.ChartPreview.Name = "ChartPreview"
        Me.ChartPreview.Size = New System.Drawing.Size(128, 97)
        Me.ChartPreview.TabIndex = 18
        Me.ChartPreview.Text = "Chart1"
        Me.ChartPreview.Visible = False
        '
        'lblWavePath
        '
        Me.lblWavePath.AutoSize = True
        Me.lblWavePath.Location = New System.Drawing.Point(7, 90)
        Me.lblWavePath.Name = "lblWavePath"
        Me.lblWavePath.Size = New System.Drawing.Size(10, 13)
        Me.lblWavePath.TabIndex = 7
        Me.lblWavePath.Text = "-"
        Me.lblWavePath.Visible = False
        '
        'lblLineNum
        '
        Me.lblLineNum.AutoSize = True
        Me.lblLineNum.Location = New System.Drawing.Point(105, 115)
        Me.lblLineNum.Name = "lblLineNum"
        Me.lblLineNum.Size = New System.Drawing.Size(10, 13)
        Me.lblLineNum.TabIndex = 17
        Me.lblLineNum.Text = "-"
        Me.lblLineNum.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Double Click to Open in Full Event Log"
        '
        'btnExportEvents
        '
        Me.btnExportEvents.Location = New System.Drawing.Point(509, 4)
        Me.btnExportEvents.Name = "btnExportEvents"
        Me.btnExportEvents.Size = New System.Drawing.Size(45, 21)
        Me.btnExportEvents.TabIndex = 20
        Me.btnExportEvents.Text = "Export"
        Me.btnExportEvents.UseVisualStyleBackColor = True
        '
        'frmSearchResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(959, 538)
        Me.Controls.Add(Me.btnExportEvents)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSearchResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Results"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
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
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvEvents As EventViewer.EventListView
    Friend WithEvents ChartPreview As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnExportEvents As System.Windows.Forms.Button
End Class
