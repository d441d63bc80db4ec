' Shows the CSV event logs for one inverter, given by its address, and lets the user look through
' them. The constructor lists the folder's CSV files and selects one, which triggers loading that
' log into the list view. After the form is shown, it scrolls to a requested line and selects that
' row. Selecting a row fills two text panes with its event data; for "dsp_window.csv" data, a
' chart preview and wave controls replace the second pane. The menu items and Ctrl+F open search
' dialogs scoped to this inverter's ID, with this form passed in as well.
Imports System.IO

Public Class frmFollower
    Dim folder As String = ""
    ''' <summary>
    ''' Line to select once the form is shown; it is nonzero only when that line's file was found,
    ''' and it is reset to 0 after the row is selected.
    ''' </summary>
    Dim line As Integer = 0
    ''' <summary>
    ''' Inverter address, passed to log reads, data lookups and searches.
    ''' </summary>
    Dim ID As Integer = 0

    Public Sub New(folder As String, line As Integer, address As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        Me.Text = Form1.projectName + ": Inverter " & address
        Me.ID = address
        Form1.formatListView(lvEvents)


        Me.folder = folder

        cboEventFiles.Items.Clear()
        ' Index 0 is a blank entry. Each file is inserted at index 1, so files appear in reverse
        ' of GetFiles order and index 1 holds the last one returned.
        cboEventFiles.Items.Add("")
        Dim dirInfo As New DirectoryInfo(folder)
        For Each fileInfo As IO.FileInfo In dirInfo.GetFiles("*.csv", SearchOption.TopDirectoryOnly)
            cboEventFiles.Items.Insert(1, fileInfo.Name)
        Next

        ' With no CSV files only the blank entry exists, so nothing is selected and no log is
        ' read.
        If cboEventFiles.Items.Count < 2 Then
            Exit Sub
        End If

        If line > 0 Then
            Dim fileName As String = getHexRange(line) & ".csv"
            ' FindString returns the first item that starts with this text, ignoring case, or -1.
            Dim index As Integer = cboEventFiles.FindString(fileName)


            If index > -1 Then
                Me.line = line
                ' Setting SelectedIndex raises SelectedIndexChanged, so the file is read here,
                ' during construction.
                cboEventFiles.SelectedIndex = index
            Else
                cboEventFiles.SelectedIndex = 1
            End If

        Else
            cboEventFiles.SelectedIndex = 1
        End If



    End Sub

    Private Sub cboEventFiles_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboEventFiles.SelectedIndexChanged


        ' Puts the panes back into text mode before loading, so wave controls from an earlier row
        ' don't stay visible.
        lvEvents.Items.Clear()
        TextBox1.Clear()
        TextBox2.Clear()

        btnViewWaves.Visible = False
        CheckVa.Visible = False
        CheckVbus.Visible = False
        CheckIa.Visible = False
        CheckIbus.Visible = False
        CheckFreq.Visible = False
        ChartPreview.Visible = False


        TextBox2.Visible = True
        TextBox2.BringToFront()


        Dim fileName As String = Me.folder & "\" & cboEventFiles.Text

        ' Reads the log into lvEvents for this inverter, then reapplies the code highlights to the
        ' new rows.
        ReadLogFile(fileName, lvEvents, Me.ID, True)
        highLightListView()
        lvEvents.Focus()
    End Sub

    Private Sub frmFollower_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        If Me.line > 0 Then
            For Each item As EventLogItem In lvEvents.Items
                ' lineNumber is held as text, so it is converted before comparing it with the
                ' stored line.
                If CDbl(item.lineNumber) = Me.line Then
                    lvEvents.Focus()
                    lvEvents.Select()
                    item.Focused = True
                    item.Selected = True
                    item.EnsureVisible()
                    Me.line = 0
                    Exit For
                End If
            Next
        End If

    End Sub


    Private Sub lvEvents_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvEvents.SelectedIndexChanged
        Dim log As EventLogItem

        Try
            ' The cast is guarded, so a selected item that isn't an EventLogItem just ends the
            ' handler.
            If lvEvents.SelectedItems.Count = 0 Then Return
            log = CType(lvEvents.SelectedItems(0), EventLogItem)
        Catch ex As Exception
            Exit Sub
        End Try

        TextBox1.Clear()
        TextBox2.Clear()

        Label1.Text = "Event Data 1:"

        Dim txt As String = ""

        ' Data of "" or "-" counts as absent, and that pane stays cleared.
        If Not (log.eventData1 = "" Or log.eventData1 = "-") Then
            ' A row without a follower ID is looked up under this inverter and its own line
            ' number; otherwise its follower ID and follower line number are used. Integer.Parse
            ' throws on non-numeric values.
            If log.followerID = "" Then
                txt = getFollowerDataText(Me.ID, CInt(log.lineNumber), 1, log.eventData1)
            Else
                txt = getFollowerDataText(Integer.Parse(log.followerID), Integer.Parse(log.followerLineNumber), 1, log.eventData1)
            End If

            TextBox1.Text = txt
            If txt <> "" Then
                Label1.Text = Label1.Text & "   Record " & log.lineNumber
            End If


        End If

        If Not (log.eventData2 = "" Or log.eventData2 = "-") Then
            If log.followerID = "" Then
                txt = getFollowerDataText(Me.ID, CInt(log.lineNumber), 2, log.eventData2)
            Else
                txt = getFollowerDataText(Integer.Parse(log.followerID), Integer.Parse(log.followerLineNumber), 2, log.eventData2)
            End If


            TextBox2.Text = txt
        End If


        ' For waveform rows, TextBox2 still holds the CSV text but is hidden; both the chart
        ' preview and the wave window read it from there.
        If log.eventData2 = "dsp_window.csv" Then
            btnViewWaves.Visible = True

            CheckFreq.Visible = True
            CheckIa.Visible = True
            CheckIbus.Visible = True
            CheckVa.Visible = True
            CheckVbus.Visible = True

            TextBox2.SendToBack()
            TextBox2.Visible = False
            ' The label keeps both numbers, for example "120 (7)", and it is reused in the wave
            ' window's title.
            lblLineNum.Text = log.lineNumber & " (" & log.recordNumber & ")"

            ChartPreview.Visible = True
            Form1.previewCsvData(ChartPreview, TextBox2.Text, 1150, 1663)

        Else
            btnViewWaves.Visible = False

            CheckFreq.Visible = False
            CheckIa.Visible = False
            CheckIbus.Visible = False
            CheckVa.Visible = False
            CheckVbus.Visible = False

            ChartPreview.Visible = False

            TextBox2.Visible = True
            TextBox2.BringToFront()

        End If

    End Sub


    Private Sub btnViewWaves_Click(sender As System.Object, e As System.EventArgs) Handles btnViewWaves.Click
        Dim dialog As frmDspWindow


        lvEvents.Focus()
        Try
            ' The Va, Ia and Freq check states each supply more than one constructor argument. Any
            ' failure while building or showing the window is reported in a message box.
            dialog = New frmDspWindow(TextBox2.Text, CheckVa.Checked, CheckVa.Checked, CheckVa.Checked, CheckVbus.Checked, CheckIa.Checked, CheckIa.Checked, CheckIa.Checked, CheckIbus.Checked, CheckFreq.Checked, CheckFreq.Checked)
            dialog.Text = dialog.Text & ": Inverter " & Me.ID & ", Record " & lblLineNum.Text
            dialog.BackColor = Color.FromArgb(0, 167, 209)
            dialog.Show()
        Catch ex As Exception
            MsgBox("Failed to load window data", MsgBoxStyle.Exclamation, "Failure")
        End Try

    End Sub


    Private Sub frmFollower_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Key input
        Me.KeyPreview = True
    End Sub

    Private Sub formFollower_shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Fits each control to its split panel with an 8-pixel width margin and a 4-pixel bottom
        ' margin. For example, a panel 400 wide gives a 392-wide control.
        lvEvents.Width = SplitContainer2.Panel1.Width - 8
        lvEvents.Height = SplitContainer2.Panel1.Height - 4 - lvEvents.Top

        TextBox1.Width = SplitContainer1.Panel1.Width - 8
        TextBox1.Height = SplitContainer1.Panel1.Height - 4 - TextBox1.Top

        TextBox2.Width = SplitContainer1.Panel2.Width - 8
        TextBox2.Height = SplitContainer1.Panel2.Height - 4 - TextBox2.Top

        ChartPreview.Width = SplitContainer1.Panel2.Width - 8
        ChartPreview.Height = SplitContainer1.Panel2.Height - 4 - ChartPreview.Top
    End Sub

    ' Clear all highlights then highlight state highlightCodes
    Public Sub highLightListView()

        Dim codeInt As Integer
        For Each log As EventLogItem In lvEvents.Items
            ' A non-numeric event code makes Integer.Parse throw.
            codeInt = Integer.Parse(log.eventCode)
            If Form1.highlightCodes.Contains(codeInt) Then
                log.SubItems(EventLogItem.index_eventName).BackColor = Color.Yellow
            ElseIf log.SubItems(EventLogItem.index_eventName).BackColor.Equals(Color.Yellow) Then
                log.SubItems(EventLogItem.index_eventName).BackColor = log.BackColor
            End If
        Next


    End Sub

    ' --------- Menu strip events
    ' https://msdn.microsoft.com/en-us/library/aa446547.aspx
    Private Sub SearchThisEventCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchThisEventCodeToolStripMenuItem.Click
        Dim log As EventLogItem
        Try
            ' With nothing selected, SelectedItems(0) throws and the handler exits.
            log = CType(Me.lvEvents.SelectedItems(0), EventLogItem)
        Catch ex As Exception
            Exit Sub
        End Try
        ' The search is seeded with just this row's event code.
        Dim code As Integer = Integer.Parse(log.eventCode)


        Dim search As New frmSearchDialog(New Integer() {code}, Nothing, "", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub CustomToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomToolStripMenuItem.Click
        ' No codes and no category, so the search dialog opens unfiltered.
        Dim search As New frmSearchDialog(Nothing, Nothing, "", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub FaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FaultsToolStripMenuItem.Click, _
        LockoutsToolStripMenuItem.Click, WarningsToolStripMenuItem.Click, LimitsToolStripMenuItem.Click
        ' One handler serves four menu items. The caption minus its "&" mnemonic marker is both
        ' the category filter and the title; for example, "&Faults" becomes "Faults".
        Dim searchTitle As String = sender.Text.Replace("&", "")
        Dim search As New frmSearchDialog(Nothing, New String() {searchTitle}, searchTitle, Me.ID, Me)
        search.Show()
    End Sub

    Private Sub ParametersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ParametersToolStripMenuItem.Click
        ' Preset code lists from frmSearchDialog drive this and the following preset searches.
        Dim search As New frmSearchDialog(frmSearchDialog.preset_parameters, Nothing, "Parameter Change Events", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub PowerCycleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PowerCycleToolStripMenuItem.Click
        Dim search As New frmSearchDialog(frmSearchDialog.preset_powerCycle, Nothing, "Power Cycle Events", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub StartStopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StartStopToolStripMenuItem.Click
        Dim search As New frmSearchDialog(frmSearchDialog.preset_startStop, Nothing, "Start and Stop Events", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub CellsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CellsToolStripMenuItem.Click
        Dim search As New frmSearchDialog(frmSearchDialog.preset_cells, Nothing, "Cell Faults, Lockouts, Warnings", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub WaveformDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WaveformDataToolStripMenuItem.Click
        Dim search As New frmSearchDialog(frmSearchDialog.preset_waveForm, Nothing, "Waveform Events", Me.ID, Me)
        search.Show()
    End Sub

    Private Sub frmFollower_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Ctrl+F opens the same unfiltered search as the Custom menu item. Any exception is
            ' swallowed, so a failed open does nothing.
            If (e.Control AndAlso e.KeyCode = Keys.F) Then
                Dim search As New frmSearchDialog(Nothing, Nothing, "", Me.ID, Me)
                search.Show()
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
