' Draws drive state over time as a step line, with x as whole seconds since the first event that
' has a code and y as a fixed level for each state. The constructor passes each event log item to
' drawRunTimePoint, which appends chart points and counts starts, stops and faults into runStats.
' It then takes lifetime totals from calculateRunStatistics over the whole range. The pan buttons,
' the zoom track bar and a mouse drag each move the x-axis window and call calculateRunStatistics
' again with publish on, so the Displayed group follows the visible range. Right-clicking a point
' selects its row in Form1's event list, and hovering shows the time under the cursor.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Public Class frmRunTime
    ''' <summary>
    ''' Each state is drawn at its own y level, set in the constructor: running 3 (shifted slightly
    ''' lower per run), unknown 2, stopped 1, off 0.
    ''' </summary>
    Public Enum driveState
        running
        stopped
        off
        unknown
    End Enum
    ''' <summary>
    ''' Chooses the marker that drawRunTimePoint puts on a point; only fault and stopCmd draw one,
    ''' and the other values leave the point unmarked.
    ''' </summary>
    Public Enum driveEvent
        none
        fault
        lockout
        warning
        limit
        stopCmd
    End Enum
    ''' <summary>
    ''' Counters in seconds and event counts; runStats is filled while points are drawn, and
    ''' calculateRunStatistics builds a new one for any time window.
    ''' </summary>
    Private Class RunStatistics
        Public totalTime As Integer = 0
        Public runTime As Integer = 0
        Public starts As Integer = 0
        Public stops As Integer = 0
        Public faults As Integer = 0
        Public faultStops As Integer = 0
    End Class

    ''' <summary>
    ''' Kept so each navigation action can recompute statistics for the new window; an item with an
    ''' empty eventCode marks the end of a file.
    ''' </summary>
    Private runEvents As List(Of EventLogItem)

    Private y_running As Integer
    Private y_stopped As Integer
    Private y_off As Double
    Private y_unknown As Double
    Private color_running As Color
    Private color_stopped As Color
    Private color_off As Color
    Private color_faultMarker As Color
    Private color_stopMarker As Color
    Private color_unknown As Color
    Private size_faultMarker As Integer
    Private size_faultStopMarker As Integer
    Private size_stopMarker As Integer
    Private style_faultMarker As MarkerStyle
    Private style_stopMarker As MarkerStyle
    ''' <summary>
    ''' Axis bounds are seconds relative to initialTime; xMin is never assigned here, so it stays 0
    ''' and the chart always starts at the first coded event.
    ''' </summary>
    Private yMin As Integer
    Private yMax As Integer
    Private xMax As Integer
    Private xMin As Integer
    ''' <summary>
    ''' Width in seconds of the visible window; the pan buttons step by it or by half of it, and the
    ''' zoom code rewrites it.
    ''' </summary>
    Private xWidth As Integer
    Private xWidthMin As Integer
    ''' <summary>
    ''' One track-bar step is this many seconds (3600); zoomWidthMax is set to the full span xMax.
    ''' </summary>
    Private zoomWidthMin As Integer
    Private zoomWidthMax As Integer
    ''' <summary>
    ''' A run's level is y_running - yOffset / 100, so with steps of 10 and a cap of 30 successive
    ''' runs sit at 2.9, 2.8, 2.7, 3.0 and then repeat.
    ''' </summary>
    Private yOffsetIncrement As Integer
    Private yOffsetMax As Integer
    ''' <summary>
    ''' Fault labels are switched on automatically only while the fault-stop count is at most this.
    ''' </summary>
    Private labelsMax As Integer '# fault stops
    Private dateFormat As String
    ''' <summary>
    ''' Time of the first coded event and the same time in whole seconds since DateTime's zero;
    ''' every x value is an offset from it.
    ''' </summary>
    Private initialTime As Date
    Private initialSeconds As Long

    Private startTime As Date
    Private endTime As Date

    Private runStats As RunStatistics

    ''' <summary>
    ''' State of the previously drawn point, used to detect state changes; it starts as unknown, so
    ''' a first unknown point is not a change.
    ''' </summary>
    Private lastState As driveState
    Private lastKnownSeconds As Long
    Private yOffset As Integer
    ''' <summary>
    ''' Mirrors CheckBoxFaultLabels so the automatic label rules toggle the box only when it would
    ''' actually change.
    ''' </summary>
    Private labelsShown As Boolean

    ''' <summary>
    ''' X value where a left drag began, clamped to the visible window and consumed by
    ''' Chart1_MouseUp.
    ''' </summary>
    Private startx As Integer

    ''' <summary>
    ''' Plots the run-time events (searchRuntimeEvents) as drive state over time, x being seconds
    ''' since the first event, and fills the Lifetime group.
    ''' </summary>
    Public Sub New(events As List(Of EventLogItem))
        InitializeComponent()
        runEvents = events

        y_running = 3
        y_stopped = 1
        y_off = 0
        y_unknown = 2
        yMin = -1
        yMax = 4
        color_running = System.Drawing.Color.FromArgb(0, 255, 64) 'green
        color_stopped = Color.Orange
        color_off = Color.Gray
        color_unknown = Color.Goldenrod
        color_faultMarker = Color.Red
        color_stopMarker = Color.Blue
        size_faultMarker = 7
        size_faultStopMarker = 11
        size_stopMarker = 7
        style_faultMarker = MarkerStyle.Circle
        style_stopMarker = MarkerStyle.Square
        labelsMax = 20
        zoomWidthMin = 3600
        yOffsetIncrement = 10
        yOffsetMax = 30
        dateFormat = "MMM dd, yyyy  hh:mm tt"
        runStats = New RunStatistics
        lastState = driveState.unknown

        ' A single line series holds every point; later code addresses it as Series(0).
        Chart1.Series.Add("Runtime")
        Chart1.Series(0).ChartType = SeriesChartType.Line
        Chart1.Series(0).BorderWidth = 2
        Chart1.ChartAreas(0).AxisY.Minimum = yMin
        Chart1.ChartAreas(0).AxisY.Maximum = yMax

        lblTimeShown.Text = ""
        ' Items with an empty eventCode are end-of-file markers, so the time origin comes from the
        ' first real event; with none, the chart stays empty and no totals are filled.
        Dim first As EventLogItem = runEvents.FirstOrDefault(Function(ev) ev.eventCode <> "")
        If first Is Nothing Then Exit Sub
        initialTime = first.getFullDate()
        ' Ticks / TicksPerSecond is a Double division, and assigning it to a Long rounds to the
        ' nearest second rather than truncating.
        initialSeconds = initialTime.Ticks / TimeSpan.TicksPerSecond

        ' x is not reset for end-of-file items, so their unknown point is placed at the time of
        ' that file's last event.
        Dim x As Integer = 0
        For Each eli As EventLogItem In runEvents
            If eli.eventCode = "" Then
                ' End of a file: a run ends at the file's last event and the state is unknown.
                drawRunTimePoint(driveState.unknown, x, driveEvent.none, eli, "", True)
                Continue For
            End If
            ' Example: an event two hours after the first gets x = 7200.
            x = CInt(CLng(eli.getFullDate().Ticks / TimeSpan.TicksPerSecond) - initialSeconds)
            ' Max is used so xMax holds the largest offset even if a later item has an earlier
            ' time.
            xMax = Math.Max(xMax, x)
            ' eventCode is compared as a number here; codes 1111 to 1114 plot as running, a Fault
            ' type as unknown with a fault marker, and codes 1103, 1101 and 1110 as stopped with a
            ' stop marker. Any other item adds no point.
            If eli.eventCode >= 1111 And eli.eventCode <= 1114 Then
                drawRunTimePoint(driveState.running, x, driveEvent.none, eli)
            ElseIf eli.eventType = "Fault" Then
                drawRunTimePoint(driveState.unknown, x, driveEvent.fault, eli)
            ElseIf eli.eventCode = 1103 Or eli.eventCode = 1101 Or eli.eventCode = 1110 Then
                drawRunTimePoint(driveState.stopped, x, driveEvent.stopCmd, eli)
            End If
        Next

        ' Lifetime figures are recomputed by replaying all events over the full span; they are
        ' separate from the runStats counters gathered while drawing.
        Dim lifetime As RunStatistics = calculateRunStatistics(runEvents, initialSeconds, initialSeconds + xMax)
        ' Total is the span from the first to the last event, in up to three units without years;
        ' for example, 90061 seconds gives "1 Day, 1 Hour, 1 Minute".
        lblTotal.Text = formatTimeCount(xMax, False, 3, ", ")
        lblRunTime.Text = formatTimeCount(lifetime.runTime, False, 3, ", ")
        lblStarts.Text = lifetime.starts
        lblStops.Text = lifetime.stops
        lblFaults.Text = lifetime.faults
        lblFaultStops.Text = lifetime.faultStops
        lblFromTime.Text = initialTime.ToString(dateFormat)
        lblToTime.Text = getDateFromOffset(xMax).ToString(dateFormat)

        zoomWidthMax = xMax
        TrackBarZoom.Minimum = 1
        ' Example: xMax = 9000 gives Ceiling(2.5) = 3 steps, and Max keeps at least 1 for a span
        ' under an hour.
        TrackBarZoom.Maximum = Math.Max(1, CInt(Math.Ceiling(xMax / zoomWidthMin)))
        TrackBarZoom.Value = TrackBarZoom.Maximum

        ' The whole range is shown first, with the fault labels when they fit.
        xWidth = xMax
        Chart1.ChartAreas(0).AxisX.Minimum = xMin
        Chart1.ChartAreas(0).AxisX.Maximum = xMax
        lblTimeShown.Text = formatTimeCount(xMax, True, 2, "," & System.Environment.NewLine)
        ' Setting Checked raises CheckedChanged, which adds or clears the labels; this decision
        ' uses runStats from drawing, not the lifetime totals.
        CheckBoxFaultLabels.Checked = runStats.faultStops <= labelsMax
    End Sub

    Private Sub frmRunTime_Load(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Replays events while tracking a state: events before startSeconds only set the starting
    ''' state, events inside the window add to the counts, and the first event after endSeconds
    ''' closes any open run at endSeconds and ends the scan. A run still open at an end-of-file
    ''' marker is closed at that file's last event time. With publish set, the totals also go to the
    ''' Displayed group.
    ''' </summary>
    Private Function calculateRunStatistics(events As List(Of EventLogItem), startSeconds As Long, endSeconds As Long, Optional publish As Boolean = False) As RunStatistics
        Dim stats As New RunStatistics
        Dim state As driveState = driveState.unknown
        Dim curr As Long = 0
        Dim lastRunningStart As Long = 0
        For Each eli As EventLogItem In events
            If eli.eventCode = "" Then 'EOF
                ' On an end-of-file item, curr still holds the previous event's time, so the run
                ' ends at the file's last event, and only when that event is inside or after the
                ' window start.
                If state = driveState.running AndAlso curr >= startSeconds Then
                    stats.runTime += curr - lastRunningStart
                    stats.stops += 1
                End If
                state = driveState.unknown
                'End the statistics
            Else
                Dim time As Date = eli.getFullDate()
                curr = time.Ticks / TimeSpan.TicksPerSecond
                If curr < startSeconds Then
                    'determine the initial state, but don't add to the statistics
                    If eli.eventCode >= 1111 And eli.eventCode <= 1114 Then
                        state = driveState.running
                        ' A run begun before the window is counted only from the window start; a
                        ' run starting 100 seconds before a window that begins at 1000 counts from
                        ' 1000.
                        lastRunningStart = startSeconds 'assume that the drive was running since the start time of the desired range
                    ElseIf eli.eventType = "Fault" Or eli.eventCode = 1103 Or eli.eventCode = 1101 Or eli.eventCode = 1110 Then
                        ' A stop or fault before the window leaves the state unknown, so nothing
                        ' is counted until a running event appears inside the window.
                        state = driveState.unknown 'drive should be stopped after the event, but it is unknown what state it was in before the event
                    Else
                        'do nothing: drive state is unchanged
                    End If
                ElseIf curr > endSeconds Then
                    'end the statistics
                    If state = driveState.running Then
                        ' The open run is cut at the window's right edge, and Exit For means
                        ' events in later files are never read.
                        stats.runTime += endSeconds - lastRunningStart
                    Else
                        'drive is fully stopped, so don't add anything to the run time
                    End If
                    'exit the For loop before the End of File is reached
                    Exit For
                Else
                    'Add to the statistics
                    If eli.eventCode >= 1111 And eli.eventCode <= 1114 Then
                        ' Each running-code event in the window adds a start and resets the run
                        ' timer to curr.
                        state = driveState.running
                        lastRunningStart = curr
                        stats.starts += 1
                    ElseIf eli.eventType = "Fault" Then
                        ' Every fault is counted, but only one that interrupts a run also closes
                        ' the run and counts as a fault stop.
                        stats.faults += 1
                        If state = driveState.running Then
                            stats.faultStops += 1
                            stats.runTime += curr - lastRunningStart
                            stats.stops += 1
                        End If
                        state = driveState.unknown
                    ElseIf eli.eventCode = 1103 Or eli.eventCode = 1101 Or eli.eventCode = 1110 Then
                        If state = driveState.running Then
                            stats.runTime += curr - lastRunningStart
                            stats.stops += 1
                        End If
                        state = driveState.unknown
                    Else
                        'assume no state change
                    End If
                End If
            End If
        Next 'next EOF eventLogItem
        'publish calculations from new RunStatistics object to the statistics boxes
        If publish Then
            ' Seconds are measured from DateTime's zero, so multiplying by TicksPerSecond rebuilds
            ' the window's edge dates.
            GroupBoxDisplayed.Visible = True
            lblDisplayedTotal.Text = formatTimeCount(endSeconds - startSeconds, False, 3, ", ")
            lblDisplayedFaults.Text = stats.faults
            lblDisplayedFaultStops.Text = stats.faultStops
            lblDisplayedRunTime.Text = formatTimeCount(stats.runTime, False, 3, ", ")
            lblDisplayedStarts.Text = stats.starts
            lblDisplayedStops.Text = stats.stops

            lblDisplayedFromTime.Text = New Date(startSeconds * TimeSpan.TicksPerSecond).ToString(dateFormat)
            lblDisplayedToTime.Text = New Date(endSeconds * TimeSpan.TicksPerSecond).ToString(dateFormat)

            ' The label rule here uses the visible window's fault-stop count, so zooming into a
            ' busy stretch can switch labels on or off.
            If stats.faultStops <= Me.labelsMax Then
                'fault labels show badly when many faults are shown
                'automatically turn them on and off based on this calculation
                If Not labelsShown Then
                    'show the fault labels since they aren't
                    'displayed yet, but will fit on the screen
                    CheckBoxFaultLabels.Checked = True

                End If
            Else
                If labelsShown Then
                    CheckBoxFaultLabels.Checked = False
                End If
            End If

        Else
            'just return stats
        End If
        Return stats
    End Function

    ''' <summary>
    ''' Appends the points for one event. When the state changes, it first adds a point at the same
    ''' x on the old state's level, so the line steps vertically. An event that keeps the state, has
    ''' no marker or tooltip and is not an end of file adds nothing, so flat stretches hold only
    ''' their end points. It also updates the runStats counters and sets lastState for the next
    ''' call.
    ''' </summary>
    Public Sub drawRunTimePoint(state As driveState, time As Integer, ev As driveEvent, eli As EventLogItem, Optional toolText As String = "", Optional ByVal endFile As Boolean = False)
        'run time statistics
        Dim pointColor As Color = color_running
        Dim customColor As Color = pointColor

        Dim newPoint As DataVisualization.Charting.DataPoint
        ' This comparison drives the step point, the run-level cycling, the start and stop counts
        ' and the marker placement below.
        Dim stateChange As Boolean = state <> lastState


        ' The step point sits at the old level, so a run from x=100 to a stop at x=500 draws (100,
        ' 2.9), (500, 2.9) and then (500, 1).
        If stateChange AndAlso Chart1.Series(0).Points.Count > 0 Then
            Select Case lastState
                Case driveState.running
                    'running drives' layers are offset in order to make each layer visible even when layered
                    Chart1.Series(0).Points.AddXY(time, y_running - yOffset / 100)
                Case driveState.stopped
                    Chart1.Series(0).Points.AddXY(time, y_stopped)
                    pointColor = color_stopped
                Case driveState.off
                    Chart1.Series(0).Points.AddXY(time, y_off)
                    pointColor = color_off
                Case Else
                    'state = driveState.unknown 
                    'i.e. fault reset while drive is running

                    Chart1.Series(0).Points.AddXY(time, y_unknown)
                    pointColor = color_unknown
            End Select
            ' The step point takes the old state's color, and pointColor stays that color for the
            ' new point below.
            Chart1.Series(0).Points(Chart1.Series(0).Points.Count - 1).Color = pointColor
            ' The offset advances before the new running point is added, so each new run starts on
            ' the next level in the cycle.
            If state = driveState.running Then
                If yOffset >= yOffsetMax Then
                    yOffset = 0
                Else
                    yOffset += yOffsetIncrement
                End If
            End If
        Else
            If ev = driveEvent.none And toolText = "" And Chart1.Series(0).Points.Count <> 0 And Not endFile Then
                Exit Sub
            End If
        End If

        ' The point for the new state itself; starts count entries into running, and stops count
        ' changes from running to stopped or off.
        Select Case state
            Case driveState.running
                'running drives' layers are offset in order to make each layer visible even when layered
                Chart1.Series(0).Points.AddXY(time, y_running - yOffset / 100)
                If stateChange Then
                    runStats.starts += 1
                End If
            Case driveState.stopped
                Chart1.Series(0).Points.AddXY(time, y_stopped)
                If stateChange AndAlso lastState = driveState.running Then
                    runStats.stops += 1
                End If
                customColor = color_stopped
            Case driveState.off
                Chart1.Series(0).Points.AddXY(time, y_off)
                If stateChange AndAlso lastState = driveState.running Then
                    runStats.stops += 1
                End If
                customColor = color_off
            Case Else
                Chart1.Series(0).Points.AddXY(time, y_unknown)
                customColor = color_unknown
        End Select

        'format of new point
        newPoint = Chart1.Series(0).Points(Chart1.Series(0).Points.Count - 1)

        ' On a state change the new point keeps the old state's color; otherwise it takes its own
        ' state's color.
        If stateChange Then
            newPoint.Color = pointColor
        Else
            newPoint.Color = customColor 'don't show redundant points
        End If

        ' At a file end with a change, the unknown-level point is removed and the step point
        ' becomes the target, so a run that was on extends to the file's last event instead of
        ' dropping to unknown.
        If endFile Then
            'extend last point if it was running (only remove redundancies), else (if stopped) show redundancies
            If stateChange Then
                'remove redundant point
                Chart1.Series(0).Points.Remove(newPoint)
                newPoint = Chart1.Series(0).Points(Chart1.Series(0).Points.Count - 1) 'get the previous point 
            End If
        Else
            ' For an ordinary change, the marker, tooltip and tag move to the step point at the
            ' old level, unless that level is unknown. A fault that stops a run therefore marks a
            ' point with the running color, which showLabels depends on.
            If stateChange And Chart1.Series(0).Points.Count > 1 Then
                newPoint.BorderWidth = 0 'don''t show marker between changes in state...this should erase when the actual marker is drawn
                If lastState <> driveState.unknown Then
                    newPoint = Chart1.Series(0).Points(Chart1.Series(0).Points.Count - 2) 'get the old point to overwrite what was a no state change thing to a stateChange thing
                End If
            End If
        End If

        If toolText <> "" Then
            newPoint.ToolTip = toolText
        End If

        Select Case ev
            Case driveEvent.none
                'mark nothing...
            Case driveEvent.fault
                ' A fault that interrupts a run gets the larger marker (11 instead of 7) and also
                ' counts as a fault stop.
                newPoint.MarkerStyle = style_faultMarker
                newPoint.MarkerColor = color_faultMarker
                newPoint.MarkerSize = size_faultMarker
                runStats.faults += 1
                If lastState = driveState.running Then
                    runStats.faultStops += 1
                    newPoint.MarkerSize = size_faultStopMarker
                End If
            Case driveEvent.stopCmd
                ' A stop marker is drawn only when the stop ends a run; a stop from any other
                ' state stays unmarked.
                If lastState = driveState.running Then
                    'show a stop marker thing...
                    newPoint.MarkerStyle = style_stopMarker
                    newPoint.MarkerColor = color_stopMarker
                    newPoint.MarkerSize = size_stopMarker
                Else
                    'don't add a marker
                End If

        End Select

        ' The tag keeps the source item so the mouse handlers can read its time, file and text.
        newPoint.Tag = eli
        If eli.eventName <> "" Then
            If toolText <> "" Then
                newPoint.ToolTip = newPoint.ToolTip & System.Environment.NewLine & eli.eventName
            Else
                newPoint.ToolTip = eli.eventName
            End If
        End If
        ' Updated last, because every check above compares against the previous state.
        lastState = state
    End Sub


    ''' <summary>
    ''' Steps one window width left. When less than one width remains, it snaps to [xMin,
    ''' min(xWidth, xMax)]. Example with width 3600: [5000, 8600] moves to [1400, 5000], and the
    ''' next click snaps to [0, 3600]. Any exception is ignored.
    ''' </summary>
    Private Sub btnLeft_Click(sender As Object, e As EventArgs) Handles btnLeft.Click
        Try
            With Chart1.ChartAreas(0).AxisX
                If .Minimum > (xMin + xWidth) Then
                    .Minimum -= xWidth
                    .Maximum = .Minimum + xWidth
                Else
                    .Minimum = xMin
                    If xMax > xWidth Then
                        .Maximum = xWidth
                    Else
                        .Maximum = xMax
                    End If

                End If
                calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnLeft: steps one width right and snaps to [xMax - xWidth, xMax] near the end, or
    ''' to the full range when the span is narrower than the width.
    ''' </summary>
    Private Sub btnRight_Click(sender As Object, e As EventArgs) Handles btnRight.Click
        With Chart1.ChartAreas(0).AxisX
            If .Maximum < (xMax - xWidth) Then
                .Maximum += xWidth
                .Minimum = .Maximum - xWidth
            Else
                .Maximum = xMax
                If xMax > xWidth Then
                    .Minimum = xMax - xWidth
                Else
                    .Minimum = xMin
                End If
            End If
            calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)
        End With
    End Sub

    ''' <summary>
    ''' Shifts by half a width while keeping the width; with width 3600, [5000, 8600] becomes [3200,
    ''' 6800], and a shift past xMin snaps to the start.
    ''' </summary>
    Private Sub btnLeft_half_Click(sender As Object, e As EventArgs) Handles btnLeft_half.Click
        With Chart1.ChartAreas(0).AxisX
            Dim halfWidth As Integer = xWidth \ 2
            If .Minimum > (xMin + halfWidth) Then
                .Minimum -= halfWidth
                .Maximum = .Minimum + xWidth
            Else
                .Minimum = xMin
                If xMax > xWidth Then
                    .Maximum = xWidth
                Else
                    .Maximum = xMax
                End If
            End If
            calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)
        End With
    End Sub

    ''' <summary>
    ''' Shifts by half a width toward xMax, snapping the right edge to xMax when less than half a
    ''' width remains.
    ''' </summary>
    Private Sub btnRight_half_Click(sender As Object, e As EventArgs) Handles btnRight_half.Click
        With Chart1.ChartAreas(0).AxisX
            Dim halfWidth As Integer = xWidth \ 2
            If .Maximum < (xMax - halfWidth) Then
                .Maximum += halfWidth
                .Minimum = .Maximum - xWidth
            Else

                .Maximum = xMax
                If xMax > xWidth Then
                    .Minimum = xMax - xWidth
                Else
                    .Minimum = xMin
                End If
            End If
            calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)
        End With
    End Sub

    Private Sub TrackBarZoom_Scroll(sender As TrackBar, _
                                ByVal e As EventArgs) Handles TrackBarZoom.Scroll
        ' The track-bar value times 3600 seconds is the new window width; for example, value 5
        ' shows five hours.
        changeGraphZoom(sender.Value * Me.zoomWidthMin)

    End Sub

    ''' <summary>
    ''' Setting the bar to its maximum only moves the slider; changeGraphZoom(xMax) is what widens
    ''' the window.
    ''' </summary>
    Private Sub btnShowAll_Click(sender As Object, e As EventArgs) Handles btnShowAll.Click
        Me.TrackBarZoom.Value = Me.TrackBarZoom.Maximum
        Me.changeGraphZoom(xMax)
    End Sub

    ''' <summary>
    ''' Sets a new window width around the current one. Zooming in keeps the right edge if the
    ''' window touches xMax, keeps the left edge if it touches xMin, and otherwise trims evenly from
    ''' both sides. Zooming out grows one second at a time, alternating sides and starting on the
    ''' right, until the width is reached or both ends are at their limits. Exceptions are ignored.
    ''' </summary>
    Public Sub changeGraphZoom(ByVal newWidth As Integer)
        Try
            Me.lblTimeShown.Text = Me.formatTimeCount(newWidth, True, 2, "," & System.Environment.NewLine)
            Me.lblDisplayedTotal.Text = Me.formatTimeCount(newWidth, False, 3, ", ")
            With Chart1.ChartAreas(0).AxisX
                Dim oldWidth As Integer = xWidth
                xWidth = newWidth
                Dim minimum As Integer = CInt(.Minimum)
                Dim maximum As Integer = CInt(.Maximum)
                Dim leftwards As Boolean = False
                If newWidth = oldWidth Then
                    Exit Sub 'do nothing
                ElseIf newWidth < oldWidth Then
                    'zooming in: decrease points from both ends to achieve the new zoom
                    If maximum = xMax Then
                        minimum = maximum - newWidth
                    ElseIf minimum = xMin Then
                        maximum = minimum + newWidth
                    Else
                        ' Example: [1000, 8200] zoomed from 7200 to 3600 seconds gives maximum
                        ' 8200 - 1800 = 6400 and minimum 2800.
                        maximum -= (oldWidth - newWidth) \ 2
                        minimum = maximum - xWidth
                    End If
                Else
                    'zooming out: increase points from both ends until it equals the width...adjust so that it doens't overlap both ends
                    Do While ((maximum - minimum) < xWidth)
                        ' When the left side is already at xMin, the right side grows on every
                        ' turn; when the right side is at xMax, the right-hand turns do nothing
                        ' and only left-hand turns widen the window.
                        If leftwards And minimum > xMin Then
                            minimum -= 1
                        ElseIf maximum < xMax Then
                            maximum += 1
                        End If
                        leftwards = Not leftwards 'alternating directions of expansion

                        If maximum >= xMax And minimum <= xMin Then
                            Exit Do
                        End If
                    Loop
                End If

                .Minimum = minimum
                .Maximum = maximum

                'if whole graph, show fault labels according to specification

                If maximum = xMax And minimum = xMin Then
                    If runStats.faultStops <= Me.labelsMax Then
                        If Not labelsShown Then
                            'show the fault labels since they aren't
                            'displayed yet, but will fit on the screen
                            CheckBoxFaultLabels.Checked = True

                        End If
                    Else
                        If labelsShown Then
                            CheckBoxFaultLabels.Checked = False
                        End If
                    End If
                Else
                    GroupBoxDisplayed.Visible = True
                End If
                calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records where a left drag starts, in axis seconds, clamped to the visible window so a press
    ''' in the margin still gives a valid edge.
    ''' </summary>
    Private Sub Chart1_MouseDown(sender As DataVisualization.Charting.Chart, e As MouseEventArgs) Handles Chart1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            startx = CInt(Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
            If startx < Chart1.ChartAreas(0).AxisX.Minimum Then
                startx = CInt(Chart1.ChartAreas(0).AxisX.Minimum)
            End If
            If startx > Chart1.ChartAreas(0).AxisX.Maximum Then
                startx = CInt(Chart1.ChartAreas(0).AxisX.Maximum)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A left drag zooms to the dragged span, and a right click on a tagged point selects that
    ''' event in Form1's list. Any exception is ignored.
    ''' </summary>
    Private Sub Chart1_MouseUp(sender As DataVisualization.Charting.Chart, e As MouseEventArgs) Handles Chart1.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then

                With Chart1.ChartAreas(0).AxisX
                    Dim xPos As Double = e.X
                    ' The pixel is clamped to the chart's width before conversion, and the value
                    ' is then clamped to the visible window.
                    If e.X < 0 Then
                        xPos = 0
                    ElseIf e.X >= sender.Width Then
                        xPos = sender.Width - 1
                    End If
                    Dim endx As Integer = CInt(.PixelPositionToValue(xPos))
                    'If cursor was not in the chart model, assign the leftmost or rightmost value

                    If endx < .Minimum Then
                        endx = CInt(.Minimum)
                    End If

                    If endx > .Maximum Then
                        endx = CInt(.Maximum)
                    End If

                    ' Swapping allows dragging in either direction.
                    If endx < startx Then
                        Dim buffer = startx
                        startx = endx
                        endx = buffer
                    End If

                    Dim newWidth As Integer = endx - startx
                    ' Spans under 60 seconds are treated as plain clicks and leave the view
                    ' unchanged.
                    If newWidth < 60 Then Exit Sub
                    If newWidth <= Me.zoomWidthMin Then
                        TrackBarZoom.Value = TrackBarZoom.Minimum
                        Me.lblTimeShown.Text = Me.formatTimeCount(newWidth, True, 2, "," & System.Environment.NewLine)
                    ElseIf newWidth >= Me.zoomWidthMax Then
                        TrackBarZoom.Value = TrackBarZoom.Maximum
                        Me.lblTimeShown.Text = Me.formatTimeCount(newWidth, True, 2, "," & System.Environment.NewLine)
                    Else
                        ' The slider is set to the nearest whole hour below the span, for example
                        ' 2 for 9000 seconds; the window itself uses the exact span.
                        TrackBarZoom.Value = newWidth \ Me.zoomWidthMin
                        Me.lblTimeShown.Text = Me.formatTimeCount(newWidth, True, 2, "," & System.Environment.NewLine)
                    End If
                    Me.xWidth = newWidth

                    .Minimum = startx
                    .Maximum = endx
                    calculateRunStatistics(runEvents, .Minimum + initialSeconds, .Maximum + initialSeconds, True)
                End With
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                Dim result As HitTestResult = Chart1.HitTest(e.X, e.Y)
                If result.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
                    Dim eventPoint As DataVisualization.Charting.DataPoint = result.Object
                    If eventPoint.Tag Is Nothing Then
                        Exit Sub
                    End If

                    Dim eli As EventLogItem = eventPoint.Tag
                    ' When the item's file differs, the file combo is switched to that file before
                    ' the list rows are searched.
                    If Not Form1.cboEventFiles.Text.Equals(eli.file) Then
                        Form1.cboEventFiles.Text = eli.file
                    End If

                    Dim itemCount As Integer = 0
                    For Each liitem As Object In Form1.lvEvents.Items
                        ' The first row whose text equals the item's Text is selected, scrolled
                        ' into view and focused.
                        If liitem.text.Equals(eli.Text) Then
                            Form1.lvEvents.Items(itemCount).Selected = True
                            Form1.lvEvents.Items(itemCount).Focused = True
                            Form1.lvEvents.Items(itemCount).EnsureVisible()
                            Form1.lvEvents.Select()
                            Form1.Focus()
                            Exit For
                        End If
                        itemCount += 1
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a duration from the largest units first, writing at most maxDivisions units and
    ''' skipping units that would be zero. Example: 3700000 seconds with two units gives "6 Weeks,
    ''' 19 Hours", and 86700 gives "1 Day, 5 Minutes". A year is 52 weeks (31449600 seconds) and is
    ''' used only when estimateYears is set; zero seconds gives an empty string.
    ''' </summary>
    Private Function formatTimeCount(ByVal seconds As Integer, _
                                    Optional ByVal estimateYears As Boolean = False, _
                                    Optional ByVal maxDivisions As Integer = 2, _
                                    Optional ByVal separator As String = ", ") As String

        Dim result As String = ""
        Dim num As Integer = 0
        Dim divisionName As String = ""
        Dim i As Integer = 0
        Do While seconds > 0 And i < maxDivisions

            If estimateYears And seconds >= 31449600 Then
                num = seconds \ 31449600
                seconds = seconds Mod (31449600)
                divisionName = "Year"
            ElseIf seconds >= 604800 Then
                num = seconds \ 604800
                seconds = seconds Mod 604800
                divisionName = "Week"
            ElseIf seconds >= 86400 Then
                num = seconds \ 86400
                seconds = seconds Mod 86400
                divisionName = "Day"
            ElseIf seconds >= 3600 Then
                num = seconds \ 3600
                seconds = seconds Mod 3600
                divisionName = "Hour"
            ElseIf seconds >= 60 Then
                num = seconds \ 60
                seconds = seconds Mod 60
                divisionName = "Minute"
            Else
                num = seconds
                seconds = 0
                divisionName = "Second"
            End If
            ' Any count other than 1 takes a plural, so 0 would also read as plural.
            If num <> 1 Then
                divisionName = divisionName & "s"
            End If
            If i <> 0 Then
                result = result & separator
            End If
            result = result & num & " " & divisionName
            i += 1
        Loop

        Return result
    End Function

    ''' <summary>
    ''' Labels only fault-marked points drawn in the running color, which drawRunTimePoint produces
    ''' only when a fault interrupts a run; each label is that event's name taken from the tag.
    ''' </summary>
    Private Sub showLabels()
        For Each dataPoint In Chart1.Series(0).Points
            If dataPoint.MarkerStyle <> DataVisualization.Charting.MarkerStyle.None AndAlso dataPoint.MarkerColor = color_faultMarker Then

                If dataPoint.Color = color_running Then
                    'show only labels for running fault (meaning stopped by fault)
                    Dim eli As EventLogItem = dataPoint.Tag
                    dataPoint.Label = eli.eventName
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears every label, including any that were set by other code.
    ''' </summary>
    Private Sub hideLabels()
        For Each dataPoint In Chart1.Series(0).Points
            If dataPoint.Label <> "" Then
                dataPoint.Label = ""
            End If
        Next
    End Sub
    ''' <summary>
    ''' Keeps labelsShown in step with the box; the automatic label rules work by setting Checked,
    ''' which runs this handler.
    ''' </summary>
    Private Sub CheckBoxFaultLabels_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBoxFaultLabels.CheckedChanged

        If sender.Checked Then
            showLabels()
            labelsShown = True
        Else
            hideLabels()
            labelsShown = False
        End If

    End Sub

    'converts an offset in seconds from the initial time into a date
    Private Function getDateFromOffset(ByVal offset As Long) As Date
        Return initialTime.AddSeconds(offset)
    End Function

    Private Sub Chart1_MouseEnter(sender As Object, e As EventArgs) Handles Chart1.MouseEnter
        lblMouseTime.Visible = True
    End Sub

    Private Sub Chart1_MouseLeave(sender As Object, e As EventArgs) Handles Chart1.MouseLeave
        lblMouseTime.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the time under the cursor. Over a tagged point it uses the event's own time; elsewhere
    ''' it converts the axis position back to a date. Positions outside the visible window leave the
    ''' label unchanged.
    ''' </summary>
    Private Sub chart1_mouseMove(sender As DataVisualization.Charting.Chart, e As MouseEventArgs) Handles Chart1.MouseMove
        Try
            Dim exactTime As Long

            exactTime = CLng(Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
            If exactTime < Chart1.ChartAreas(0).AxisX.Minimum Then
                Exit Sub
            ElseIf exactTime > Chart1.ChartAreas(0).AxisX.Maximum Then
                Exit Sub
            End If

            Dim result As HitTestResult = Chart1.HitTest(e.X, e.Y)

            Dim mouseTime As Date
            If result.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
                Dim eventPoint As DataVisualization.Charting.DataPoint = result.Object
                ' Tag holds event time
                If eventPoint.Tag IsNot Nothing Then
                    Dim eli As EventLogItem = eventPoint.Tag
                    mouseTime = eli.getFullDate()
                Else
                    mouseTime = getDateFromOffset(exactTime)

                End If
            Else
                mouseTime = getDateFromOffset(exactTime)
            End If

            lblMouseTime.Text = mouseTime.ToString("MMM dd, yyyy    hh:mm tt")
        Catch ex As Exception

        End Try

    End Sub
End Class
