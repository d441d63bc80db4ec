Imports System.Windows.Forms.DataVisualization.Charting

Public Class RunTimeTests
    ''' <summary>
    ''' Two files: a 2 h run ended by a stop, a 1 h run ended by a fault, a run cut by the end of
    ''' the file; then a 10 h run and a fault while stopped. 13 h of running over 34 h.
    ''' </summary>
    Private Shared Sub RunsProject(name As String)
        ' The log goes inside a fresh project folder, so each test gets its own copy.
        Dim log = Path.Combine(NewProject(name), "log")
        WriteLog(log, "00000000.csv",
                 Ev(1, "2026-11-01 00:00:00", 1001, 0),
                 Ev(2, "2026-11-01 01:00:00", 1111, 0),
                 Ev(3, "2026-11-01 03:00:00", 1101, 0),
                 Ev(4, "2026-11-01 04:00:00", 1112, 0),
                 Ev(5, "2026-11-01 05:00:00", 3101, 1),
                 Ev(6, "2026-11-01 06:00:00", 1113, 0))
        WriteLog(log, "00000400.csv",
                 Ev(&H400, "2026-11-02 00:00:00", 1114, 0),
                 Ev(&H401, "2026-11-02 10:00:00", 1110, 0),
                 Ev(&H402, "2026-11-02 11:00:00", 3102, 1))
    End Sub

    ''' <summary>
    ''' Opens the project and the runtime graph from the main menu, and returns the graph window.
    ''' </summary>
    Private Shared Function OpenGraph(name As String) As frmRunTime
        OpenProject(name)
        Forms.Form1.ShowRuntimeGraphToolStripMenuItem.PerformClick()
        Pump()
        Return OpenForm(Of frmRunTime)()
    End Function

    <Fact>
    Public Sub RuntimeGraph_PlotsTheEvents_AndTheLifetimeFiguresOfAllFiles()
        UI.Run(Sub()
                   RunsProject("Runs1")
                   Dim graph = OpenGraph("Runs1")
                   ' At least eight points are expected from the nine events written.
                   Assert.True(graph.Chart1.Series(0).Points.Count >= 8)
                   ' The span is from the first plotted event (Nov 01 01:00) to the last (Nov 02
                   ' 11:00): 34 hours, or 122400 seconds.
                   Assert.Equal("1 Day, 10 Hours", graph.lblTotal.Text)
                   ' From the summary above, 2 + 1 + 10 = 13 hours of running. The run cut off by
                   ' the end of the file adds nothing.
                   Assert.Equal("13 Hours", graph.lblRunTime.Text)
                   ' Starts, stops, faults and fault stops, taken from both files.
                   Assert.Equal({"4", "4", "2", "1"}, {graph.lblStarts.Text, graph.lblStops.Text, graph.lblFaults.Text, graph.lblFaultStops.Text})
                   Assert.Equal("Nov 01, 2026  01:00 AM", graph.lblFromTime.Text)
                   Assert.Equal("Nov 02, 2026  11:00 AM", graph.lblToTime.Text)
                   ' The X axis counts seconds from the first plotted event, so the full range is
                   ' 0 to 122400.
                   Assert.Equal(0, graph.Chart1.ChartAreas(0).AxisX.Minimum)
                   Assert.Equal(122400, graph.Chart1.ChartAreas(0).AxisX.Maximum)
               End Sub)
    End Sub

    <Fact>
    Public Sub RuntimeGraph_WithNoEvents_OpensWithItsDashes()
        UI.Run(Sub()
                   NewProject("Runs0")
                   Dim graph = OpenGraph("Runs0")
                   ' With an empty log, the labels keep their dashes instead of failing.
                   Assert.Equal({"-", "-", "-"}, {graph.lblTotal.Text, graph.lblRunTime.Text, graph.lblStarts.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomPanShowAllAndDrag_ChangeTheRangeAndTheDisplayedFigures()
        UI.Run(Sub()
                   RunsProject("Runs2")
                   Dim graph = OpenGraph("Runs2")
                   Dim axis = graph.Chart1.ChartAreas(0).AxisX
                   ' A zoom value of 12 shows the last 12 hours: 122400 − 43200 = 79200 to 122400.
                   graph.TrackBarZoom.Value = 12
                   Raise(graph.TrackBarZoom, "OnScroll")
                   Assert.Equal({122400 - 43200, 122400}, {axis.Minimum, axis.Maximum})
                   Assert.True(graph.GroupBoxDisplayed.Visible)
                   Assert.Equal("12 Hours", graph.lblDisplayedTotal.Text)
                   ' The window from Nov 01 23:00 to Nov 02 11:00 holds the whole 10-hour run.
                   Assert.Equal("10 Hours", graph.lblDisplayedRunTime.Text)

                   ' A full step left moves the window by its width, so the minimum goes from
                   ' 79200 to 36000 (122400 − 86400).
                   graph.btnLeft.PerformClick()
                   Assert.Equal(122400 - 86400, axis.Minimum)
                   ' A half step right moves it 6 hours: 36000 + 21600 = 57600 (122400 − 64800).
                   graph.btnRight_half.PerformClick()
                   Assert.Equal(122400 - 64800, axis.Minimum)
                   graph.btnLeft_half.PerformClick()
                   Assert.Equal(122400 - 86400, axis.Minimum)
                   ' A full step right from 36000 puts the maximum back at 36000 + 86400 = 122400.
                   graph.btnRight.PerformClick()
                   Assert.Equal(122400, axis.Maximum)

                   graph.btnShowAll.PerformClick()
                   Assert.Equal({0, 122400}, {axis.Minimum, axis.Maximum})
                   ' With everything shown, the displayed figures must equal the lifetime ones,
                   ' label for label.
                   Assert.Equal({graph.lblTotal.Text, graph.lblFromTime.Text, graph.lblToTime.Text, graph.lblRunTime.Text, graph.lblStarts.Text, graph.lblStops.Text, graph.lblFaults.Text, graph.lblFaultStops.Text},
                                {graph.lblDisplayedTotal.Text, graph.lblDisplayedFromTime.Text, graph.lblDisplayedToTime.Text, graph.lblDisplayedRunTime.Text, graph.lblDisplayedStarts.Text, graph.lblDisplayedStops.Text, graph.lblDisplayedFaults.Text, graph.lblDisplayedFaultStops.Text})

                   ' Searches pixel columns for the first one whose axis value reaches 1 hour
                   ' (3600 s), so the drag starts at Nov 01 02:00.
                   Dim fromX = Enumerable.Range(0, graph.Chart1.Width).First(Function(px) axis.PixelPositionToValue(px) >= 3600)
                   Dim toX = Enumerable.Range(0, graph.Chart1.Width).First(Function(px) axis.PixelPositionToValue(px) >= 14400)
                   Raise(graph.Chart1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, fromX, 100, 0))
                   Raise(graph.Chart1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, toX, 100, 0))
                   ' The 400-second tolerance covers the axis width of one pixel.
                   Assert.InRange(axis.Minimum, 3600, 3600 + 400)
                   Assert.InRange(axis.Maximum, 14400, 14400 + 400)
                   ' The dragged range, 02:00 to 05:00, holds the stop at 03:00 and the fault stop
                   ' at 05:00.
                   Assert.Equal("2", graph.lblDisplayedStops.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FaultLabels_ShowAndHideTheNamesOfFaultStops()
        UI.Run(Sub()
                   RunsProject("Runs3")
                   Dim graph = OpenGraph("Runs3")
                   ' Gathers the labels that are not empty from the first series, as an array,
                   ' each time it is called.
                   Dim labels = Function() graph.Chart1.Series(0).Points.Cast(Of DataPoint).Where(Function(p) p.Label <> "").Select(Function(p) p.Label).ToArray()
                   Assert.True(graph.CheckBoxFaultLabels.Checked)
                   ' Only one point is labelled. The fault written while stopped has no label.
                   Assert.Equal({"Output Overcurrent"}, labels())
                   graph.CheckBoxFaultLabels.Checked = False
                   ' Unchecking the box clears the labels at once, with no other event raised.
                   Assert.Empty(labels())
               End Sub)
    End Sub

    <Fact>
    Public Sub RightClickOnAnEventsPoint_SelectsThatEventInTheMainWindow()
        UI.Run(Sub()
                   RunsProject("Runs4")
                   Dim graph = OpenGraph("Runs4")
                   Dim main = Forms.Form1
                   ' The main window starts on the other file, so the right-click must also switch
                   ' files.
                   main.cboEventFiles.SelectedItem = "00000000.csv"
                   Pump()
                   ' Hit-tests every second pixel until it finds the point whose tag is record
                   ' `00000401`.
                   Dim hit = (From x In Enumerable.Range(0, graph.Chart1.Width \ 2) From y In Enumerable.Range(0, graph.Chart1.Height \ 2)
                              Let r = graph.Chart1.HitTest(x * 2, y * 2)
                              Where r.ChartElementType = ChartElementType.DataPoint AndAlso CType(r.Object, DataPoint).Tag IsNot Nothing AndAlso CType(CType(r.Object, DataPoint).Tag, EventLogItem).recordNumber = "00000401"
                              Select New Point(x * 2, y * 2)).First()
                   Raise(graph.Chart1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, hit.X, hit.Y, 0))
                   Assert.Equal("00000400.csv", main.cboEventFiles.Text)
                   Assert.Equal("00000401", CType(main.lvEvents.SelectedItems(0), EventLogItem).recordNumber)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchRuntimeEvents_ListsTheRunTimeEvents_AndColoursARowWhoseTimeGoesBack()
        UI.Run(Sub()
                   RunsProject("Runs5")
                   ' Adds a third file whose single event is dated earlier than every event before
                   ' it.
                   WriteLog(Path.Combine(ProjectsFolder(), "Runs5", "log"), "00000800.csv", Ev(&H800, "2026-10-01 00:00:00", 1111, 0))
                   OpenProject("Runs5")
                   Forms.Form1.SearchRuntimeEventsToolStripMenuItem.PerformClick()
                   Pump()
                   Dim results = OpenForm(Of frmSearchResults)()
                   ' Rows with no event code are left out, so only real events are compared.
                   Dim events = results.lvEvents.Items.Cast(Of EventLogItem).Where(Function(i) i.eventCode <> "").ToList()
                   ' Record `00000001` is not among the results, and the row from the added file
                   ' comes last.
                   Assert.Equal({"00000002", "00000003", "00000004", "00000005", "00000006", "00000400", "00000401", "00000402", "00000800"}, events.Select(Function(i) i.recordNumber))
                   Dim reboot = Color.FromArgb(0, 163, 224)
                   ' Only the row whose time goes back gets this colour. The eight rows before it
                   ' must not have it.
                   Assert.Equal(reboot, events.Last().SubItems(6).BackColor)
                   Assert.DoesNotContain(events.Take(8), Function(i) i.SubItems(6).BackColor = reboot)
               End Sub)
    End Sub
End Class
