<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDspWindow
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
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDspWindow))
        Me.ChartWindow = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.txtMinX = New System.Windows.Forms.TextBox()
        Me.txtMaxX = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblVoltsRange = New System.Windows.Forms.Label()
        Me.txtMaxYVolts = New System.Windows.Forms.TextBox()
        Me.txtMinYVolts = New System.Windows.Forms.TextBox()
        Me.txtMinYAmps = New System.Windows.Forms.TextBox()
        Me.txtMaxYAmps = New System.Windows.Forms.TextBox()
        Me.lblAmpsRange = New System.Windows.Forms.Label()
        Me.txtMinYFreq = New System.Windows.Forms.TextBox()
        Me.txtMaxYFreq = New System.Windows.Forms.TextBox()
        Me.lblFreqRange = New System.Windows.Forms.Label()
        Me.btnUpdateRanges = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.txtSliderValue = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        CType(Me.ChartWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChartWindow
        '
        Me.ChartWindow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartWindow.BackColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.Title = "Volts"
        ChartArea1.Name = "ChartVolts"
        ChartArea1.Position.Auto = False
        ChartArea1.Position.Height = 39.33334!
        ChartArea1.Position.Width = 76.07795!
        ChartArea1.Position.X = 3.0!
        ChartArea1.Position.Y = 3.0!
        ChartArea2.AlignWithChartArea = "ChartVolts"
        ChartArea2.AxisY.Title = "Amps"
        ChartArea2.Name = "ChartAmps"
        ChartArea2.Position.Auto = False
        ChartArea2.Position.Height = 39.33334!
        ChartArea2.Position.Width = 76.07795!
        ChartArea2.Position.X = 3.0!
        ChartArea2.Position.Y = 40.33333!
        ChartArea3.AlignWithChartArea = "ChartVolts"
        ChartArea3.AxisX.Title = "Seconds"
        ChartArea3.AxisY.Title = "Hz"
        ChartArea3.Name = "ChartFreq"
        ChartArea3.Position.Auto = False
        ChartArea3.Position.Height = 20.0!
        ChartArea3.Position.Width = 76.07795!
        ChartArea3.Position.X = 3.0!
        ChartArea3.Position.Y = 77.66666!
        Me.ChartWindow.ChartAreas.Add(ChartArea1)
        Me.ChartWindow.ChartAreas.Add(ChartArea2)
        Me.ChartWindow.ChartAreas.Add(ChartArea3)
        Legend1.Name = "Legend1"
        Me.ChartWindow.Legends.Add(Legend1)
        Me.ChartWindow.Location = New System.Drawing.Point(112, 12)
        Me.ChartWindow.Name = "ChartWindow"
        Me.ChartWindow.Size = New System.Drawing.Size(899, 616)
        Me.ChartWindow.TabIndex = 0
        Me.ChartWindow.Text = "Chart1"
        '
        'txtMinX
        '
        Me.txtMinX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMinX.Location = New System.Drawing.Point(184, 652)
        Me.txtMinX.Name = "txtMinX"
        Me.txtMinX.Size = New System.Drawing.Size(100, 20)
        Me.txtMinX.TabIndex = 1
        '
        'txtMaxX
        '
        Me.txtMaxX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMaxX.Location = New System.Drawing.Point(290, 652)
        Me.txtMaxX.Name = "txtMaxX"
        Me.txtMaxX.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxX.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(183, 636)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Time Range:"
        '
        'lblVoltsRange
        '
        Me.lblVoltsRange.AutoSize = True
        Me.lblVoltsRange.Location = New System.Drawing.Point(9, 47)
        Me.lblVoltsRange.Name = "lblVoltsRange"
        Me.lblVoltsRange.Size = New System.Drawing.Size(81, 13)
        Me.lblVoltsRange.TabIndex = 4
        Me.lblVoltsRange.Text = "Voltage Range:"
        '
        'txtMaxYVolts
        '
        Me.txtMaxYVolts.Location = New System.Drawing.Point(6, 63)
        Me.txtMaxYVolts.Name = "txtMaxYVolts"
        Me.txtMaxYVolts.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxYVolts.TabIndex = 5
        '
        'txtMinYVolts
        '
        Me.txtMinYVolts.Location = New System.Drawing.Point(6, 89)
        Me.txtMinYVolts.Name = "txtMinYVolts"
        Me.txtMinYVolts.Size = New System.Drawing.Size(100, 20)
        Me.txtMinYVolts.TabIndex = 6
        '
        'txtMinYAmps
        '
        Me.txtMinYAmps.Location = New System.Drawing.Point(6, 325)
        Me.txtMinYAmps.Name = "txtMinYAmps"
        Me.txtMinYAmps.Size = New System.Drawing.Size(100, 20)
        Me.txtMinYAmps.TabIndex = 9
        '
        'txtMaxYAmps
        '
        Me.txtMaxYAmps.Location = New System.Drawing.Point(6, 299)
        Me.txtMaxYAmps.Name = "txtMaxYAmps"
        Me.txtMaxYAmps.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxYAmps.TabIndex = 8
        '
        'lblAmpsRange
        '
        Me.lblAmpsRange.AutoSize = True
        Me.lblAmpsRange.Location = New System.Drawing.Point(9, 283)
        Me.lblAmpsRange.Name = "lblAmpsRange"
        Me.lblAmpsRange.Size = New System.Drawing.Size(79, 13)
        Me.lblAmpsRange.TabIndex = 7
        Me.lblAmpsRange.Text = "Current Range:"
        '
        'txtMinYFreq
        '
        Me.txtMinYFreq.Location = New System.Drawing.Point(6, 526)
        Me.txtMinYFreq.Name = "txtMinYFreq"
        Me.txtMinYFreq.Size = New System.Drawing.Size(100, 20)
        Me.txtMinYFreq.TabIndex = 12
        '
        'txtMaxYFreq
        '
        Me.txtMaxYFreq.Location = New System.Drawing.Point(6, 500)
        Me.txtMaxYFreq.Name = "txtMaxYFreq"
        Me.txtMaxYFreq.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxYFreq.TabIndex = 11
        '
        'lblFreqRange
        '
        Me.lblFreqRange.AutoSize = True
        Me.lblFreqRange.Location = New System.Drawing.Point(9, 484)
        Me.lblFreqRange.Name = "lblFreqRange"
        Me.lblFreqRange.Size = New System.Drawing.Size(95, 13)
        Me.lblFreqRange.TabIndex = 10
        Me.lblFreqRange.Text = "Frequency Range:"
        '
        'btnUpdateRanges
        '
        Me.btnUpdateRanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateRanges.Location = New System.Drawing.Point(5, 635)
        Me.btnUpdateRanges.Name = "btnUpdateRanges"
        Me.btnUpdateRanges.Size = New System.Drawing.Size(100, 44)
        Me.btnUpdateRanges.TabIndex = 13
        Me.btnUpdateRanges.Text = "Update" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ranges"
        Me.btnUpdateRanges.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(507, 653)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton1.TabIndex = 14
        Me.RadioButton1.Text = "1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(544, 653)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton2.TabIndex = 15
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(422, 655)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Line Thickness:"
        '
        'TrackBar1
        '
        Me.TrackBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBar1.Location = New System.Drawing.Point(589, 648)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(349, 45)
        Me.TrackBar1.TabIndex = 18
        Me.TrackBar1.Value = 6
        '
        'txtSliderValue
        '
        Me.txtSliderValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSliderValue.Location = New System.Drawing.Point(944, 654)
        Me.txtSliderValue.Name = "txtSliderValue"
        Me.txtSliderValue.ReadOnly = True
        Me.txtSliderValue.Size = New System.Drawing.Size(65, 20)
        Me.txtSliderValue.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(598, 635)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(242, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Value Label Position: (use arrow keys to fine-tune)"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(112, 12)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(38, 19)
        Me.btnExit.TabIndex = 21
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmDspWindow
        '
        Me.AcceptButton = Me.btnUpdateRanges
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(1021, 690)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSliderValue)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.btnUpdateRanges)
        Me.Controls.Add(Me.txtMinYFreq)
        Me.Controls.Add(Me.txtMaxYFreq)
        Me.Controls.Add(Me.lblFreqRange)
        Me.Controls.Add(Me.txtMinYAmps)
        Me.Controls.Add(Me.txtMaxYAmps)
        Me.Controls.Add(Me.lblAmpsRange)
        Me.Controls.Add(Me.txtMinYVolts)
        Me.Controls.Add(Me.txtMaxYVolts)
        Me.Controls.Add(Me.lblVoltsRange)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMaxX)
        Me.Controls.Add(Me.txtMinX)
        Me.Controls.Add(Me.ChartWindow)
        Me.Controls.Add(Me.btnExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDspWindow"
        Me.Text = "Fault Window Data"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ChartWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChartWindow As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents txtMinX As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxX As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVoltsRange As System.Windows.Forms.Label
    Friend WithEvents txtMaxYVolts As System.Windows.Forms.TextBox
    Friend WithEvents txtMinYVolts As System.Windows.Forms.TextBox
    Friend WithEvents txtMinYAmps As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxYAmps As System.Windows.Forms.TextBox
    Friend WithEvents lblAmpsRange As System.Windows.Forms.Label
    Friend WithEvents txtMinYFreq As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxYFreq As System.Windows.Forms.TextBox
    Friend WithEvents lblFreqRange As System.Windows.Forms.Label
    Friend WithEvents btnUpdateRanges As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents txtSliderValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
