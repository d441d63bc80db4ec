''' <summary>
''' UI tests that build project folders on disk, open them in the main form and check what the event
''' list, detail boxes, preview chart, waveform window and follower log window show. The first test
''' switches event files, reads row details and previews, then exercises the waveform window's range
''' box, line-width option and slider, and reloads a capture whose last column has been removed. The
''' second highlights a code, reopens the project to see it kept in settings.xml, and highlights
''' again to clear it. ParallelProject builds the linked main and follower logs that the third test
''' opens from the menu and from a linked row.
''' </summary>
Public Class ViewingTests
    <Fact>
    Public Sub ChoosingFilesAndEvents_ShowsTheirDataAndWaveforms_AndTheWaveformWindowWorks()
        UI.Run(Sub()
                   StandardProject("Beta")
                   OpenProject("Beta")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000000.csv"
                   Pump()
                   Assert.Equal(5, main.lvEvents.Items.Count)
                   main.cboEventFiles.SelectedItem = "00000400.csv"
                   Pump()
                   Assert.Equal(6, main.lvEvents.Items.Count)

                   ' Row 0x401 is record 1025; its two detail boxes hold the texts written for
                   ' that record, while record 0x403 shows "-" as its first data column.
                   SelectRow(main.lvEvents, &H401)
                   Assert.Equal("Speed 100 -> 120", main.TextBox1.Text)
                   Assert.Equal("Accel 5 s", main.TextBox2.Text)
                   Assert.Equal("-", Item(main.lvEvents, &H403).eventData1)

                   SelectRow(main.lvEvents, &H402)
                   Assert.True(main.ChartPreview.Visible AndAlso main.btnViewWaves.Visible AndAlso main.CheckVa.Visible)
                   ' Selecting record 0x402 (1026), which has a waveform capture, shows the
                   ' preview chart and its controls; the preview holds fewer points than the 1664
                   ' the full window plots.
                   Assert.Equal(514, main.ChartPreview.Series("Va").Points.Count)

                   main.btnViewWaves.PerformClick()
                   Pump()
                   Dim waves = OpenForm(Of frmDspWindow)()
                   Assert.Contains("Record 1026", waves.Text)
                   Assert.Equal(1664, waves.ChartWindow.Series("Va").Points.Count)
                   waves.txtMinX.Text = "abc"
                   ' Answering collects the message boxes raised by the click; text that does not
                   ' parse as a number gives exactly one, mentioning bad input, and the axis is
                   ' left for the valid value below.
                   Assert.Contains("Bad Input", Assert.Single(Answering(Sub() waves.btnUpdateRanges.PerformClick())))
                   waves.txtMinX.Text = "0.5"
                   waves.btnUpdateRanges.PerformClick()
                   Assert.Equal(0.5, waves.ChartWindow.ChartAreas("ChartVolts").AxisX.Minimum)
                   waves.RadioButton1.Checked = True
                   ' Checking RadioButton1 sets every series in the window to a border width of 1.
                   Assert.All(waves.ChartWindow.Series.Cast(Of DataVisualization.Charting.Series), Sub(s) Assert.Equal(1, s.BorderWidth))
                   waves.TrackBar1.Value = 100
                   Raise(waves.TrackBar1, "OnScroll")
                   Raise(waves.TrackBar1, "OnScroll")
                   ' With the bar at 100, the slider box reads 0.1, and point 100 of Va gets its
                   ' value drawn as a label.
                   Assert.Equal(0.1, CDbl(waves.txtSliderValue.Text))
                   Assert.True(waves.ChartWindow.Series("Va").Points(100).IsValueShownAsLabel)
                   waves.Close()

                   ' A capture without the frequency command column.
                   WriteFile(Path.Combine(ProjectsFolder(), "Beta", "log", "data", "00000402_dsp_window.csv"),
                             String.Join(vbLf, Wave().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Substring(0, l.LastIndexOf(","c)))))
                   ' Selecting another row first makes the return to 0x402 a change of selection,
                   ' so the rewritten capture is loaded.
                   SelectRow(main.lvEvents, &H401)
                   SelectRow(main.lvEvents, &H402)
                   ' A capture without that column opens with no message, plots Frequency with all
                   ' 1664 points, and simply has no Frequency Cmd series.
                   Assert.Empty(Answering(Sub() main.btnViewWaves.PerformClick()))
                   waves = OpenForm(Of frmDspWindow)()
                   Assert.Equal(1664, waves.ChartWindow.Series("Frequency").Points.Count)
                   Assert.DoesNotContain("Frequency Cmd", waves.ChartWindow.Series.Cast(Of DataVisualization.Charting.Series).Select(Function(s) s.Name))
                   waves.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Highlight_ColoursEveryRowOfTheCode_IsKeptInTheProject_AndASecondHighlightRemovesIt()
        UI.Run(Sub()
                   Dim folder = StandardProject("Gamma")
                   OpenProject("Gamma")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000000.csv"
                   Pump()
                   SelectRow(main.lvEvents, 2)
                   ClickRowMenu(main.ContextMenuStrip1, main.lvEvents, main.HighlightToolStripMenuItem)
                   ' Highlighting from row 2 colours column 6 of row 4 as well, since the
                   ' highlight is stored per code (1111 in settings.xml) and not per row.
                   Assert.Equal(Color.Yellow, Item(main.lvEvents, 4).SubItems(6).BackColor)
                   Assert.Contains("<code>1111</code>", File.ReadAllText(Path.Combine(folder, "settings.xml")))

                   ' Reopening reads the highlight back from settings.xml, so row 2 is yellow
                   ' again without a new click.
                   OpenProject("Gamma")
                   main.cboEventFiles.SelectedItem = "00000000.csv"
                   Pump()
                   Assert.Equal(Color.Yellow, Item(main.lvEvents, 2).SubItems(6).BackColor)
                   SelectRow(main.lvEvents, 4)
                   ' Highlighting a code that is already highlighted removes it from both the rows
                   ' and settings.xml, whichever row of that code is used.
                   ClickRowMenu(main.ContextMenuStrip1, main.lvEvents, main.HighlightToolStripMenuItem)
                   Assert.NotEqual(Color.Yellow, Item(main.lvEvents, 2).SubItems(6).BackColor)
                   Assert.DoesNotContain("<code>1111</code>", File.ReadAllText(Path.Combine(folder, "settings.xml")))
               End Sub)
    End Sub

    ''' <summary>
    ''' A main log whose record 0x10 links to follower 1's record 2 (a waveform) in 1\log.
    ''' </summary>
    Public Shared Function ParallelProject(name As String) As String
        Dim folder = NewProject(name)
        WriteLog(Path.Combine(folder, "log"), "00000000.csv",
                 Ev(&HF, "2026-11-03 08:00:00", 1111, 0),
                 Ev(&H10, "2026-11-03 09:00:00", 3102, 1, "", "dsp_window.csv", "1", "2"))
        Dim follower = Path.Combine(folder, "1", "log")
        WriteLog(follower, "00000000.csv",
                 Ev(1, "2026-11-03 08:00:00", 1111, 0),
                 Ev(2, "2026-11-03 09:00:00", 3102, 1, "", "dsp_window.csv"),
                 Ev(3, "2026-11-03 09:10:00", 1201, 0, "params.txt"))
        ' A record's capture is found in the data folder as its 8-digit record number followed by
        ' the capture name given in the event.
        WriteFile(Path.Combine(follower, "data", "00000002_dsp_window.csv"), Wave())
        ' Record 3's first data column comes from this .dat record, which the follower window
        ' shows in TextBox1 when row 3 is selected.
        WriteFile(Path.Combine(follower, "data", "00000000.dat"), "<record><number>00000003</number><data1><content>Follower speed 50</content></data1></record>")
        Return folder
    End Function

    <Fact>
    Public Sub FollowerLogWindow_OpensFromTheMenuAndFromALinkedRow_AtTheLinkedRecord()
        UI.Run(Sub()
                   ParallelProject("Delta")
                   OpenProject("Delta")
                   Dim main = Forms.Form1
                   ' The parallel-drive menu has one item per follower folder; "&1" marks the
                   ' mnemonic in the item text.
                   Dim menuItem = main.ParallelDriveToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Inverter &1 Log")
                   menuItem.PerformClick()
                   Pump()
                   Dim follower = OpenForm(Of frmFollower)()
                   Assert.Equal(3, follower.lvEvents.Items.Count)
                   SelectRow(follower.lvEvents, 3)
                   Assert.Equal("Follower speed 50", follower.TextBox1.Text)
                   follower.Close()

                   SelectRow(main.lvEvents, &H10)
                   Assert.True(main.ChartPreview.Visible)
                   ClickRowMenu(main.ContextMenuStrip1, main.lvEvents, main.ViewFollowerLogToolStripMenuItem)
                   ' The row menu item names the follower the selected row links to, here inverter
                   ' 1.
                   Assert.Equal("&View Inverter 1 Log", main.ViewFollowerLogToolStripMenuItem.Text)
                   follower = OpenForm(Of frmFollower)()
                   ' Opened from a linked row, the follower window starts with the linked record
                   ' 00000002 selected and its waveform preview showing.
                   Assert.Equal("00000002", CType(follower.lvEvents.SelectedItems(0), EventLogItem).recordNumber)
                   Assert.True(follower.ChartPreview.Visible)
                   follower.btnViewWaves.PerformClick()
                   Pump()
                   Assert.Contains("Inverter 1, Record 2", OpenForm(Of frmDspWindow)().Text)
               End Sub)
    End Sub
End Class
