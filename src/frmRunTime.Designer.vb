<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRunTime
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRunTime))
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.lblTimeShown = New System.Windows.Forms.Label()
        Me.btnLeft_half = New System.Windows.Forms.Button()
        Me.btnRight_half = New System.Windows.Forms.Button()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblFaultStops = New System.Windows.Forms.Label()
        Me.lblToTime = New System.Windows.Forms.Label()
        Me.lblFaults = New System.Windows.Forms.Label()
        Me.lblFromTime = New System.Windows.Forms.Label()
        Me.lblStops = New System.Windows.Forms.Label()
        Me.lblStarts = New System.Windows.Forms.Label()
        Me.lblRunTime = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBarZoom = New System.Windows.Forms.TrackBar()
        Me.GroupBoxDisplayed = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDisplayedToTime = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDisplayedFromTime = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblDisplayedFaultStops = New System.Windows.Forms.Label()
        Me.lblDisplayedFaults = New System.Windows.Forms.Label()
        Me.lblDisplayedStops = New System.Windows.Forms.Label()
        Me.lblDisplayedStarts = New System.Windows.Forms.Label()
        Me.lblDisplayedRunTime = New System.Windows.Forms.Label()
        Me.lblDisplayedTotal = New System.Windows.Forms.Label()
        Me.CheckBoxFaultLabels = New System.Windows.Forms.CheckBox()
        Me.lblMouseTime = New System.Windows.Forms.Label()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBarZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDisplayed.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        ChartArea1.BorderColor = System.Drawing.Color.GreenYellow
        ChartArea1.BorderWidth = 0
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(80, 172)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(710, 323)
        Me.Chart1.TabIndex = 7
        Me.Chart1.Text = "Chart1"
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(12, 172)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(55, 36)
        Me.btnShowAll.TabIndex = 13
        Me.btnShowAll.Text = "Show" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "All"
        Me.btnShowAll.UseVisualStyleBackColor = True
        '
        'lblTimeShown
        '
        Me.lblTimeShown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTimeShown.AutoSize = True
        Me.lblTimeShown.Location = New System.Drawing.Point(12, 464)
        Me.lblTimeShown.Name = "lblTimeShown"
        Me.lblTimeShown.Size = New System.Drawing.Size(39, 13)
        Me.lblTimeShown.TabIndex = 10
        Me.lblTimeShown.Text = "Label8"
        '
        'btnLeft_half
        '
        Me.btnLeft_half.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLeft_half.Location = New System.Drawing.Point(129, 501)
        Me.btnLeft_half.Name = "btnLeft_half"
        Me.btnLeft_half.Size = New System.Drawing.Size(30, 23)
        Me.btnLeft_half.TabIndex = 17
        Me.btnLeft_half.Text = "<"
        Me.btnLeft_half.UseVisualStyleBackColor = True
        '
        'btnRight_half
        '
        Me.btnRight_half.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRight_half.Location = New System.Drawing.Point(188, 501)
        Me.btnRight_half.Name = "btnRight_half"
        Me.btnRight_half.Size = New System.Drawing.Size(30, 23)
        Me.btnRight_half.TabIndex = 16
        Me.btnRight_half.Text = ">"
        Me.btnRight_half.UseVisualStyleBackColor = True
        '
        'btnRight
        '
        Me.btnRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRight.Location = New System.Drawing.Point(224, 501)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(40, 23)
        Me.btnRight.TabIndex = 15
        Me.btnRight.Text = "-->"
        Me.btnRight.UseVisualStyleBackColor = True
        '
        'btnLeft
        '
        Me.btnLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLeft.Location = New System.Drawing.Point(81, 501)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(40, 23)
        Me.btnLeft.TabIndex = 14
        Me.btnLeft.Text = "<--"
        Me.btnLeft.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblFaultStops)
        Me.GroupBox1.Controls.Add(Me.lblToTime)
        Me.GroupBox1.Controls.Add(Me.lblFaults)
        Me.GroupBox1.Controls.Add(Me.lblFromTime)
        Me.GroupBox1.Controls.Add(Me.lblStops)
        Me.GroupBox1.Controls.Add(Me.lblStarts)
        Me.GroupBox1.Controls.Add(Me.lblRunTime)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(80, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBox1.Size = New System.Drawing.Size(350, 155)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lifetime"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(44, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(21, 17)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "To:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label11.UseCompatibleTextRendering = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(31, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(34, 17)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "From:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label12.UseCompatibleTextRendering = True
        '
        'lblFaultStops
        '
        Me.lblFaultStops.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFaultStops.AutoSize = True
        Me.lblFaultStops.Location = New System.Drawing.Point(213, 135)
        Me.lblFaultStops.Name = "lblFaultStops"
        Me.lblFaultStops.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFaultStops.Size = New System.Drawing.Size(10, 13)
        Me.lblFaultStops.TabIndex = 22
        Me.lblFaultStops.Text = "-"
        '
        'lblToTime
        '
        Me.lblToTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToTime.AutoSize = True
        Me.lblToTime.BackColor = System.Drawing.Color.Silver
        Me.lblToTime.Location = New System.Drawing.Point(80, 35)
        Me.lblToTime.Name = "lblToTime"
        Me.lblToTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblToTime.Size = New System.Drawing.Size(10, 13)
        Me.lblToTime.TabIndex = 22
        Me.lblToTime.Text = "-"
        Me.lblToTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFaults
        '
        Me.lblFaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFaults.AutoSize = True
        Me.lblFaults.Location = New System.Drawing.Point(213, 115)
        Me.lblFaults.Name = "lblFaults"
        Me.lblFaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFaults.Size = New System.Drawing.Size(10, 13)
        Me.lblFaults.TabIndex = 21
        Me.lblFaults.Text = "-"
        '
        'lblFromTime
        '
        Me.lblFromTime.AutoSize = True
        Me.lblFromTime.Location = New System.Drawing.Point(80, 15)
        Me.lblFromTime.Name = "lblFromTime"
        Me.lblFromTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFromTime.Size = New System.Drawing.Size(10, 13)
        Me.lblFromTime.TabIndex = 21
        Me.lblFromTime.Text = "-"
        '
        'lblStops
        '
        Me.lblStops.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStops.AutoSize = True
        Me.lblStops.Location = New System.Drawing.Point(80, 135)
        Me.lblStops.Name = "lblStops"
        Me.lblStops.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStops.Size = New System.Drawing.Size(10, 13)
        Me.lblStops.TabIndex = 20
        Me.lblStops.Text = "-"
        '
        'lblStarts
        '
        Me.lblStarts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStarts.AutoSize = True
        Me.lblStarts.Location = New System.Drawing.Point(80, 115)
        Me.lblStarts.Name = "lblStarts"
        Me.lblStarts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStarts.Size = New System.Drawing.Size(10, 13)
        Me.lblStarts.TabIndex = 19
        Me.lblStarts.Text = "-"
        '
        'lblRunTime
        '
        Me.lblRunTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRunTime.AutoSize = True
        Me.lblRunTime.Location = New System.Drawing.Point(80, 85)
        Me.lblRunTime.Name = "lblRunTime"
        Me.lblRunTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRunTime.Size = New System.Drawing.Size(10, 13)
        Me.lblRunTime.TabIndex = 18
        Me.lblRunTime.Text = "-"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(80, 65)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(10, 13)
        Me.lblTotal.TabIndex = 17
        Me.lblTotal.Text = "-"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(143, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Fault Stops:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(143, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Faults:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Stops:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Starts:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Run Time:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Total Time:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrackBarZoom
        '
        Me.TrackBarZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBarZoom.LargeChange = 24
        Me.TrackBarZoom.Location = New System.Drawing.Point(15, 214)
        Me.TrackBarZoom.Name = "TrackBarZoom"
        Me.TrackBarZoom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarZoom.Size = New System.Drawing.Size(45, 247)
        Me.TrackBarZoom.TabIndex = 19
        Me.TrackBarZoom.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GroupBoxDisplayed
        '
        Me.GroupBoxDisplayed.Controls.Add(Me.Label13)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedToTime)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label14)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedFromTime)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label15)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label16)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label17)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label18)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label19)
        Me.GroupBoxDisplayed.Controls.Add(Me.Label20)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedFaultStops)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedFaults)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedStops)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedStarts)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedRunTime)
        Me.GroupBoxDisplayed.Controls.Add(Me.lblDisplayedTotal)
        Me.GroupBoxDisplayed.Location = New System.Drawing.Point(440, 5)
        Me.GroupBoxDisplayed.Name = "GroupBoxDisplayed"
        Me.GroupBoxDisplayed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBoxDisplayed.Size = New System.Drawing.Size(350, 155)
        Me.GroupBoxDisplayed.TabIndex = 20
        Me.GroupBoxDisplayed.TabStop = False
        Me.GroupBoxDisplayed.Text = "Displayed"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(50, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(21, 17)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "To:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label13.UseCompatibleTextRendering = True
        '
        'lblDisplayedToTime
        '
        Me.lblDisplayedToTime.AutoSize = True
        Me.lblDisplayedToTime.Location = New System.Drawing.Point(80, 35)
        Me.lblDisplayedToTime.Name = "lblDisplayedToTime"
        Me.lblDisplayedToTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedToTime.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedToTime.TabIndex = 24
        Me.lblDisplayedToTime.Text = "-"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(37, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(34, 17)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "From:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label14.UseCompatibleTextRendering = True
        '
        'lblDisplayedFromTime
        '
        Me.lblDisplayedFromTime.AutoSize = True
        Me.lblDisplayedFromTime.Location = New System.Drawing.Point(80, 15)
        Me.lblDisplayedFromTime.Name = "lblDisplayedFromTime"
        Me.lblDisplayedFromTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedFromTime.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedFromTime.TabIndex = 23
        Me.lblDisplayedFromTime.Text = "-"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(143, 135)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(63, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Fault Stops:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(143, 115)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Faults:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(34, 135)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(37, 13)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Stops:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(34, 115)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Starts:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(19, 85)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Run Time:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 65)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(60, 13)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Total Time:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDisplayedFaultStops
        '
        Me.lblDisplayedFaultStops.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedFaultStops.AutoSize = True
        Me.lblDisplayedFaultStops.Location = New System.Drawing.Point(213, 135)
        Me.lblDisplayedFaultStops.Name = "lblDisplayedFaultStops"
        Me.lblDisplayedFaultStops.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedFaultStops.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedFaultStops.TabIndex = 22
        Me.lblDisplayedFaultStops.Text = "-"
        '
        'lblDisplayedFaults
        '
        Me.lblDisplayedFaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedFaults.AutoSize = True
        Me.lblDisplayedFaults.Location = New System.Drawing.Point(213, 115)
        Me.lblDisplayedFaults.Name = "lblDisplayedFaults"
        Me.lblDisplayedFaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedFaults.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedFaults.TabIndex = 21
        Me.lblDisplayedFaults.Text = "-"
        '
        'lblDisplayedStops
        '
        Me.lblDisplayedStops.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedStops.AutoSize = True
        Me.lblDisplayedStops.Location = New System.Drawing.Point(80, 135)
        Me.lblDisplayedStops.Name = "lblDisplayedStops"
        Me.lblDisplayedStops.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedStops.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedStops.TabIndex = 20
        Me.lblDisplayedStops.Text = "-"
        '
        'lblDisplayedStarts
        '
        Me.lblDisplayedStarts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedStarts.AutoSize = True
        Me.lblDisplayedStarts.Location = New System.Drawing.Point(80, 115)
        Me.lblDisplayedStarts.Name = "lblDisplayedStarts"
        Me.lblDisplayedStarts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedStarts.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedStarts.TabIndex = 19
        Me.lblDisplayedStarts.Text = "-"
        '
        'lblDisplayedRunTime
        '
        Me.lblDisplayedRunTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedRunTime.AutoSize = True
        Me.lblDisplayedRunTime.Location = New System.Drawing.Point(80, 85)
        Me.lblDisplayedRunTime.Name = "lblDisplayedRunTime"
        Me.lblDisplayedRunTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedRunTime.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedRunTime.TabIndex = 18
        Me.lblDisplayedRunTime.Text = "-"
        '
        'lblDisplayedTotal
        '
        Me.lblDisplayedTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayedTotal.AutoSize = True
        Me.lblDisplayedTotal.Location = New System.Drawing.Point(80, 65)
        Me.lblDisplayedTotal.Name = "lblDisplayedTotal"
        Me.lblDisplayedTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayedTotal.Size = New System.Drawing.Size(10, 13)
        Me.lblDisplayedTotal.TabIndex = 17
        Me.lblDisplayedTotal.Text = "-"
        '
        'CheckBoxFaultLabels
        '
        Me.CheckBoxFaultLabels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxFaultLabels.AutoSize = True
        Me.CheckBoxFaultLabels.Location = New System.Drawing.Point(270, 505)
        Me.CheckBoxFaultLabels.Name = "CheckBoxFaultLabels"
        Me.CheckBoxFaultLabels.Size = New System.Drawing.Size(113, 17)
        Me.CheckBoxFaultLabels.TabIndex = 25
        Me.CheckBoxFaultLabels.Text = "Show Fault Labels"
        Me.CheckBoxFaultLabels.UseVisualStyleBackColor = True
        '
        'lblMouseTime
        '
        Me.lblMouseTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMouseTime.AutoSize = True
        Me.lblMouseTime.Location = New System.Drawing.Point(586, 502)
        Me.lblMouseTime.Name = "lblMouseTime"
        Me.lblMouseTime.Size = New System.Drawing.Size(66, 13)
        Me.lblMouseTime.TabIndex = 26
        Me.lblMouseTime.Text = "(mouse time)"
        Me.lblMouseTime.Visible = False
        '
        'frmRunTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(802, 536)
        Me.Controls.Add(Me.lblMouseTime)
        Me.Controls.Add(Me.CheckBoxFaultLabels)
        Me.Controls.Add(Me.GroupBoxDisplayed)
        Me.Controls.Add(Me.TrackBarZoom)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnLeft_half)
        Me.Controls.Add(Me.btnRight_half)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnShowAll)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.lblTimeShown)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRunTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Run Time Statistics"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBarZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDisplayed.ResumeLayout(False)
        Me.GroupBoxDisplayed.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents lblTimeShown As System.Windows.Forms.Label
    Friend WithEvents btnLeft_half As System.Windows.Forms.Button
    Friend WithEvents btnRight_half As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBarZoom As System.Windows.Forms.TrackBar
    Friend WithEvents lblFaultStops As System.Windows.Forms.Label
    Friend WithEvents lblFaults As System.Windows.Forms.Label
    Friend WithEvents lblStops As System.Windows.Forms.Label
    Friend WithEvents lblStarts As System.Windows.Forms.Label
    Friend WithEvents lblRunTime As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDisplayed As System.Windows.Forms.GroupBox
    Friend WithEvents lblDisplayedFaultStops As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedFaults As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedStops As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedStarts As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedRunTime As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedTotal As System.Windows.Forms.Label
    Friend WithEvents lblFromTime As System.Windows.Forms.Label
    Friend WithEvents lblToTime As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedFromTime As System.Windows.Forms.Label
    Friend WithEvents lblDisplayedToTime As System.Windows.Forms.Label
    Friend WithEvents CheckBoxFaultLabels As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblMouseTime As System.Windows.Forms.Label
End Class
