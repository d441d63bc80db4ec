''' <summary>
''' The main window of an event-log viewer: it lists log records in lvEvents, shows the two data
''' fields of the selected record, previews waveform data on a chart, and opens search,
''' follower-log, file-transfer and runtime windows. Picking a file in cboEventFiles normalises
''' TagVariables.LogFolder, loads the matching data file and the log into lvEvents, then reapplies
''' highlights. Selecting a row fills TextBox1 and TextBox2, which the export and waveform buttons
''' read afterwards. Two flags, projectOpened and projectIsLocal, decide which menu items are
''' enabled and which actions run. highlightCodes holds event codes whose rows get a yellow name
''' cell.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Gates most project and search actions: the Project and Search menus disable their items
    ''' while this is False, and Ctrl+F and Zip do nothing.
    ''' </summary>
    Public projectOpened As Boolean = False
    ''' <summary>
    ''' Only True allows downloading leader or follower files; a project that is open but not local
    ''' gets an explanatory message instead.
    ''' </summary>
    Public projectIsLocal As Boolean = False
    Public projectIsParallel As Boolean = False
    Public projectName As String = ""

    ''' <summary>
    ''' Read to decide whether a highlight is added or removed, and to color the matching rows in
    ''' highLightListView.
    ''' </summary>
    Public highlightCodes As New List(Of Integer)
    Public highlightRecords As New List(Of String)

    'startup stuff
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Event codes are read before the list view is built, so descriptions can be looked up
        ' once log files are loaded.
        Call module_Reader_CSV.ReadEventCodes()
        formatListView(lvEvents)
        ' With KeyPreview on, the form sees Ctrl+F in Form1_keyDown even while the list view or a
        ' text box has focus.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Clear removes both items and columns, so calling this again rebuilds the same eleven columns
    ''' instead of appending more.
    ''' </summary>
    Sub formatListView(ByVal view As EventListView)
        view.Clear()
        view.View = Windows.Forms.View.Details
        view.Columns.Add("Hex Record Number", 95, HorizontalAlignment.Left)
        ' The hex record number column stays in the view with zero width, so its value is kept per
        ' row but not shown.
        view.Columns(0).Width = 0
        view.Columns.Add("Record Number", 90, HorizontalAlignment.Left)
        view.Columns.Add("Date", 70, HorizontalAlignment.Left)
        view.Columns.Add("Time", 75, HorizontalAlignment.Center)
        view.Columns.Add("Type", 60, HorizontalAlignment.Left)
        view.Columns.Add("Code", 50, HorizontalAlignment.Right)
        view.Columns.Add("Description", 260, HorizontalAlignment.Left)
        view.Columns.Add("Data 1", 95, HorizontalAlignment.Center)
        view.Columns.Add("Data 2", 95, HorizontalAlignment.Center)
        view.Columns.Add("Follower ID", 75, HorizontalAlignment.Center)
        ' The Follower ID column (index 9) is hidden the same way; rows still carry the ID that
        ' follower lookups use.
        view.Columns(9).Width = 0
        view.Columns.Add("Follower Record", 95, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' Opens the project dialog as soon as the window first appears and leaves this form dimmed and
    ''' disabled; neither Opacity nor Enabled is restored in this method.
    ''' </summary>
    Private Sub Form1_Loaded(sender As Object, e As EventArgs) Handles Me.Shown
        frmOpenProject.Show()
        Me.Opacity = 0.75
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the two data panes for the selected row; a follower row reads its data through the
    ''' follower's ID and line number, any other row through its own line number.
    ''' </summary>
    Private Sub lvEvents_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvEvents.SelectedIndexChanged
        Dim event1 As EventLogItem
        Try
            ' Clicks that leave nothing selected still raise this event, so the method stops
            ' before touching the panes.
            If lvEvents.SelectedItems.Count = 0 Then Exit Sub

            event1 = lvEvents.SelectedItems.Item(0)
        Catch ex As Exception
            Exit Sub
        End Try

        TextBox1.Clear()
        TextBox2.Clear()
        btnExportData1.Visible = False
        btnExportData2.Visible = False

        Label1.Text = "Event Data 1:"

        Dim data As String = ""

        ' Empty and "-" both mean the field has no data, so the pane stays cleared and its export
        ' button stays hidden.
        If Not event1.eventData1 = "" AndAlso Not event1.eventData1 = "-" Then

            If event1.followerID = "" Then
                data = getDataText(event1.lineNumber, "1", event1.eventData1)
            Else
                ' Both follower fields are parsed as integers here; a non-numeric value throws,
                ' since this call is outside the Try.
                data = getFollowerDataText(Integer.Parse(event1.followerID), Integer.Parse(event1.followerLineNumber), 1, event1.eventData1)
            End If

            TextBox1.Text = data
            btnExportData1.Visible = True
            ' The record suffix is added only when text came back, so an empty lookup leaves the
            ' plain caption.
            If Not data = "" Then Label1.Text += "   Record " + event1.lineNumber
        End If

        If Not event1.eventData2 = "" AndAlso Not event1.eventData2 = "-" Then
            If event1.followerID = "" Then
                data = getDataText(event1.lineNumber, "2", event1.eventData2)
            Else
                data = getFollowerDataText(Integer.Parse(event1.followerID), Integer.Parse(event1.followerLineNumber), 2, event1.eventData2)
            End If

            TextBox2.Text = data
            btnExportData2.Visible = True
        End If

        ' A second data field named dsp_window.csv switches the right pane from text to chart;
        ' TextBox2 is hidden but still holds the raw text that the preview and btnViewWaves read.
        If event1.eventData2 = "dsp_window.csv" Then

            btnViewWaves.Visible = True
            CheckFreq.Visible = True
            CheckIa.Visible = True
            CheckIbus.Visible = True
            CheckVa.Visible = True
            CheckVbus.Visible = True
            TextBox2.SendToBack()
            TextBox2.Visible = False

            ' Kept in a label so btnViewWaves can put the record in the waveform window title.
            lblLineNum.Text = event1.lineNumber + " (" + event1.recordNumber + ")"
            ChartPreview.Visible = True

            ' TextBox2.Text was set above, so the preview draws the same data; an empty text makes
            ' previewCsvData return at once.
            previewCsvData(ChartPreview, TextBox2.Text, 1150, 1663)
        Else
            btnViewWaves.Visible = False
            CheckFreq.Visible = False
            CheckIa.Visible = False
            CheckIbus.Visible = False
            CheckVa.Visible = False
            CheckVbus.Visible = False
            TextBox2.Visible = True
            TextBox2.BringToFront()
            ChartPreview.Visible = False

        End If
    End Sub

#Region "Menu Items"

    Private Sub OpenProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenProjectToolStripMenuItem.Click
        frmOpenProject.Show()
        Me.Opacity = 0.75
        Me.Enabled = False
    End Sub

    Private Sub NewProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewProjectToolStripMenuItem.Click
        Me.Opacity = 0.75
        Me.Enabled = False
        frmProjectNameSetup.Show()
    End Sub

    ''' <summary>
    ''' Loading a new file resets the list, both panes and the waveform controls first, so nothing
    ''' from the previous file remains visible.
    ''' </summary>
    Private Sub cboEventFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEventFiles.SelectedIndexChanged
        lvEvents.Items.Clear()

        TextBox1.Clear()
        TextBox2.Clear()
        btnViewWaves.Visible = False
        CheckVa.Visible = False
        CheckVbus.Visible = False
        CheckIa.Visible = False
        CheckIbus.Visible = False
        CheckFreq.Visible = False
        TextBox2.Visible = True
        TextBox2.BringToFront()

        Dim eventCSVfile As String

        Try
            ' Normalises the folder to end in "log\": "C:\p" becomes "C:\p\log\", "C:\p\log"
            ' becomes "C:\p\log\", and "C:\p\log\" is left alone because its last four characters
            ' begin with "log". A folder shorter than four characters throws and the empty Catch
            ' ends the load.
            If Not TagVariables.LogFolder.Substring(TagVariables.LogFolder.Length - 4, 3) = "log" And Not TagVariables.LogFolder.Substring(TagVariables.LogFolder.Length - 3, 3) = "log" Then
                TagVariables.LogFolder = TagVariables.LogFolder + "\log\"
            ElseIf TagVariables.LogFolder.Substring(TagVariables.LogFolder.Length - 3, 3) = "log" Then
                TagVariables.LogFolder = TagVariables.LogFolder + "\"
            End If

            ' The log file is read from the normalised folder, so this must come after the folder
            ' fix above.
            TagVariables.filepath = TagVariables.LogFolder + cboEventFiles.Text

            clearFiles()

            ' The companion file lives under a data subfolder with .dat in place of .csv, e.g.
            ' "ev1.csv" becomes "...\log\data\ev1.dat"; Replace changes every ".csv" in the path.
            eventCSVfile = TagVariables.LogFolder + "data\" + cboEventFiles.Text
            eventCSVfile = eventCSVfile.Replace(".csv", ".dat")

            fillXml(eventCSVfile, False)

            ' The list view is filled only after the data file has been handled, following
            ' clearFiles and fillXml.
            Call module_Reader_CSV.ReadLogFile(TagVariables.filepath, lvEvents, 0, True)

            ' Rows were just rebuilt without colors, so saved highlights must be applied again.
            If highlightCodes.Count > 0 Then highLightListView()
        Catch ex As Exception

        End Try
        ' Runs even when loading failed, since it sits after the Try block.
        lvEvents.Focus()
    End Sub

#End Region

#Region "Project Menu"
    'project menu
    Private Sub ProjectToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles ProjectToolStripMenuItem.DropDownOpened
        ' Recomputed each time the menu drops down, so the items follow the current project flags
        ' without being updated elsewhere.
        If projectOpened = True Then
            ZipToolStripMenuItem.Enabled = True
            ParallelDriveToolStripMenuItem.Enabled = True
            If projectIsLocal = True Then
                GetFilesToolStripMenuItem1.Enabled = True
                GetFollowerFilesToolStripMenuItem.Enabled = True
            Else
                GetFilesToolStripMenuItem1.Enabled = False
                GetFollowerFilesToolStripMenuItem.Enabled = False
            End If
        Else
            ZipToolStripMenuItem.Enabled = False
            GetFilesToolStripMenuItem1.Enabled = False
            ParallelDriveToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub GetFilesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GetFilesToolStripMenuItem1.Click
        If projectIsLocal = True Then
            ' Leader download: follower is False and the form is given the last IP from
            ' Module_files.
            Dim frm As frmFTP = New frmFTP()
            frm.follower = False
            frm.IP = Module_files.getLastIP()
            frm.Show()
        ElseIf projectOpened = True Then
            MsgBox("File download is not available for this type of project; open a named project or create a new project to get files", vbOKOnly, "Folder Not Available")
        Else
            MsgBox("Open or create a project to get files", vbOKOnly, "No Project Open")
        End If
    End Sub

    Private Sub OpenDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenDirectoryToolStripMenuItem.Click
        If projectOpened = False Then

            'open the local project folder
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Beldanix\Event Viewer\Projects"

            ' The default projects folder under the local application data path is created first
            ' so Explorer always has a folder to open.
            If Not System.IO.Directory.Exists(appDataFolder) Then
                System.IO.Directory.CreateDirectory(appDataFolder)
            End If

            ' Quotes around the path keep Explorer from splitting it at spaces.
            System.Diagnostics.Process.Start("explorer.exe", """" & appDataFolder & """")

        Else
            System.Diagnostics.Process.Start("explorer.exe", """" & TagVariables.ProjectFolder & """")
        End If
    End Sub

#End Region

#Region "Help Menu"

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        FormVersion.Show()
    End Sub
#End Region

    Private Sub btnViewWaves_Click(sender As Object, e As EventArgs) Handles btnViewWaves.Click
        'show waveforms
        Try
            lvEvents.Focus()
            ' The check box values are passed as positional arguments in this order; the raw
            ' window text comes from TextBox2.
            Dim waves As New frmDspWindow(TextBox2.Text, CheckVa.Checked, CheckVa.Checked, CheckVa.Checked, CheckVbus.Checked, CheckIa.Checked, CheckIa.Checked, CheckIa.Checked, CheckIbus.Checked, CheckFreq.Checked, CheckFreq.Checked)
            waves.Text += ": Record " + lblLineNum.Text
            waves.Show()
        Catch ex As Exception
            MsgBox("Failed to load window data", MsgBoxStyle.Exclamation, "Failure")
        End Try
    End Sub


#Region "Test Functions"

    Private Sub TESTHTTPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TESTHTTPToolStripMenuItem.Click
        Dim MyForm As TestForm = New TestForm
        MyForm.Show()
    End Sub

    Private Sub DuplicateFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateFormToolStripMenuItem.Click
        Dim frm As New Form1
        ' A second independent viewer instance with its own list and state; its menu strip is
        ' hidden.
        frm.MenuStrip1.Visible = False
        frm.Show()
        frm.Enabled = True
    End Sub

#End Region


    Private Sub GetFollowerFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetFollowerFilesToolStripMenuItem.Click
        If projectIsLocal = True Then
            Dim frm As frmFTP = New frmFTP()
            ' Follower download sets follower to True and does not pass an IP.
            frm.follower = True
            frm.Show()
        ElseIf projectOpened = True Then
            MsgBox("File download is not available for this type of project; open a named project or create a new project to get files", vbOKOnly, "Folder Not Available")
        Else
            MsgBox("Open or create a project to get files", vbOKOnly, "No Project Open")
        End If
    End Sub

#Region "Context Menu"

    Private Sub ViewFollowerLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewFollowerLogToolStripMenuItem.Click

        Dim event1 As EventLogItem
        Dim fileloc As String

        Try
            If lvEvents.SelectedItems.Count = 0 Then Exit Sub
            event1 = lvEvents.SelectedItems.Item(0)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Only rows linked to a follower have both fields, so other rows do nothing.
        If event1.followerID = "" OrElse event1.followerLineNumber = "" Then Exit Sub

        fileloc = getFollowerLocation(event1.followerID)
        ' A missing follower folder means its files were never downloaded or copied, so the user
        ' is told instead of opening an empty window.
        If Not System.IO.Directory.Exists(fileloc) Then
            MsgBox("No files found for inverter " + event1.followerID + Environment.NewLine + Environment.NewLine +
                      "Download or copy linked files to see data", vbExclamation, "Missing Files")
            Exit Sub
        End If

        Dim frm As frmFollower = New frmFollower(fileloc, event1.followerLineNumber, event1.followerID)
        frm.Show()

        ' Placed after Show, so the follower window appears offset 20 pixels right and down from
        ' this form.
        frm.Location = New Point(Me.Location.X + 20, Me.Location.Y + 20)
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If lvEvents.SelectedItems.Count = 0 Then
            'disable follower logs
            ViewFollowerLogToolStripMenuItem.Enabled = False
            HighlightToolStripMenuItem.Enabled = False
            SearchThisEventCodeToolStripMenuItem.Enabled = False

        Else
            HighlightToolStripMenuItem.Enabled = True
            SearchThisEventCodeToolStripMenuItem.Enabled = True
            Try
                Dim event1 As EventLogItem = lvEvents.SelectedItems.Item(0)

                ' The menu text names the follower, e.g. follower ID "3" gives "View Inverter 3
                ' Log", with V as the mnemonic.
                If event1.followerID.Equals("") Then
                    ViewFollowerLogToolStripMenuItem.Enabled = False
                    ViewFollowerLogToolStripMenuItem.Text = "&View Follower Log"
                Else
                    ' Implicit conversion to Integer; a non-numeric ID throws and the Catch
                    ' disables the item and restores the generic text.
                    Dim followerid As Integer = event1.followerID
                    ViewFollowerLogToolStripMenuItem.Enabled = True
                    ViewFollowerLogToolStripMenuItem.Text = "&View Inverter " & followerid & " Log"
                End If

            Catch ex As Exception
                ViewFollowerLogToolStripMenuItem.Enabled = False
                ViewFollowerLogToolStripMenuItem.Text = "&View Follower Log"
            End Try
        End If
    End Sub

#End Region

    Private Sub form1_shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Sizes each control to its split panel minus a small margin, measured from the control's
        ' top so it fills the panel below its position.
        lvEvents.Width = SplitContainer2.Panel1.Width - 8
        lvEvents.Height = SplitContainer2.Panel1.Height - 4 - lvEvents.Top
        TextBox1.Width = SplitContainer1.Panel1.Width - 8
        TextBox1.Height = SplitContainer1.Panel1.Height - 4 - TextBox1.Top
        TextBox2.Width = SplitContainer1.Panel2.Width - 8
        TextBox2.Height = SplitContainer1.Panel2.Height - 4 - TextBox2.Top
        ChartPreview.Width = SplitContainer1.Panel2.Width - 8
        ChartPreview.Height = SplitContainer1.Panel2.Height - 4 - ChartPreview.Top
    End Sub

    Private Sub HighlightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HighlightToolStripMenuItem.Click
        Dim eventcode As Integer
        Dim event1 As EventLogItem

        Try
            If lvEvents.SelectedItems.Count = 0 Then Exit Sub
            event1 = lvEvents.SelectedItems.Item(0)
        Catch ex As Exception
            Exit Sub
        End Try

        ' A non-numeric event code throws here, outside the Try.
        eventcode = Integer.Parse(event1.eventCode)

        ' The same menu item toggles: a code already highlighted is removed, otherwise it is
        ' added.
        If highlightCodes.Contains(eventcode) Then
            'remove eventcode  ---------------------
            removeHighlight(eventcode)
        Else
            'add eventcode  ---------------------
            saveHighlight(eventcode)
        End If

        highLightListView()
    End Sub

    ''' <summary>
    ''' Walks every row and sets the name cell yellow when its code is in highlightCodes.
    ''' </summary>
    Sub highLightListView()
        Dim eventcode As Integer
        For Each item As EventLogItem In lvEvents.Items
            eventcode = Integer.Parse(item.eventCode)

            If highlightCodes.Contains(eventcode) Then
                'highlight
                item.SubItems(EventLogItem.index_eventName).BackColor = Color.Yellow
            Else
                ' Only yellow cells are reset to the row color, so cells colored otherwise keep
                ' their color after a code is removed.
                If item.SubItems(EventLogItem.index_eventName).BackColor.Equals(Color.Yellow) Then
                    item.SubItems(EventLogItem.index_eventName).BackColor = item.BackColor
                End If
            End If
        Next
    End Sub

    Private Sub ZipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZipToolStripMenuItem.Click
        If Not projectOpened = True Then Exit Sub

        ' Explorer opens only when zipProject reports success; a failure shows a message instead.
        Dim zipped As Boolean = zipProject()

        If zipped = True Then
            System.Diagnostics.Process.Start("explorer.exe", """" & TagVariables.ProjectFolder & """")
        Else
            MsgBox("Failed to Zip Project Folder", vbExclamation, "File Operation Failed")
        End If
    End Sub

    Private Sub SearchThisEventCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchThisEventCodeToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        Dim eventcode As Integer
        Dim event1 As EventLogItem

        Try
            If lvEvents.SelectedItems.Count = 0 Then Exit Sub
            event1 = lvEvents.SelectedItems.Item(0)
        Catch ex As Exception
            Exit Sub
        End Try

        eventcode = Integer.Parse(event1.eventCode)

        ' A single-code search: the selected row's event code becomes a one-element code array
        ' with no type filter.
        frm = New frmSearchDialog({eventcode}, Nothing, "", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub SearchAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchAllToolStripMenuItem.Click
        Dim fullList = New List(Of Integer)

        ' Every known event code key goes in, sorted ascending, so the dialog searches all codes.
        For Each code In module_Reader_CSV.EventCodeStrings
            fullList.Add(code.key)
        Next
        fullList.Sort()

        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(fullList.ToArray, Nothing, "Every Event Code", 0, Nothing)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Draws voltage and current traces from raw window text on the ChartVolts and ChartAmps areas,
    ''' between startTime and stopTime, with X values divided by 1000.
    ''' </summary>
    Sub previewCsvData(ByVal chart As DataVisualization.Charting.Chart, ByVal rawData As String, ByVal startTime As Integer, ByVal stopTime As Integer)
        If rawData = "" Then Exit Sub

        ' The rows must cover at least stopTime - startTime + 1 entries, since the plotting loop
        ' indexes them from zero up to that count less one; with 1150 and 1663 that is 514 rows.
        Dim rows As String()() = readDspWindowFile(rawData, startTime, stopTime)

        Dim Va As Integer() = New Integer(rows.Length - 1) {}
        Dim Vb As Integer() = New Integer(rows.Length - 1) {}
        Dim Vc As Integer() = New Integer(rows.Length - 1) {}
        Dim Vbus As Integer() = New Integer(rows.Length - 1) {}
        Dim Ia As Integer() = New Integer(rows.Length - 1) {}
        Dim Ib As Integer() = New Integer(rows.Length - 1) {}
        Dim Ic As Integer() = New Integer(rows.Length - 1) {}
        Dim Ibus As Integer() = New Integer(rows.Length - 1) {}
        ' Column order in each row is Va, Vb, Vc, Ia, Ib, Ic, Vbus, Ibus; the bus voltage is
        ' column 6, not 3. Values convert implicitly to Integer.
        For i = 0 To rows.Length - 1
            Va(i) = rows(i)(0)
            Vb(i) = rows(i)(1)
            Vc(i) = rows(i)(2)
            Ia(i) = rows(i)(3)
            Ib(i) = rows(i)(4)
            Ic(i) = rows(i)(5)
            Vbus(i) = rows(i)(6)
            Ibus(i) = rows(i)(7)
        Next

        ' One Y range is shared by all four voltage traces, and another by all four current
        ' traces, so traces on the same area stay comparable.
        Dim floor_V As Integer = {Va.Min, Vb.Min, Vc.Min, Vbus.Min}.Min
        Dim ceiling_V As Integer = {Va.Max, Vb.Max, Vc.Max, Vbus.Max}.Max

        Dim floor_A As Integer = {Ia.Min, Ib.Min, Ic.Min, Ibus.Min}.Min
        Dim ceiling_A As Integer = {Ia.Max, Ib.Max, Ic.Max, Ibus.Max}.Max

        'format chart options
        If floor_V < 0 And ceiling_V > 0 Then
            'positive and negative check
            If (floor_V * -1) > ceiling_V Then
                ' A range that crosses zero is made symmetric about the larger magnitude, e.g.
                ' -300..200 becomes -300..300 with gridlines every 150.
                ceiling_V = floor_V * -1
            Else
                floor_V = ceiling_V * -1
            End If
        ElseIf floor_V = ceiling_V Then
            'add 10 volts plus/minus
            floor_V -= 10
            ' A flat signal would give a zero-height axis and a zero interval, so it is widened by
            ' 10 each way, e.g. 5..5 becomes -5..15.
            ceiling_V += 10
        ElseIf floor_V > 0 Then
            'negative to zero scaling
            floor_V = 0
        ElseIf ceiling_V < 0 Then
            'negative to zero scaling
            ceiling_V = 0
        End If

        ' Currents follow the same rules: symmetric when crossing zero, widened by 10 when flat,
        ' zero as the lower bound when all positive, and zero as the upper bound when all
        ' negative.
        If floor_A < 0 And ceiling_A > 0 Then
            'positive and negative check
            If (floor_A * -1) > ceiling_A Then
                ceiling_A = floor_A * -1
            Else
                floor_A = ceiling_A * -1
            End If
        ElseIf floor_A = ceiling_A Then
            'add 10 amps plus/minus
            floor_A -= 10
            ceiling_A += 10
        ElseIf floor_A > 0 Then
            'negative to zero scaling
            floor_A = 0
        ElseIf ceiling_A < 0 Then
            'negative to zero scaling
            ceiling_A = 0
        End If

        ' Old series are cleared first so selecting another record replaces the traces instead of
        ' adding to them.
        chart.Series.Clear()

        'VOLTAGE CHART
        chart.ChartAreas("ChartVolts").AxisX.Minimum = startTime / 1000
        chart.ChartAreas("ChartVolts").AxisX.Maximum = stopTime / 1000
        chart.ChartAreas("ChartVolts").AxisX.IsStartedFromZero = False
        chart.ChartAreas("ChartVolts").AxisY.Minimum = floor_V
        chart.ChartAreas("ChartVolts").AxisY.Maximum = ceiling_V
        chart.ChartAreas("ChartVolts").AxisY.IsStartedFromZero = False
        ' Four gridline steps span the axis; with 0..200 the interval is 50.
        chart.ChartAreas("ChartVolts").AxisY.Interval = ((ceiling_V - floor_V) / 4)

        chart.Series.Add("Va")
        chart.Series("Va").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Va").Color = System.Drawing.Color.FromArgb(70, 143, 240)
        chart.Series.Add("Vb")
        chart.Series("Vb").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Vb").Color = System.Drawing.Color.FromArgb(252, 180, 65)
        chart.Series.Add("Vc")
        chart.Series("Vc").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Vc").Color = System.Drawing.Color.FromArgb(224, 64, 10)
        chart.Series.Add("Vbus")
        chart.Series("Vbus").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Vbus").Color = System.Drawing.Color.FromArgb(5, 100, 146)

        'CURRENT CHART
        chart.ChartAreas("ChartAmps").AxisX.Minimum = startTime / 1000
        chart.ChartAreas("ChartAmps").AxisX.Maximum = stopTime / 1000
        chart.ChartAreas("ChartAmps").AxisX.IsStartedFromZero = False
        chart.ChartAreas("ChartAmps").AxisY.Minimum = floor_A
        chart.ChartAreas("ChartAmps").AxisY.Maximum = ceiling_A
        chart.ChartAreas("ChartAmps").AxisY.IsStartedFromZero = False
        chart.ChartAreas("ChartAmps").AxisY.Interval = ((ceiling_A - floor_A) / 4)

        chart.Series.Add("Ia")
        ' The current series are assigned to ChartAmps explicitly; the voltage series above leave
        ' ChartArea unset.
        chart.Series("Ia").ChartArea = "ChartAmps"
        chart.Series("Ia").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Ia").Color = System.Drawing.Color.FromArgb(70, 143, 240)
        chart.Series.Add("Ib")
        chart.Series("Ib").ChartArea = "ChartAmps"
        chart.Series("Ib").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Ib").Color = System.Drawing.Color.FromArgb(252, 180, 65)
        chart.Series.Add("Ic")
        chart.Series("Ic").ChartArea = "ChartAmps"
        chart.Series("Ic").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Ic").Color = System.Drawing.Color.FromArgb(224, 64, 10)
        chart.Series.Add("Ibus")
        chart.Series("Ibus").ChartArea = "ChartAmps"
        chart.Series("Ibus").ChartType = DataVisualization.Charting.SeriesChartType.Line
        chart.Series("Ibus").Color = System.Drawing.Color.FromArgb(5, 100, 146)

        ' Both ends are included, so the X value of point i is i / 1000 and its data index is i -
        ' startTime.
        For i As Integer = startTime To stopTime
            Dim time1 As Double = i / 1000
            Dim index = i - startTime
            chart.Series("Va").Points.AddXY(time1, Va(index))
            chart.Series("Vb").Points.AddXY(time1, Vb(index))
            chart.Series("Vc").Points.AddXY(time1, Vc(index))
            chart.Series("Vbus").Points.AddXY(time1, Vbus(index))

            chart.Series("Ia").Points.AddXY(time1, Ia(index))
            chart.Series("Ib").Points.AddXY(time1, Ib(index))
            chart.Series("Ic").Points.AddXY(time1, Ic(index))
            chart.Series("Ibus").Points.AddXY(time1, Ibus(index))

        Next
    End Sub

    Private Sub CustomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(Nothing, Nothing, "", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub FaultsToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles FaultsToolStripMenuItem.Click, LockoutsToolStripMenuItem.Click, WarningsToolStripMenuItem.Click, LimitsToolStripMenuItem.Click

        ' The menu text minus its mnemonic ampersand is both the type filter and the dialog title,
        ' e.g. "&Faults" becomes "Faults".
        Dim typename As String = sender.Text.Replace("&", "")

        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(Nothing, {typename}, typename, 0, Nothing)
        frm.Show()
    End Sub

    Private Sub ParametersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametersToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        ' The preset arrays come from frmSearchDialog; this window only supplies the title.
        frm = New frmSearchDialog(frmSearchDialog.preset_parameters, Nothing, "Parameter Change Events", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub PowerCycleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PowerCycleToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(frmSearchDialog.preset_powerCycle, Nothing, "Power Cycle Events", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub StartStopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartStopToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(frmSearchDialog.preset_startStop, Nothing, "Start and Stop Events", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub CellsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CellsToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(frmSearchDialog.preset_cells, Nothing, "Cell Faults, Lockouts, Warnings", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub WaveformDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WaveformDataToolStripMenuItem.Click
        Dim frm As frmSearchDialog
        frm = New frmSearchDialog(frmSearchDialog.preset_waveForm, Nothing, "Waveform Events", 0, Nothing)
        frm.Show()
    End Sub

    Private Sub SearchToolStripMenuItem_DropDownOpened(sender As ToolStripMenuItem, e As EventArgs) Handles SearchToolStripMenuItem.DropDownOpened
        If projectOpened = True Then
            CustomToolStripMenuItem.Enabled = True
            ByTypeToolStripMenuItem.Enabled = True
            ParametersToolStripMenuItem.Enabled = True
            PowerCycleToolStripMenuItem.Enabled = True
            StartStopToolStripMenuItem.Enabled = True
            CellsToolStripMenuItem.Enabled = True
            WaveformDataToolStripMenuItem.Enabled = True
        Else
            CustomToolStripMenuItem.Enabled = False
            ByTypeToolStripMenuItem.Enabled = False
            ParametersToolStripMenuItem.Enabled = False
            PowerCycleToolStripMenuItem.Enabled = False
            StartStopToolStripMenuItem.Enabled = False
            CellsToolStripMenuItem.Enabled = False
            WaveformDataToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Handler wired up in addParallelMenuItems; the follower ID is taken from the item's own text.
    ''' </summary>
    Sub FollowerMenuItems_Click(ByVal sender As ToolStripMenuItem, ByVal e As EventArgs)
        Try
            Dim itemText = sender.Text

            ' Reads the one character after the first ampersand, so "Inverter &3 Log" gives 3;
            ' only single-digit IDs parse, and any failure is swallowed by the empty Catch.
            Dim idText As String = itemText.Substring(itemText.IndexOf("&") + 1, 1)
            Dim id As Integer = Integer.Parse(idText)

            Dim frm As frmFollower
            frm = New frmFollower(getFollowerLocation(id), 0, id)
            frm.Show()
        Catch ex As Exception

        End Try
    End Sub

    Sub clearParallelMenuItems()

        ToolStripSeparator2.Visible = False
        Dim index As Integer = 0

        ' The index advances only when an item is kept, because removing an item shifts the next
        ' one into the current slot.
        While index < ParallelDriveToolStripMenuItem.DropDownItems.Count
            Dim item As Object = ParallelDriveToolStripMenuItem.DropDownItems(index)

            ' The separator stays in the menu; it is only hidden above and shown again by
            ' addParallelMenuItems.
            If item Is ToolStripSeparator2 Then
                'do nothing
                index += 1
            ElseIf item.Text.ToLower().Contains("inverter") Then
                ' Any item whose text contains "inverter", in any case, is taken as a generated
                ' follower entry.
                ParallelDriveToolStripMenuItem.DropDownItems.Remove(item)
            Else
                index += 1
            End If
        End While

    End Sub

    Sub addParallelMenuItems()
        Dim item As ToolStripMenuItem
        Dim itemAdded As Boolean = False

        ' Follower IDs 1 through 8 are checked; an entry is added only when that follower's folder
        ' exists.
        For i = 1 To 8
            If IO.Directory.Exists(getFollowerLocation(i)) Then
                'add item to menu context strip
                'NOTE this actually needs an &
                item = New ToolStripMenuItem("Inverter &" & i & " Log")
                ' The ampersand in the text puts the digit right after it, which
                ' FollowerMenuItems_Click relies on to find the ID.
                AddHandler item.Click, AddressOf FollowerMenuItems_Click
                ParallelDriveToolStripMenuItem.DropDownItems.Add(item)
                itemAdded = True

            End If
        Next

        ' The separator is shown only when at least one follower entry was added.
        If itemAdded = True Then ToolStripSeparator2.Visible = True
    End Sub

#Region "export data"

    Private Sub btnExportData2_Click(sender As Object, e As EventArgs) Handles btnExportData2.Click
        Dim event1 As EventLogItem
        Dim name As String

        If lvEvents.SelectedItems.Count = 0 Then Exit Sub
        event1 = lvEvents.SelectedItems.Item(0)

        If event1 Is Nothing Then Exit Sub
        If TextBox2.Text = "" Then Exit Sub

        ' The export name joins record number, event name and data field, e.g. "12 Overcurrent -
        ' dsp_window.csv".
        name = event1.recordNumber + " " + event1.eventName + " - " + event1.eventData2
        exportData(name, TextBox2.Text)
    End Sub

    Private Sub btnExportData1_Click(sender As Object, e As EventArgs) Handles btnExportData1.Click
        Dim event1 As EventLogItem
        Dim name As String

        If lvEvents.SelectedItems.Count = 0 Then Exit Sub
        event1 = lvEvents.SelectedItems.Item(0)

        If event1 Is Nothing Then Exit Sub
        If TextBox1.Text = "" Then Exit Sub

        ' Same naming as the second field, built from the first data field and the text of
        ' TextBox1.
        name = event1.recordNumber + " " + event1.eventName + " - " + event1.eventData1
        exportData(name, TextBox1.Text)

    End Sub

    Private Sub SearchRuntimeEventsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchRuntimeEventsToolStripMenuItem.Click
        ' Runtime events start at zero and become a result window; the loop then marks rows before
        ' the window is shown.
        Dim runtimeList = searchRuntimeEvents(0)
        Dim searchResult = New frmSearchResults(runtimeList.ToArray, 0, Nothing)

        Dim maxruntime As Long = 0

        For Each item As EventLogItem In searchResult.lvEvents.Items
            'check time value
            Dim newRuntime As Long = item.getFullDate.Ticks

            ' A timestamp earlier than the running maximum is marked blue and the maximum stays:
            ' with 10:00, 10:05, 09:00, 10:06 only 09:00 is marked. Equal timestamps are not
            ' marked.
            If newRuntime >= maxruntime Then
                maxruntime = newRuntime
            Else
                'drive reboot
                item.SubItems(EventLogItem.index_eventName).BackColor = Color.FromArgb(0, 163, 224)
            End If
        Next

        searchResult.Show()
    End Sub

#End Region

    Private Sub ShowRuntimeGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowRuntimeGraphToolStripMenuItem.Click
        Dim frm As frmRunTime
        ' The same runtime event search feeds a graph window instead of a result list.
        frm = New frmRunTime(searchRuntimeEvents(0))
        frm.Show()
    End Sub

    Private Sub Form1_keyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            ' Ctrl+F opens an empty search dialog, like Custom, but only when a project is open.
            If e.Control = True AndAlso e.KeyCode = Keys.F Then
                If Not projectOpened Then
                    Exit Sub
                Else
                    Dim frm As frmSearchDialog
                    frm = New frmSearchDialog(Nothing, Nothing, "", 0, Nothing)
                    frm.Show()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
