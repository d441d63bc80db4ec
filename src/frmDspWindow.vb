''' <summary>
''' Shows a captured block of voltage, current and frequency samples as up to three stacked line
''' charts, with controls for axis ranges, line thickness and a per-sample value label. The
''' constructor takes raw CSV text and one flag per channel, and passes maxData (1664) to
''' readDspWindowFile for parsing. It then copies the columns into class-level arrays, works out
''' padded axis bounds, removes chart areas whose channels are all hidden, creates one series per
''' shown channel and fills them through setPoints. The *Shown flags and the arrays set there are
''' the state that setPoints, btnUpdateRanges_Click and TrackBar1_Scroll read later, so those
''' handlers depend on the constructor having built the matching series. The X value of every point
''' is its sample index divided by 1000.
''' </summary>
Public Class frmDspWindow

    'Add declarations
    Dim maxData As Integer = 1664

    '---- MAIN FORM CONSTRUCTOR -------------------------------------
    Public Sub New(ByVal csvData As String, ByVal va As Boolean, ByVal vb As Boolean, ByVal vc As Boolean, ByVal vbus As Boolean, _
                   ByVal ia As Boolean, ByVal ib As Boolean, ByVal ic As Boolean, ByVal ibus As Boolean, ByVal freq As Boolean, ByVal freqcmd As Boolean)

        'Call the base constructor 
        MyBase.New()

        'Required for Windows Form Designer support
        InitializeComponent()
        'This call is required by the Windows Form Designer

        Try

            'Update shown data channels
            VaShown = va
            VbShown = vb
            VcShown = vc
            VbusShown = vbus
            IaShown = ia
            IbShown = ib
            IcShown = ic
            IbusShown = ibus
            FreqShown = freq
            FreqCmdShown = freqcmd

            'Generate array of data points contained in file
            Dim data As String()() = readDspWindowFile(csvData, maxData)

            ' The frequency command column is plotted only if the first row's eleventh field
            ' contains a decimal point. A missing field, a row too short or an empty result raises
            ' an exception here, and the Catch turns the channel off instead of failing the whole
            ' form.
            Try
                If data(0)(10).Contains(".") Then

                Else
                    FreqCmdShown = False
                End If
            Catch ex As Exception
                FreqCmdShown = False
            End Try


            'Add data points to arrays
            ReDim VaArray(data.Length - 1)
            ReDim VbArray(data.Length - 1)
            ReDim VcArray(data.Length - 1)
            ReDim VbusArray(data.Length - 1)
            ReDim IaArray(data.Length - 1)
            ReDim IbArray(data.Length - 1)
            ReDim IcArray(data.Length - 1)
            ReDim IbusArray(data.Length - 1)
            ReDim FreqArray(data.Length - 1)
            ReDim FreqCmdArray(data.Length - 1)
            ' Column order in each row is Va, Vb, Vc, Ia, Ib, Ic, Vbus, Ibus, frequency, then the
            ' command at index 10. The strings are converted implicitly on assignment, so a
            ' non-numeric field throws and ends up in the outer Catch. FreqCmdArray keeps its zero
            ' defaults when that channel is off.
            For i = 0 To data.Length - 1
                VaArray(i) = data(i)(0)
                VbArray(i) = data(i)(1)
                VcArray(i) = data(i)(2)
                IaArray(i) = data(i)(3)
                IbArray(i) = data(i)(4)
                IcArray(i) = data(i)(5)
                VbusArray(i) = data(i)(6)
                IbusArray(i) = data(i)(7)
                FreqArray(i) = data(i)(8)
                If FreqCmdShown Then FreqCmdArray(i) = data(i)(10)
            Next

            'Initialize variables that keep track of axis min and max
            Dim VoltsMin As Integer = 0
            Dim VoltsMax As Integer = 0
            Dim AmpsMin As Integer = 0
            Dim AmpsMax As Integer = 0
            Dim FrequencyMin As Double
            Dim FrequencyMax As Double

            'Get min and max data and place in appropriate variables
            If VaArray.Max > VoltsMax And VaShown Then VoltsMax = VaArray.Max
            If VbArray.Max > VoltsMax And VbShown Then VoltsMax = VbArray.Max
            If VcArray.Max > VoltsMax And VcShown Then VoltsMax = VcArray.Max
            If VbusArray.Max > VoltsMax And VbusShown Then VoltsMax = VbusArray.Max
            If VaArray.Min < VoltsMin And VaShown Then VoltsMin = VaArray.Min
            If VbArray.Min < VoltsMin And VbShown Then VoltsMin = VbArray.Min
            If VcArray.Min < VoltsMin And VcShown Then VoltsMin = VcArray.Min
            If VbusArray.Min < VoltsMin And VbusShown Then VoltsMin = VbusArray.Min
            If IaArray.Max > AmpsMax And IaShown Then AmpsMax = IaArray.Max
            If IbArray.Max > AmpsMax And IbShown Then AmpsMax = IbArray.Max
            If IcArray.Max > AmpsMax And IcShown Then AmpsMax = IcArray.Max
            If IbusArray.Max > AmpsMax And IbusShown Then AmpsMax = IbusArray.Max
            If IaArray.Min < AmpsMin And IaShown Then AmpsMin = IaArray.Min
            If IbArray.Min < AmpsMin And IbShown Then AmpsMin = IbArray.Min
            If IcArray.Min < AmpsMin And IcShown Then AmpsMin = IcArray.Min
            If IbusArray.Min < AmpsMin And IbusShown Then AmpsMin = IbusArray.Min

            'Get min and max frequency
            FrequencyMin = FreqArray.Min
            FrequencyMax = FreqArray.Max
            ' The command trace shares the frequency chart, so its extremes are merged in and
            ' neither line is clipped.
            If FreqCmdShown Then
                If FrequencyMin > FreqCmdArray.Min Then FrequencyMin = FreqCmdArray.Min
                If FrequencyMax < FreqCmdArray.Max Then FrequencyMax = FreqCmdArray.Max
            End If

            'Make sure axis bound positive to negative then zero to the max magnitude or just zero
            If VoltsMin < 0 And VoltsMax > 0 Then
                ' When the data crosses zero the axis is made symmetric about zero using the
                ' larger magnitude. For example, min -300 and max 200 become -300 and 300, which
                ' puts zero on the middle grid line.
                If VoltsMin * -1 > VoltsMax Then
                    VoltsMax = VoltsMin * -1
                Else
                    VoltsMin = VoltsMax * -1
                End If
            ElseIf VoltsMin = VoltsMax Then
                ' Equal bounds, such as all-zero data or no shown voltage channel, would give a
                ' zero-height axis, so the range is opened to -10..10 around the value.
                VoltsMin = VoltsMin - 10
                VoltsMax = VoltsMax + 10
            ElseIf VoltsMin > 0 Then
                VoltsMin = 0
            ElseIf VoltsMax < 0 Then
                VoltsMax = 0
            End If
            ' Same symmetric-about-zero and equal-bounds handling as the voltage axis. For
            ' example, -5 and 12 become -12 and 12.
            If AmpsMin < 0 And AmpsMax > 0 Then
                If AmpsMin * -1 > AmpsMax Then
                    AmpsMax = AmpsMin * -1
                Else
                    AmpsMin = AmpsMax * -1
                End If
            ElseIf AmpsMin = AmpsMax Then
                AmpsMin = AmpsMin - 10
                AmpsMax = AmpsMax + 10
            ElseIf AmpsMin > 0 Then
                AmpsMin = 0
            ElseIf AmpsMax < 0 Then
                AmpsMax = 0
            End If
            ' Frequency is not forced through zero. Only a flat trace is padded, for example 60
            ' and 60 become 50 and 70.
            If FrequencyMin = FrequencyMax Then
                FrequencyMin = FrequencyMin - 10
                FrequencyMax = FrequencyMax + 10
            End If

            'Add data to chart series
            If VaShown Or VbShown Or VcShown Or VbusShown Then

                'Set Voltage Graph Axis Bounds
                ChartWindow.ChartAreas("ChartVolts").AxisX.Minimum = 0
                ' The X span comes from maxData, not from the row count: (1664 - 1) / 1000 =
                ' 1.663, matching the last X value setPoints writes.
                ChartWindow.ChartAreas("ChartVolts").AxisX.Maximum = (maxData - 1) / 1000
                ChartWindow.ChartAreas("ChartVolts").AxisY.Minimum = VoltsMin
                ChartWindow.ChartAreas("ChartVolts").AxisY.Maximum = VoltsMax
                ChartWindow.ChartAreas("ChartVolts").AxisY.IsStartedFromZero = False
                Dim VoltsRange = ChartWindow.ChartAreas("ChartVolts").AxisY.Maximum - ChartWindow.ChartAreas("ChartVolts").AxisY.Minimum
                ' Dividing the span by 4 gives five labelled grid lines. For example, -300..300
                ' gives an interval of 150.
                ChartWindow.ChartAreas("ChartVolts").AxisY.Interval = VoltsRange / 4

                'Add data series
                If VaShown Then
                    ' Unlike the current and frequency series, no ChartArea is assigned to the
                    ' voltage series.
                    ChartWindow.Series.Add("Va")
                    ChartWindow.Series("Va").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Va").Color = Color.FromArgb(70, 143, 240) 'Blue
                End If
                If VbShown Then
                    ChartWindow.Series.Add("Vb")
                    ChartWindow.Series("Vb").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Vb").Color = Color.FromArgb(252, 180, 65) 'Yellow
                End If
                If VcShown Then
                    ChartWindow.Series.Add("Vc")
                    ChartWindow.Series("Vc").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Vc").Color = Color.FromArgb(224, 64, 10) 'Red
                End If
                If VbusShown Then
                    ChartWindow.Series.Add("VBus")
                    ChartWindow.Series("VBus").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("VBus").Color = Color.FromArgb(5, 100, 146) 'Purple
                End If

            Else
                'Remove Voltages Area
                ChartWindow.ChartAreas.Remove(ChartWindow.ChartAreas("ChartVolts"))

                'Set Value so that amp graph will position auto
                VoltsMax = 1
                ' These 0 and 1 values are written into the hidden volts text boxes later, so the
                ' min-less-than-max check in btnUpdateRanges_Click still passes while the voltage
                ' chart is gone.
                VoltsMin = 0

                'Hide extra textboxes
                lblVoltsRange.Visible = False
                ' The range box for a removed area is hidden, but its values are still parsed when
                ' ranges are updated.
                txtMaxYVolts.Visible = False
                txtMinYVolts.Visible = False

                'Setting auto forces the chart area to regain full available space
                ChartWindow.ChartAreas("ChartAmps").Position.Auto = True
                ' Both remaining areas are switched to automatic layout so they share the space
                ' freed by the removed voltage area.
                ChartWindow.ChartAreas("ChartFreq").Position.Auto = True

            End If

            If IaShown Or IbShown Or IcShown Or IbusShown Then

                'Set Amperage Graph Axis Bounds
                ChartWindow.ChartAreas("ChartAmps").AxisX.Minimum = 0
                ' Same X span as the voltage chart, so the stacked charts line up sample for
                ' sample.
                ChartWindow.ChartAreas("ChartAmps").AxisX.Maximum = (maxData - 1) / 1000
                ChartWindow.ChartAreas("ChartAmps").AxisY.Minimum = AmpsMin
                ChartWindow.ChartAreas("ChartAmps").AxisY.Maximum = AmpsMax
                ChartWindow.ChartAreas("ChartAmps").AxisY.IsStartedFromZero = False
                Dim AmpsRange = ChartWindow.ChartAreas("ChartAmps").AxisY.Maximum - ChartWindow.ChartAreas("ChartAmps").AxisY.Minimum
                ChartWindow.ChartAreas("ChartAmps").AxisY.Interval = AmpsRange / 4

                'Add data series
                If IaShown Then
                    ChartWindow.Series.Add("Ia")
                    ' Each current series is bound to ChartAmps by name, so that area must still
                    ' exist here.
                    ChartWindow.Series("Ia").ChartArea = "ChartAmps"
                    ChartWindow.Series("Ia").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Ia").Color = Color.FromArgb(70, 143, 240) 'Blue
                End If
                If IbShown Then
                    ChartWindow.Series.Add("Ib")
                    ChartWindow.Series("Ib").ChartArea = "ChartAmps"
                    ChartWindow.Series("Ib").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Ib").Color = Color.FromArgb(252, 180, 65) 'Yellow
                End If
                If IcShown Then
                    ChartWindow.Series.Add("Ic")
                    ChartWindow.Series("Ic").ChartArea = "ChartAmps"
                    ChartWindow.Series("Ic").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Ic").Color = Color.FromArgb(224, 64, 10) 'Red
                End If
                If IbusShown Then
                    ChartWindow.Series.Add("Ibus")
                    ChartWindow.Series("Ibus").ChartArea = "ChartAmps"
                    ChartWindow.Series("Ibus").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Ibus").Color = Color.FromArgb(5, 100, 146) 'Purple
                End If

            Else
                'Remove Amps Area
                ChartWindow.ChartAreas.Remove(ChartWindow.ChartAreas("ChartAmps"))

                'Set Value so that volts graph will position auto
                AmpsMax = 1
                ' As with the voltage fallback, 0 and 1 keep the hidden amps text boxes valid for
                ' the range check.
                AmpsMin = 0

                'Hide extra textboxes
                lblAmpsRange.Visible = False
                txtMaxYAmps.Visible = False
                txtMinYAmps.Visible = False

                'Setting auto forces the chart area to regain full available space
                If VaShown Or VbShown Or VcShown Or VbusShown Then ChartWindow.ChartAreas("ChartVolts").Position.Auto = True
                ' ChartFreq can be referenced without a check because frequency removal happens
                ' only after this point. The voltage lookup above is guarded because ChartVolts
                ' may already have been removed.
                ChartWindow.ChartAreas("ChartFreq").Position.Auto = True

            End If

            ' FreqCmdShown may have been cleared above even if the caller asked for it, so the
            ' command series is created only when its column was found.
            If FreqShown Or FreqCmdShown Then

                'Set Frequency Graph Axis Bounds
                ChartWindow.ChartAreas("ChartFreq").AxisX.Minimum = 0
                ChartWindow.ChartAreas("ChartFreq").AxisX.Maximum = (maxData - 1) / 1000
                ' FrequencyMin and FrequencyMax already include the command trace when it is
                ' shown.
                ChartWindow.ChartAreas("ChartFreq").AxisY.Minimum = FrequencyMin
                ChartWindow.ChartAreas("ChartFreq").AxisY.Maximum = FrequencyMax
                ChartWindow.ChartAreas("ChartFreq").AxisY.IsStartedFromZero = False
                Dim FreqRange = ChartWindow.ChartAreas("ChartFreq").AxisY.Maximum - ChartWindow.ChartAreas("ChartFreq").AxisY.Minimum
                ChartWindow.ChartAreas("ChartFreq").AxisY.Interval = FreqRange / 4

                'Add data series
                If FreqCmdShown Then
                    ' Series names must match the lookups in setPoints exactly, including the
                    ' space in "Frequency Cmd".
                    ChartWindow.Series.Add("Frequency Cmd")
                    ChartWindow.Series("Frequency Cmd").ChartArea = "ChartFreq"
                    ChartWindow.Series("Frequency Cmd").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Frequency Cmd").Color = Color.FromArgb(120, 147, 190) 'Blue
                End If
                If FreqShown Then
                    ChartWindow.Series.Add("Frequency")
                    ChartWindow.Series("Frequency").ChartArea = "ChartFreq"
                    ChartWindow.Series("Frequency").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ChartWindow.Series("Frequency").Color = Color.FromArgb(202, 107, 75) 'Red
                End If

            Else
                'Remove Frequency Area
                ChartWindow.ChartAreas.Remove(ChartWindow.ChartAreas("ChartFreq"))

                'Hide extra textboxes
                lblFreqRange.Visible = False
                ' The frequency text boxes keep the computed bounds, which still differ by at
                ' least 20 after padding, so the range check stays satisfied.
                txtMaxYFreq.Visible = False
                txtMinYFreq.Visible = False

                'Setting auto forces the chart area to regain full available space
                If VaShown Or VbShown Or VcShown Or VbusShown Then ChartWindow.ChartAreas("ChartVolts").Position.Auto = True
                ' Each surviving area is switched to automatic layout only if it still exists;
                ' looking up a removed area by name would throw.
                If IaShown Or IbShown Or IcShown Or IbusShown Then ChartWindow.ChartAreas("ChartAmps").Position.Auto = True

            End If

            'Set initial data points
            setPoints(0, maxData - 1)

            'Update all the textboxes
            txtMaxX.Text = (maxData - 1) / 1000
            ' The text boxes start at the computed bounds so that btnUpdateRanges_Click begins
            ' from what is drawn.
            txtMinX.Text = 0
            txtMaxYVolts.Text = VoltsMax
            txtMinYVolts.Text = VoltsMin
            txtMaxYAmps.Text = AmpsMax
            txtMinYAmps.Text = AmpsMin
            txtMaxYFreq.Text = FrequencyMax
            txtMinYFreq.Text = FrequencyMin

            'Set initial line thickness 
            setThickness(2)

        Catch ex As Exception
            ' Any failure above ends here, including a parse error or fewer than maxData rows,
            ' since setPoints reads indices up to maxData - 1. The message is shown and Close is
            ' called from inside the constructor.
            MsgBox("Failed during form load")
            Me.Close()
        End Try

        'Set slider max equal to max number of value labels that can be displayed
        TrackBar1.Maximum = maxData - 1

    End Sub

    '---- SUBS AND FUNCTIONS ----------------------------------------
    Private Sub setPoints(min As Integer, max As Integer)
        'Adds data points to chart

        For i = min To max
            ' Each point's X is the index divided by 1000, for example i = 500 gives 0.5. The
            ' caller must pass indices within the arrays, and every shown flag needs its named
            ' series to exist, or the lookup throws.
            If VaShown Then ChartWindow.Series("Va").Points.AddXY(i / 1000, VaArray(i))
            If VbShown Then ChartWindow.Series("Vb").Points.AddXY(i / 1000, VbArray(i))
            If VcShown Then ChartWindow.Series("Vc").Points.AddXY(i / 1000, VcArray(i))
            If VbusShown Then ChartWindow.Series("VBus").Points.AddXY(i / 1000, VbusArray(i))
            If IaShown Then ChartWindow.Series("Ia").Points.AddXY(i / 1000, IaArray(i))
            If IbShown Then ChartWindow.Series("Ib").Points.AddXY(i / 1000, IbArray(i))
            If IcShown Then ChartWindow.Series("Ic").Points.AddXY(i / 1000, IcArray(i))
            If IbusShown Then ChartWindow.Series("Ibus").Points.AddXY(i / 1000, IbusArray(i))
            If FreqShown Then ChartWindow.Series("Frequency").Points.AddXY(i / 1000, FreqArray(i))
            If FreqCmdShown Then ChartWindow.Series("Frequency Cmd").Points.AddXY(i / 1000, FreqCmdArray(i))
        Next

    End Sub

    ''' <summary>
    ''' All eight text boxes are parsed before any axis changes, so one bad entry leaves every chart
    ''' as it was. The single X range is applied to each visible area to keep them aligned.
    ''' </summary>
    Private Sub btnUpdateRanges_Click(sender As Object, e As EventArgs) Handles btnUpdateRanges.Click
        'Updates ranges based on entered values

        Try

            'Check min is less than max
            If Double.Parse(txtMinX.Text) >= Double.Parse(txtMaxX.Text) Or Double.Parse(txtMinYVolts.Text) >= Double.Parse(txtMaxYVolts.Text) Or Double.Parse(txtMinYAmps.Text) >= Double.Parse(txtMaxYAmps.Text) Or Double.Parse(txtMinYFreq.Text) >= Double.Parse(txtMaxYFreq.Text) Then
                ' Hidden areas' boxes are checked too, which is why the constructor leaves valid
                ' 0/1 or computed values in them.
                MsgBox("Max value must be larger than Min")
                Exit Sub
            End If

            'Set ranges
            If VaShown Or VbShown Or VcShown Or VbusShown Then

                'Set Voltage Graph Axis Bounds
                ChartWindow.ChartAreas("ChartVolts").AxisX.Minimum = CDbl(txtMinX.Text)
                ' CDbl re-reads the same strings that Double.Parse already accepted above, so it
                ' does not fail at this point.
                ChartWindow.ChartAreas("ChartVolts").AxisX.Maximum = CDbl(txtMaxX.Text)
                ChartWindow.ChartAreas("ChartVolts").AxisY.Minimum = CDbl(txtMinYVolts.Text)
                ChartWindow.ChartAreas("ChartVolts").AxisY.Maximum = CDbl(txtMaxYVolts.Text)
                Dim VoltsRange = ChartWindow.ChartAreas("ChartVolts").AxisY.Maximum - ChartWindow.ChartAreas("ChartVolts").AxisY.Minimum
                ' The grid interval is recomputed from the new span, keeping five labelled lines.
                ' For example, a 0..400 range gives 100.
                ChartWindow.ChartAreas("ChartVolts").AxisY.Interval = VoltsRange / 4

            End If

            If IaShown Or IbShown Or IcShown Or IbusShown Then

                'Set Amperage Graph Axis Bounds
                ChartWindow.ChartAreas("ChartAmps").AxisX.Minimum = CDbl(txtMinX.Text)
                ChartWindow.ChartAreas("ChartAmps").AxisX.Maximum = CDbl(txtMaxX.Text)
                ChartWindow.ChartAreas("ChartAmps").AxisY.Minimum = CDbl(txtMinYAmps.Text)
                ChartWindow.ChartAreas("ChartAmps").AxisY.Maximum = CDbl(txtMaxYAmps.Text)
                Dim AmpsRange = ChartWindow.ChartAreas("ChartAmps").AxisY.Maximum - ChartWindow.ChartAreas("ChartAmps").AxisY.Minimum
                ChartWindow.ChartAreas("ChartAmps").AxisY.Interval = AmpsRange / 4

            End If

            If FreqShown Or FreqCmdShown Then

                'Set Frequency Graph Axis Bounds
                ChartWindow.ChartAreas("ChartFreq").AxisX.Minimum = CDbl(txtMinX.Text)
                ChartWindow.ChartAreas("ChartFreq").AxisX.Maximum = CDbl(txtMaxX.Text)
                ChartWindow.ChartAreas("ChartFreq").AxisY.Minimum = CDbl(txtMinYFreq.Text)
                ChartWindow.ChartAreas("ChartFreq").AxisY.Maximum = CDbl(txtMaxYFreq.Text)
                Dim FreqRange = ChartWindow.ChartAreas("ChartFreq").AxisY.Maximum - ChartWindow.ChartAreas("ChartFreq").AxisY.Minimum
                ChartWindow.ChartAreas("ChartFreq").AxisY.Interval = FreqRange / 4

            End If

        Catch ex As Exception
            ' Non-numeric text makes Double.Parse throw, so invalid input lands here, as does a
            ' chart lookup error.
            MsgBox("Failed to update ranges", MsgBoxStyle.OkOnly, "Bad Input")
        End Try

    End Sub

    Private Sub frmDspWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Only series already in the chart are changed, so the constructor calls this after all series
    ''' have been added.
    ''' </summary>
    Private Sub setThickness(pix As Integer)
        'Traverses through series and sets the thickness of marks

        For Each series As DataVisualization.Charting.Series In ChartWindow.Series
            series.BorderWidth = pix
        Next

    End Sub
    ''' <summary>
    ''' Only this button's event is handled; switching to RadioButton2 is caught when RadioButton1
    ''' loses its check while RadioButton2 holds it.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        'Set line thickness

        If RadioButton1.Checked Then
            setThickness(1)
        ElseIf RadioButton2.Checked Then
            setThickness(2)
        End If

    End Sub
    ''' <summary>
    ''' The slider value is used directly as a point index. Each series holds maxData points and the
    ''' constructor sets TrackBar1.Maximum to maxData - 1, so the index stays in range. The text box
    ''' shows the matching X, for example 250 gives 0.25.
    ''' </summary>
    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        'Used to display values on chart
        txtSliderValue.Text = (TrackBar1.Value) / 1000

        For Each series As DataVisualization.Charting.Series In ChartWindow.Series
            ' The label on the previously selected point is turned off first, so only one point
            ' per series is labelled at a time.
            series.Points(lastSliderValue).IsValueShownAsLabel = False
            series.Points(TrackBar1.Value).IsValueShownAsLabel = True
        Next

        ' Remembered so the next scroll can clear this point's label. It starts at 0, so the first
        ' move clears point 0.
        lastSliderValue = TrackBar1.Value

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        'Close form 
        Me.Close()

    End Sub

    '---- CLASS-LEVEL DECLARATIONS ----------------------------------
    Private VaArray As Integer()
    Private VbArray As Integer()
    Private VcArray As Integer()
    Private IaArray As Integer()
    Private IbArray As Integer()
    Private IcArray As Integer()
    Private VbusArray As Integer()
    Private IbusArray As Integer()
    ''' <summary>
    ''' Frequency arrays are Double, while the voltage and current arrays are Integer, so a field
    ''' such as 12.7 is rounded when stored in them but kept exact here.
    ''' </summary>
    Private FreqArray As Double()
    Private FreqCmdArray As Double()
    Private StateArray As Integer()
    ''' <summary>
    ''' Set once in the constructor, these flags decide which series exist, so every later lookup by
    ''' series name is guarded by the matching flag.
    ''' </summary>
    Private VaShown As Boolean
    Private VbShown As Boolean
    Private VcShown As Boolean
    Private VbusShown As Boolean
    Private IaShown As Boolean
    Private IbShown As Boolean
    Private IcShown As Boolean
    Private IbusShown As Boolean
    Private FreqShown As Boolean
    Private FreqCmdShown As Boolean
    ''' <summary>
    ''' Index of the point whose value label TrackBar1_Scroll last turned on.
    ''' </summary>
    Private lastSliderValue As Integer = 0
End Class
