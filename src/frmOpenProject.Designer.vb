<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenProject))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cboProjectName = New System.Windows.Forms.ComboBox()
        Me.lblSelectProject = New System.Windows.Forms.Label()
        Me.btnFindProject = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnNewProject = New System.Windows.Forms.Button()
        Me.txtSearchProjects = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(453, 82)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(551, 82)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'cboProjectName
        '
        Me.cboProjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProjectName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjectName.FormattingEnabled = True
        Me.cboProjectName.Location = New System.Drawing.Point(124, 46)
        Me.cboProjectName.Margin = New System.Windows.Forms.Padding(4)
        Me.cboProjectName.Name = "cboProjectName"
        Me.cboProjectName.Size = New System.Drawing.Size(515, 24)
        Me.cboProjectName.TabIndex = 1
        '
        'lblSelectProject
        '
        Me.lblSelectProject.AutoSize = True
        Me.lblSelectProject.Location = New System.Drawing.Point(15, 46)
        Me.lblSelectProject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelectProject.Name = "lblSelectProject"
        Me.lblSelectProject.Size = New System.Drawing.Size(94, 16)
        Me.lblSelectProject.TabIndex = 5
        Me.lblSelectProject.Text = "Select Project:"
        '
        'btnFindProject
        '
        Me.btnFindProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindProject.Location = New System.Drawing.Point(124, 82)
        Me.btnFindProject.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFindProject.Name = "btnFindProject"
        Me.btnFindProject.Size = New System.Drawing.Size(119, 28)
        Me.btnFindProject.TabIndex = 2
        Me.btnFindProject.Text = "&Find Files"
        Me.btnFindProject.UseVisualStyleBackColor = True
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'btnNewProject
        '
        Me.btnNewProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewProject.Location = New System.Drawing.Point(252, 82)
        Me.btnNewProject.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewProject.Name = "btnNewProject"
        Me.btnNewProject.Size = New System.Drawing.Size(119, 28)
        Me.btnNewProject.TabIndex = 3
        Me.btnNewProject.Text = "&New Project"
        Me.btnNewProject.UseVisualStyleBackColor = True
        '
        'txtSearchProjects
        '
        Me.txtSearchProjects.Location = New System.Drawing.Point(124, 9)
        Me.txtSearchProjects.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearchProjects.Name = "txtSearchProjects"
        Me.txtSearchProjects.Size = New System.Drawing.Size(219, 22)
        Me.txtSearchProjects.TabIndex = 0
        '
        'frmOpenProject
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(648, 126)
        Me.Controls.Add(Me.txtSearchProjects)
        Me.Controls.Add(Me.btnNewProject)
        Me.Controls.Add(Me.btnFindProject)
        Me.Controls.Add(Me.lblSelectProject)
        Me.Controls.Add(Me.cboProjectName)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open Project"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cboProjectName As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelectProject As System.Windows.Forms.Label
    Friend WithEvents btnFindProject As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents btnNewProject As Button
    Friend WithEvents txtSearchProjects As TextBox
End Class
