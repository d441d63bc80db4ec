''' <summary>
''' Collects a new project name, validates it, and creates the project's folders and settings before
''' handing off to frmFTP. OK_Button_Click rejects blank names, names with listed punctuation or
''' reserved device names, and names whose folder already exists under the local application data
''' path. On success it sets the shared ProjectFolder, LogFolder and settingsPath values, updates
''' Form1's project state and title, then opens frmFTP. The loading field tells the FormClosing
''' handler whether this close is that hand-off, when Form1 is left as it is, or any other close,
''' when Form1 is re-enabled, made opaque and brought forward.
''' </summary>
Public Class frmProjectNameSetup
    ''' <summary>
    ''' True only between a successful OK and this form's close, telling the closing handler not to
    ''' restore Form1.
    ''' </summary>
    Dim loading As Boolean = False

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Reset on each click so a rejected attempt followed by Cancel or the window close still
        ' restores Form1.
        loading = False
        If txtProjectName.Text = "" Then
            MsgBox("Project Name cannot be blank.", MsgBoxStyle.OkOnly, "Project Name Missing")
            Exit Sub
        End If
        ' Rejects names with any listed character, or names that equal a Windows reserved device
        ' name once trimmed, ignoring case through UCase.
        If txtProjectName.Text.Contains("%") Or txtProjectName.Text.Contains("\") Or txtProjectName.Text.Contains("/") Or txtProjectName.Text.Contains("&") Or txtProjectName.Text.Contains("*") Or txtProjectName.Text.Contains("^") Or txtProjectName.Text.Contains("$") Or txtProjectName.Text.Contains("~") Or txtProjectName.Text.Contains("#") Or txtProjectName.Text.Contains("@") Or txtProjectName.Text.Contains("!") Or txtProjectName.Text.Contains("+") Or txtProjectName.Text.Contains("|") Or txtProjectName.Text.Contains("?") Or txtProjectName.Text.Contains("<") Or txtProjectName.Text.Contains(">") Or txtProjectName.Text.Contains(",") Or txtProjectName.Text.Contains(":") Or txtProjectName.Text.Contains(";") Or txtProjectName.Text.Contains("'") Or txtProjectName.Text.Contains("""") Or UCase(Trim(txtProjectName.Text)) = "CON" Or UCase(Trim(txtProjectName.Text)) = "PRN" Or UCase(Trim(txtProjectName.Text)) = "AUX" Or UCase(Trim(txtProjectName.Text)) = "NUL" Or UCase(Trim(txtProjectName.Text)) = "COM1" Or UCase(Trim(txtProjectName.Text)) = "COM2" Or UCase(Trim(txtProjectName.Text)) = "COM3" Or UCase(Trim(txtProjectName.Text)) = "COM4" Or UCase(Trim(txtProjectName.Text)) = "COM5" Or UCase(Trim(txtProjectName.Text)) = "COM6" Or UCase(Trim(txtProjectName.Text)) = "COM7" Or UCase(Trim(txtProjectName.Text)) = "COM8" Or UCase(Trim(txtProjectName.Text)) = "COM9" Or UCase(Trim(txtProjectName.Text)) = "LPT1" Or UCase(Trim(txtProjectName.Text)) = "LPT2" Or UCase(Trim(txtProjectName.Text)) = "LPT3" Or UCase(Trim(txtProjectName.Text)) = "LPT4" Or UCase(Trim(txtProjectName.Text)) = "LPT5" Or UCase(Trim(txtProjectName.Text)) = "LPT6" Or UCase(Trim(txtProjectName.Text)) = "LPT7" Or UCase(Trim(txtProjectName.Text)) = "LPT8" Or UCase(Trim(txtProjectName.Text)) = "LPT9" Then
            MsgBox("Cannot use system reserved text objects in file name. (ex, !,@,#,/,|,\)", MsgBoxStyle.OkOnly, "Invalid System Characters in File Name.")
            Exit Sub
        End If
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Beldanix\Event Viewer"
        ' Checked before anything is set or created, so an existing project folder is never reused.
        If System.IO.Directory.Exists(folder & "\Projects\" & Trim(txtProjectName.Text)) = True Then
            MsgBox("Project File Name already exists.  Please choose a different name.", MsgBoxStyle.OkOnly, "Duplicate Project Name")
            Exit Sub
        End If
        ' Cleans up the project currently open in Form1 before the shared path values are
        ' overwritten with the new one.
        If Form1.projectOpened Then frmOpenProject.CleanUpForm1()
        ProjectFolder = folder & "\Projects\" & Trim(txtProjectName.Text)
        LogFolder = ProjectFolder & "\log\"
        settingsPath = ProjectFolder & "/settings.xml"
        ' Both folders exist before createSettings runs; the log folder sits inside the project
        ' folder, for example Projects\Demo\log\ for the name Demo.
        System.IO.Directory.CreateDirectory(ProjectFolder)
        System.IO.Directory.CreateDirectory(LogFolder)
        createSettings("standard")
        loadSettings(LogFolder)
        Form1.projectOpened = True
        Form1.projectIsLocal = True
        Form1.projectName = Trim(txtProjectName.Text)
        Form1.Text = "Beldanix Event Viewer:  " & Trim(txtProjectName.Text)
        ' Set just before Close so the FormClosing handler leaves Form1 alone while frmFTP takes
        ' over.
        loading = True
        frmFTP.Show()
        Me.Close()

    End Sub

    Private Sub frmProjectNameSetup_closing() Handles Me.FormClosing
        If loading = False Then
            Form1.Enabled = True
            Form1.Opacity = 1
            Form1.BringToFront()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Closing here runs the FormClosing handler with loading still False, so Form1 is
        ' restored.
        Me.Close()
    End Sub

    Private Sub frmProjectNameSetup_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Puts the cursor in the name box whenever the form is activated.
        txtProjectName.Focus()
    End Sub

    Private Sub frmProjectNameSetup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
