' Lets the user choose a project, either from the subfolders of a per-user Projects folder under
' local application data or by browsing to any folder. Both paths update shared state in the same
' order. They clear any open project through CleanUpForm1, set the project and log folders on
' TagVariables, and call loadSettings. They then fill Form1's event-file combo with the log
' folder's CSV names, add follower menu items for indexes 1 to 8, and mark Form1 as open. Cancel
' and Disposed restore Form1's open flag and its enabled, opaque state.
Imports System.IO

Public Class frmOpenProject
    ''' <summary>
    ''' Set to True whenever a chosen project replaces one already open in Form1; nothing in this
    ''' form resets it to False.
    ''' </summary>
    Public SecondaryProjectOpened As Boolean = False
    ''' <summary>
    ''' Read by the Disposed handler; True only after the new-project button is clicked.
    ''' </summary>
    Dim newProject As Boolean
    ''' <summary>
    ''' Unfiltered project names kept so the search box can rebuild the combo from them on every
    ''' keystroke.
    ''' </summary>
    Dim projects As New List(Of String)
    Private Sub frmOpenProject_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        newProject = False
        CenterInParent(Form1, Me)
        Dim projectBase As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Beldanix\Event Viewer\Projects"
        cboProjectName.Items.Clear()
        projects.Clear()
        ' The leading blank item lets the combo show no choice; OK rejects an empty name.
        cboProjectName.Items.Add("")
        If My.Computer.FileSystem.DirectoryExists(projectBase) Then
            Dim di As New IO.DirectoryInfo(projectBase)
            Dim aryDi As IO.DirectoryInfo() = di.GetDirectories()
            Dim dri As IO.DirectoryInfo

            ' Each immediate subfolder of the Projects folder is listed as one project.
            For Each dri In aryDi
                cboProjectName.Items.Add(dri.Name)
                projects.Add(dri.Name)
            Next
        End If

        If cboProjectName.Items.Count <= 1 Then
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cboProjectName.Text = "" Then
            MsgBox("Please Select a project name.", MsgBoxStyle.OkOnly, "No Project Name Selected")
            Exit Sub
        End If

        ' Cleanup must come before the folders are set, because CleanUpForm1 empties
        ' TagVariables.LogFolder.
        If Form1.projectOpened Then
            SecondaryProjectOpened = True
            CleanUpForm1()
        End If

        Dim projectFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Beldanix\Event Viewer"
        ' Trim keeps stray spaces in the combo text out of the folder path and the project name.
        TagVariables.ProjectFolder = projectFolder & "\Projects\" & Trim(cboProjectName.Text)
        TagVariables.LogFolder = TagVariables.ProjectFolder & "\log\"

        loadSettings(TagVariables.ProjectFolder)

        ' For any project type other than 1, each index from 1 to 8 whose follower location exists
        ' gets its own menu item. All of these items share one click handler.
        If getProjectType() = 1 Then
        Else
            Form1.ToolStripSeparator2.Visible = True

            For i = 1 To 8
                If System.IO.Directory.Exists(getFollowerLocation(i)) Then
                    ' The ampersand makes the index digit the item's access key.
                    Dim item As New System.Windows.Forms.ToolStripMenuItem("Inverter &" & i & " Log")
                    AddHandler item.Click, AddressOf My.Forms.Form1.FollowerMenuItems_Click
                    Form1.ParallelDriveToolStripMenuItem.DropDownItems.Add(item)
                End If
            Next
        End If

        Form1.cboEventFiles.Items.Clear()
        Form1.cboEventFiles.Items.Add("")

        Dim di1 As New System.IO.DirectoryInfo(TagVariables.LogFolder)
        ' GetFiles throws on a missing directory, so the log folder is created first.
        If System.IO.Directory.Exists(TagVariables.LogFolder) = False Then
            System.IO.Directory.CreateDirectory(TagVariables.LogFolder)
        End If

        Dim fi As System.IO.FileInfo
        ' Each name is inserted at index 1, after the blank, which reverses the enumeration order:
        ' files a, b, c give "", c, b, a.
        For Each fi In di1.GetFiles("*.csv", System.IO.SearchOption.TopDirectoryOnly)
            Form1.cboEventFiles.Items.Insert(1, fi.Name)
        Next

        Form1.projectOpened = True
        Form1.projectIsLocal = True
        Form1.projectName = Trim(cboProjectName.Text)
        Form1.Text = "Beldanix Event Viewer:  " & Trim(cboProjectName.Text)
        ' Index 1 holds the last file enumerated; nothing is selected when the log folder has no
        ' CSV files.
        If Form1.cboEventFiles.Items.Count > 1 Then Form1.cboEventFiles.SelectedIndex = 1

        Me.Close()
    End Sub

    Private Sub btnFindProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindProject.Click
        CenterInParent(Form1, Me)

        Dim strArray() As String
        Dim strFolder As String

        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.ShowNewFolderButton = False

        If Directory.Exists(externalFolder) Then
            FolderBrowserDialog1.SelectedPath = externalFolder
        Else
        End If


        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
        Else
            Exit Sub
        End If


        strFolder = FolderBrowserDialog1.SelectedPath

        ' The last path segment becomes the project name, e.g. C:\Data\Pump gives Pump.
        strArray = strFolder.Split("\"c, "/"c)
        Dim projectName As String = strArray(strArray.Length - 1)

        If Directory.Exists(strFolder) Then
        Else
            MsgBox("Project Files have been moved and cannot be opened.", MsgBoxStyle.Information, "Files Moved")
            ' On a failed check the local list is reloaded and this form stays open.
            frmOpenProject_Load(sender, e)
            Exit Sub
        End If

        If Directory.Exists(strFolder & "\log\") = False Then
            MsgBox("Project is missing log folder.", MsgBoxStyle.Information, "Files Moved")
            frmOpenProject_Load(sender, e)
            Exit Sub
        End If

        If Form1.projectOpened Then
            SecondaryProjectOpened = True
            ' Answering No closes this form and leaves the current project loaded.
            If MsgBox("You currently have a project open.  Would you like to close the current project and open a new one?", MsgBoxStyle.YesNo, "Open New Project") = MsgBoxResult.Yes Then
                CleanUpForm1()
            Else
                Me.Close()
                Exit Sub
            End If
        End If

        'set project and log folder values
        TagVariables.ProjectFolder = strFolder
        TagVariables.LogFolder = strFolder & "\log\"
        loadSettings(TagVariables.ProjectFolder)

        Form1.cboEventFiles.Items.Clear()
        Form1.cboEventFiles.Items.Add("")

        Dim di As New System.IO.DirectoryInfo(TagVariables.LogFolder)
        Dim fi As System.IO.FileInfo
        ' The log folder's existence was already checked above, so it is not created here.
        For Each fi In di.GetFiles("*.csv", SearchOption.TopDirectoryOnly)
            Form1.cboEventFiles.Items.Insert(1, fi.Name)
        Next

        ' The parallel flag ends True only if at least one follower location exists, and only then
        ' is the separator shown.
        Form1.projectIsParallel = False
        For i = 1 To 8
            If System.IO.Directory.Exists(getFollowerLocation(i)) Then
                Dim item As New System.Windows.Forms.ToolStripMenuItem("Inverter &" & i & " Log")
                AddHandler item.Click, AddressOf My.Forms.Form1.FollowerMenuItems_Click

                Form1.ParallelDriveToolStripMenuItem.DropDownItems.Add(item)
                Form1.projectIsParallel = True
            End If
        Next

        If Form1.projectIsParallel Then Form1.ToolStripSeparator2.Visible = True

        Form1.projectOpened = True
        ' False marks a project that was opened from a browsed folder rather than the local
        ' Projects folder.
        Form1.projectIsLocal = False
        Form1.projectName = projectName
        Form1.Text = "Beldanix Event Viewer:  " & projectName
        If Form1.cboEventFiles.Items.Count > 1 Then Form1.cboEventFiles.SelectedIndex = 1
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' A non-empty log folder means a project is still loaded, since CleanUpForm1 empties it.
        If TagVariables.LogFolder <> "" Then
            Form1.projectOpened = True
        Else
            Form1.projectOpened = False
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns Form1 to an empty state: title, event list, both text boxes, the file combo and the
    ''' follower menu items.
    ''' </summary>
    Public Sub CleanUpForm1()
        TagVariables.LogFolder = ""
        Form1.Text = "Analyzer Tool"
        Form1.lvEvents.Items.Clear()
        Form1.TextBox1.Clear()
        Form1.TextBox2.Clear()
        Form1.cboEventFiles.Items.Clear()
        Form1.clearParallelMenuItems()
    End Sub

    Public Sub CenterInParent(ByVal parent As Form, ByVal child As Form)
        Dim x As Integer
        Dim y As Integer

        ' The location is a fixed offset from the parent's top-left corner minus half the child's
        ' width and height. The result is applied to this form.
        x = CInt(parent.DesktopBounds.X + 516.5)
        y = parent.DesktopBounds.Y + 270

        'Do not apply division to a Size object.  This makes it weird and 
        'keep it almost the same size.
        x -= CInt(child.DesktopBounds.Width / 2)
        y -= CInt(child.DesktopBounds.Height / 2)

        Me.Location = New System.Drawing.Point(x, y)
    End Sub

    Private Sub frmOpenProject_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' Skipped after the new-project button, so Form1's opacity and enabled state are left as
        ' they are at that point.
        If newProject = False Then
            Form1.Opacity = 1
            Form1.Enabled = True
        End If
        Form1.BringToFront()

    End Sub

    Private Sub btnNewProject_Click(sender As Object, e As EventArgs) Handles btnNewProject.Click
        ' Set before Close so that the Disposed handler sees it.
        newProject = True
        Me.Close()
        frmProjectNameSetup.Show()

    End Sub

    Private Sub txtSearchProjects_TextChanged(sender As TextBox, e As EventArgs) Handles txtSearchProjects.TextChanged
        cboProjectName.Items.Clear()
        cboProjectName.Items.Add("")
        Dim found As Boolean = False
        ' Matching is a case-insensitive substring test.
        Dim tSearch As String = sender.Text.ToLower
        If tSearch <> "" Then
            ' Example: with projects Alpha and Beta, typing "al" lists "", Alpha and puts Alpha in
            ' the combo text.
            For Each p In projects
                If p.ToLower.Contains(tSearch) Then
                    cboProjectName.Items.Add(p)
                    If Not found Then
                        cboProjectName.Text = p
                        found = True
                    End If
                End If
            Next
        End If
        ' An empty search or no match clears the combo text, turns the search text red and relists
        ' every project.
        If Not found Then
            cboProjectName.Text = ""
            txtSearchProjects.ForeColor = Color.Red
            For Each p In projects
                cboProjectName.Items.Add(p)
            Next
        Else
            txtSearchProjects.ForeColor = Color.Black
        End If

    End Sub

    Private Sub txtSearchProjects_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchProjects.KeyDown
        ' Up and Down move the combo selection from the search box, clamped between the first and
        ' last item.
        If e.KeyCode = Keys.Down Then
            cboProjectName.Focus()
            If Me.cboProjectName.SelectedIndex < Me.cboProjectName.Items.Count - 1 Then Me.cboProjectName.SelectedIndex += 1
        ElseIf e.KeyCode = Keys.Up Then
            cboProjectName.Focus()
            If Me.cboProjectName.SelectedIndex > 0 Then Me.cboProjectName.SelectedIndex -= 1
        End If
    End Sub
End Class
