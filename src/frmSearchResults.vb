Public Class frmSearchResults
    Private Sub frmSearchResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' 0 means master search results. Any larger value is a follower inverter number.
    ''' </summary>
    Public inverter As Integer = 0

    Public followerForm As frmFollower
    Sub New(events As EventLogItem(), inverter As Integer, form As frmFollower)
        InitializeComponent()
        Me.inverter = inverter
        followerForm = form
        Form1.formatListView(Me.lvEvents)
        For Each e As EventLogItem In events
            Me.lvEvents.Items.Add(e)
        Next
    End Sub

    ''' <summary>
    ''' Event Handler to adjust size of the search results
    ''' </summary>
    Private Sub formSearchResults_shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Fits each control to its panel with a small margin. For example, a panel width of 645
        ' gives a list width of 637.
        lvEvents.Width = SplitContainer2.Panel1.Width - 8
        lvEvents.Height = (SplitContainer2.Panel1.Height - 4) - lvEvents.Top
        TextBox1.Width = SplitContainer1.Panel1.Width - 8
        TextBox1.Height = (SplitContainer1.Panel1.Height - 4) - TextBox1.Top
        TextBox2.Width = SplitContainer1.Panel2.Width - 8
        TextBox2.Height = (SplitContainer1.Panel2.Height - 4) - TextBox2.Top

        ChartPreview.Width = SplitContainer1.Panel2.Width - 8
        ChartPreview.Height = (SplitContainer1.Panel2.Height - 4) - ChartPreview.Top
    End Sub

    Private Sub lvEvents_doubleClick(sender As EventViewer.EventListView, e As EventArgs) Handles lvEvents.DoubleClick
        Try
            'if nothing is selected, just quit
            If sender.SelectedItems.Count = 0 Then Exit Sub
            Dim selected As EventLogItem = sender.SelectedItems(0)

            ' An event with no file cannot be found in any log.
            If selected.file.Equals("") Then
                Exit Sub
            End If

            'this case is for the master's search results
            If inverter = 0 Then
                ' Show the event's file first, then search that window's list for the event's
                ' text.
                If Not Form1.cboEventFiles.Text.Equals(selected.file) Then
                    Form1.cboEventFiles.Text = selected.file
                End If
                Dim i_selected As Integer = 0
                For Each item As Object In Form1.lvEvents.Items
                    ' Matches on the item text and takes the first hit, so duplicate texts always
                    ' land on the earlier row. i_selected tracks the row index alongside the For
                    ' Each.
                    If item.text.Equals(selected.Text) Then
                        Form1.lvEvents.Items(i_selected).Selected = True
                        Form1.lvEvents.Items(i_selected).Focused = True
                        Form1.lvEvents.Items(i_selected).EnsureVisible()
                        Form1.lvEvents.Select()
                        Form1.Focus()
                        Exit For
                    End If
                    i_selected += 1
                Next
            Else 'this case if for the followers' search results
                Dim follower As frmFollower = followerForm
                'in this case, if this followerform doesnt already exist, create it!
                If follower.IsDisposed Then
                    Dim follower_location As String = Module_files.getFollowerLocation(inverter)
                    follower = New frmFollower(follower_location, selected.lineNumber, inverter)
                    followerForm = follower
                    follower.Show()

                End If

                ' Show the event's file first, then search the follower list for the event's text.
                If Not follower.cboEventFiles.Text.Equals(selected.file) Then
                    follower.cboEventFiles.Text = selected.file
                End If
                Dim i_selected As Integer = 0
                For Each item As Object In follower.lvEvents.Items
                    If item.text.Equals(selected.Text) Then
                        follower.lvEvents.Items(i_selected).Selected = True
                        follower.lvEvents.Items(i_selected).Focused = True
                        follower.lvEvents.Items(i_selected).EnsureVisible()
                        follower.lvEvents.Select()
                        follower.Focus()
                        Exit For
                    End If
                    i_selected += 1
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

    'When the selected item has changed
    Private Sub lvEvents_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvEvents.SelectedIndexChanged

        'Capture the selected event
        Dim selected_evt As EventLogItem
        Try
            'if nothing is selected, just quit
            If lvEvents.SelectedItems.Count = 0 Then Exit Sub
            selected_evt = lvEvents.SelectedItems(0)

        Catch ex As Exception
            Exit Sub
        End Try

        ' Cleared first so a failed lookup leaves the boxes empty rather than showing the previous
        ' event.
        TextBox1.Clear()
        TextBox2.Clear()
        Label1.Text = "Event Data 1:"

        Dim data As String = ""
        'Try to find the event data 
        If Not selected_evt.eventData1 = "" And Not selected_evt.eventData1 = "-" Then

            'if we have event data, we need to isolate it out
            If Not selected_evt.followerID = "" Then
                'if this is a follower, the data is in another window layout file
                data = getFollowerDataText(Integer.Parse(selected_evt.followerID), Integer.Parse(selected_evt.followerLineNumber), 1, selected_evt.eventData1)
            ElseIf Me.inverter > 0 Then
                data = getFollowerDataText(inverter, selected_evt.lineNumber, 1, selected_evt.eventData1)
            Else
                'in this case, if we are viewing a file, or the master inverter, the data will be found in the master's window layout file
                data = getDataText(selected_evt.lineNumber, "1", selected_evt.eventData1)
            End If

            ' "-" marks data that was looked up and not found, so later selections skip the
            ' lookup. Column 7 shows the same mark.
            If data = "" Then
                selected_evt.eventData1 = "-"
                selected_evt.SubItems(EventLogItem.index_eventData1).Text = "-"
            Else
                TextBox1.Text = data
                If Not data = "" Then
                    Label1.Text = Label1.Text & "   Record " & selected_evt.lineNumber
                End If

            End If

        End If

        If Not selected_evt.eventData2 = "" And Not selected_evt.eventData2 = "-" Then

            'if we have event data, we need to isolate it out
            If Not selected_evt.followerID = "" Then
                'if this is a follower, the data is in another window layout file
                data = getFollowerDataText(Integer.Parse(selected_evt.followerID), Integer.Parse(selected_evt.followerLineNumber), 2, selected_evt.eventData2)
            ElseIf Me.inverter > 0 Then
                data = getFollowerDataText(inverter, selected_evt.lineNumber, 2, selected_evt.eventData2)
            Else
                'in this case, if we are viewing a file, the data will be found in the master's window layout file
                data = getDataText(selected_evt.lineNumber, "2", selected_evt.eventData2)
            End If

            ' Same "-" mark for the second data field, shown in column 8.
            If data = "" Then
                selected_evt.eventData2 = "-"
                selected_evt.SubItems(EventLogItem.index_eventData2).Text = "-"
            Else
                TextBox2.Text = data
            End If

        End If

        'if the selected event is a csv, then show the full wave view button
        If selected_evt.eventData2 = "dsp_window.csv" Then
            btnViewWaves.Visible = True 'also want to display the dialog to show waveforms
            CheckFreq.Visible = True
            CheckIa.Visible = True
            CheckIbus.Visible = True
            CheckVa.Visible = True
            CheckVbus.Visible = True

            ' The chart takes TextBox2's place in the panel. Its text stays.
            TextBox2.SendToBack()
            TextBox2.Visible = False

            ' Kept as "line (record)" so the full view can put it in its title.
            lblLineNum.Text = selected_evt.lineNumber & " (" & selected_evt.recordNumber & ")"

            ChartPreview.Visible = True
            ' TextBox2 was filled just above and is only hidden, so its text still holds the
            ' capture data passed to the chart.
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

    Private Sub btnViewWaves_Click(sender As Object, e As EventArgs) Handles btnViewWaves.Click
        'want to open dialog to view the wave forms.
        'the wave forms are available in the TextBox2
        Try
            ' Returns focus to the list before the new window opens.
            Me.lvEvents.Focus()
            ' The full view reads the same hidden TextBox2 text, so it only works while a capture
            ' event is selected. Each check box is passed for several consecutive parameters.
            Dim frm As New frmDspWindow(TextBox2.Text, CheckVa.Checked, CheckVa.Checked, CheckVa.Checked, CheckVbus.Checked, CheckIa.Checked, CheckIa.Checked, CheckIa.Checked, CheckIbus.Checked, CheckFreq.Checked, CheckFreq.Checked)
            frm.Text = frm.Text & ": Record " & lblLineNum.Text
            frm.Show()

        Catch ex As Exception
            MsgBox("Failed to load window data", MsgBoxStyle.Exclamation, "Failure")

        End Try
    End Sub

    Private Sub btnExportEvents_Click(sender As Object, e As EventArgs) Handles btnExportEvents.Click
        exportEventList(Me.Text, Me.lvEvents)
    End Sub
End Class
