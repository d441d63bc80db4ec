''' <summary>
''' Downloads inverter logs over the network while Form1 is disabled and dimmed, and restores Form1
''' when this form closes. Load fills in the address from IP, or in follower mode fills a partial
''' address and hides the default-IP button. Get validates and pings the address, then calls
''' GetFTP.getLog. In follower mode it then refreshes Form1's current selection. Otherwise it
''' rebuilds Form1's event-file list from the CSV files and, when the address is the leader's, also
''' downloads from each follower, collecting any errors into one message.
''' </summary>
Public Class frmFTP

    ''' <summary>
    ''' Passed to GetFTP.getLog, and decides which refresh path Get takes. Load reads it, so it must
    ''' be set before the form is shown.
    ''' </summary>
    Public follower As Boolean = False
    ''' <summary>
    ''' A non-empty IP takes precedence over follower mode in Load.
    ''' </summary>
    Public IP As String = ""

    Private Sub frmFTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.Enabled = False
        Form1.Opacity = 0.7
        If Not IP = "" Then
            TxtFTPEntry.Text = IP
        ElseIf follower = True Then
            TxtFTPEntry.Text = "172.29.87."
            BtnIP.Visible = False
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close() 'Closes form
    End Sub

    ''' <summary>
    ''' Both Cancel and the Close after a download pass through here, so Form1 is re-enabled on
    ''' either path.
    ''' </summary>
    Private Sub frmFTP_closing() Handles Me.FormClosing 'Runs sub when closing
        Form1.Enabled = True
        Form1.Opacity = 1
        Form1.BringToFront()
    End Sub

    Private Sub BtnGet_Click(sender As Object, e As EventArgs) Handles BtnGet.Click
        Try
            Dim address = TxtFTPEntry.Text
            Dim msg = ""
            Dim shouldShow = False
            If Not GetFTP.CheckIP(address) Then
                MsgBox("Invalid IP Address", MsgBoxStyle.OkOnly, "Connection Failed")
            ElseIf Not My.Computer.Network.Ping(address) Then
                MsgBox("IP server could not be reached", MsgBoxStyle.OkOnly, "Connection Failed")
            Else
                ' The last argument is 0 for the typed address. The follower loop below passes
                ' each follower's number i in this position.
                Dim err = GetFTP.getLog(address, TagVariables.ProjectFolder, CheckBox1.Checked, follower, 0)

                If err = "" Then
                    msg = "Success"
                Else
                    msg = err
                    shouldShow = True
                End If
                If follower = True Then
                    Dim index As Integer = Form1.cboEventFiles.SelectedIndex
                    ' Resetting to -1 and back makes the list register a selection change even
                    ' though the index is unchanged.
                    Form1.cboEventFiles.SelectedIndex = -1
                    Form1.cboEventFiles.SelectedIndex = index
                Else
                    Form1.cboEventFiles.Items.Clear()
                    ' The blank entry stays at index 0. Each CSV is inserted at index 1, so files
                    ' a, b, c from GetFiles end up as "", c, b, a.
                    Form1.cboEventFiles.Items.Add("")
                    Dim info = New IO.DirectoryInfo(TagVariables.LogFolder)
                    Dim file As IO.FileInfo
                    For Each file In info.GetFiles("*.csv", IO.SearchOption.TopDirectoryOnly)
                        Form1.cboEventFiles.Items.Insert(1, file.Name)
                    Next
                    'does not get follower files if IP is not the leader
                    If Not address.Equals(getInverterIP(CInt(getLogicalAddress()))) Then

                    Else
                        Dim followers = getFollowerList()
                        ' The label on the first result is added only when followers exist, so a
                        ' single-inverter result stays plain "Success" or the bare error.
                        If followers.Count > 0 Then
                            If CDbl(getLogAddress()) > 0 Then
                                msg = "Inverter " & getLogAddress() & ":   " & msg
                            Else
                                msg = "Leader:   " & msg
                            End If
                        End If

                        For Each i As Integer In followers
                            Dim ipaddr = getInverterIP(i)
                            ' A follower whose address is empty is skipped and adds no line to the
                            ' message.
                            If Not ipaddr = "" Then
                                err = GetFTP.getLog(ipaddr, TagVariables.ProjectFolder, CheckBox1.Checked, True, i)
                                msg = msg & Environment.NewLine & Environment.NewLine
                                If err = "" Then
                                    msg = msg & "Inverter " & i & ":   " & "Success"
                                Else
                                    msg = msg & "Inverter " & i & ":   " & err
                                    shouldShow = True
                                End If
                            End If
                        Next

                    End If
                    'selects first file after downloaded from inverter
                    If Form1.cboEventFiles.Items.Count > 1 Then
                        ' The same -1 reset as above ensures selecting index 1 registers even if
                        ' it was already selected.
                        Form1.cboEventFiles.SelectedIndex = -1
                        Form1.cboEventFiles.SelectedIndex = 1
                    End If
                End If
                ' Success alone shows nothing; the summary appears only if some getLog call
                ' returned an error.
                If shouldShow Then
                    MsgBox(msg, MsgBoxStyle.Information, "Download Results")
                End If
                Form1.clearParallelMenuItems()
                Form1.addParallelMenuItems()
                Me.Close()
            End If

        Catch ex As Exception
            ' Any exception, from ping, download or file listing, ends here and leaves this form
            ' open.
            MsgBox("Unable to connect to device. Make sure all network cables are connected.", MsgBoxStyle.OkOnly, "Connecion Failed")
        End Try

    End Sub

    Private Sub BtnIP_Click(sender As Object, e As EventArgs) Handles BtnIP.Click
        ' Fills the default address and moves focus to Get.
        TxtFTPEntry.Text = "192.168.1.2"
        BtnGet.Select()
    End Sub
End Class
