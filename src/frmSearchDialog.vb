''' <summary>
''' Search criteria for one log folder: event codes, event types and the results window's title.
''' </summary>
Public Class frmSearchDialog
    Public Shared preset_parameters As Integer() = {1201, 1202, 1203}
    Public Shared preset_powerCycle As Integer() = {1001, 1002, 1003, 1004}
    ' The run-time code treats 1101, 1103 and 1110 as stops and 1111 to 1114 as starts.
    Public Shared preset_startStop As Integer() = {1101, 1103, 1110, 1111, 1112, 1113, 1114}
    Public Shared preset_cells As Integer() = {2101, 2102, 2103, 2104, 2105}
    Public Shared preset_waveForm As Integer() = {3101, 3102, 3103, 3104}

    ''' <summary>
    ''' 0 searches the main log; N searches follower N's log, whose window followerForm is.
    ''' </summary>
    Dim inverter As Integer = 0
    Dim followerForm As frmFollower

    Public Sub New(codes As Integer(), types As String(), title As String, inverter As Integer, followerForm As frmFollower)
        InitializeComponent()
        Me.inverter = inverter
        Me.followerForm = followerForm
        If codes IsNot Nothing Then txtCodes.Text = String.Join(", ", codes)
        ' The By Type menus pass plurals: "Faults" chooses the events of type "Fault".
        If types IsNot Nothing Then
            For Each box As CheckBox In grpTypes.Controls
                box.Checked = types.Contains(box.Text) OrElse types.Contains(box.Text & "s")
            Next
        End If
        txtTitle.Text = title
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim codes As New List(Of Integer)
        For Each part As String In txtCodes.Text.Split({",", " ", vbCr, vbLf, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            Dim code As Integer
            If Not Integer.TryParse(part, code) Then
                MsgBox("Event code """ & part & """ is not a number.", MsgBoxStyle.OkOnly, "Invalid Event Code")
                Exit Sub
            End If
            codes.Add(code)
        Next
        Dim types As New List(Of String)
        For Each box As CheckBox In grpTypes.Controls
            If box.Checked Then types.Add(box.Text)
        Next
        If codes.Count = 0 AndAlso types.Count = 0 Then
            MsgBox("Enter an event code or choose an event type.", MsgBoxStyle.OkOnly, "Nothing to Search")
            Exit Sub
        End If

        Dim found As New List(Of EventLogItem)
        For Each path As String In logFiles(inverter)
            For Each item As EventLogItem In readEvents(path, inverter, False)
                If types.Contains(item.eventType) OrElse (item.eventCode <> "" AndAlso codes.Contains(CInt(item.eventCode))) Then found.Add(item)
            Next
        Next

        Dim results As New frmSearchResults(found.ToArray, inverter, followerForm)
        If txtTitle.Text <> "" Then results.Text = txtTitle.Text
        results.Show()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
