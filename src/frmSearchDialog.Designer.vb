<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchDialog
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
        Me.lblCodes = New System.Windows.Forms.Label()
        Me.txtCodes = New System.Windows.Forms.TextBox()
        Me.grpTypes = New System.Windows.Forms.GroupBox()
        Me.chkFault = New System.Windows.Forms.CheckBox()
        Me.chkLockout = New System.Windows.Forms.CheckBox()
        Me.chkWarning = New System.Windows.Forms.CheckBox()
        Me.chkLimit = New System.Windows.Forms.CheckBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCodes
        '
        Me.lblCodes.AutoSize = True
        Me.lblCodes.Location = New System.Drawing.Point(12, 9)
        Me.lblCodes.Name = "lblCodes"
        Me.lblCodes.Size = New System.Drawing.Size(171, 13)
        Me.lblCodes.TabIndex = 0
        Me.lblCodes.Text = "Event Codes (separated by commas):"
        '
        'txtCodes
        '
        Me.txtCodes.Location = New System.Drawing.Point(12, 25)
        Me.txtCodes.Multiline = True
        Me.txtCodes.Name = "txtCodes"
        Me.txtCodes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCodes.Size = New System.Drawing.Size(360, 60)
        Me.txtCodes.TabIndex = 1
        '
        'grpTypes
        '
        Me.grpTypes.Controls.Add(Me.chkFault)
        Me.grpTypes.Controls.Add(Me.chkLockout)
        Me.grpTypes.Controls.Add(Me.chkWarning)
        Me.grpTypes.Controls.Add(Me.chkLimit)
        Me.grpTypes.Location = New System.Drawing.Point(12, 91)
        Me.grpTypes.Name = "grpTypes"
        Me.grpTypes.Size = New System.Drawing.Size(360, 45)
        Me.grpTypes.TabIndex = 2
        Me.grpTypes.TabStop = False
        Me.grpTypes.Text = "Event Types"
        '
        'chkFault
        '
        Me.chkFault.AutoSize = True
        Me.chkFault.Location = New System.Drawing.Point(10, 19)
        Me.chkFault.Name = "chkFault"
        Me.chkFault.Size = New System.Drawing.Size(49, 17)
        Me.chkFault.TabIndex = 0
        Me.chkFault.Text = "Fault"
        Me.chkFault.UseVisualStyleBackColor = True
        '
        'chkLockout
        '
        Me.chkLockout.AutoSize = True
        Me.chkLockout.Location = New System.Drawing.Point(95, 19)
        Me.chkLockout.Name = "chkLockout"
        Me.chkLockout.Size = New System.Drawing.Size(64, 17)
        Me.chkLockout.TabIndex = 1
        Me.chkLockout.Text = "Lockout"
        Me.chkLockout.UseVisualStyleBackColor = True
        '
        'chkWarning
        '
        Me.chkWarning.AutoSize = True
        Me.chkWarning.Location = New System.Drawing.Point(185, 19)
        Me.chkWarning.Name = "chkWarning"
        Me.chkWarning.Size = New System.Drawing.Size(66, 17)
        Me.chkWarning.TabIndex = 2
        Me.chkWarning.Text = "Warning"
        Me.chkWarning.UseVisualStyleBackColor = True
        '
        'chkLimit
        '
        Me.chkLimit.AutoSize = True
        Me.chkLimit.Location = New System.Drawing.Point(280, 19)
        Me.chkLimit.Name = "chkLimit"
        Me.chkLimit.Size = New System.Drawing.Size(47, 17)
        Me.chkLimit.TabIndex = 3
        Me.chkLimit.Text = "Limit"
        Me.chkLimit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(12, 148)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(30, 13)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(48, 145)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(324, 20)
        Me.txtTitle.TabIndex = 4
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(232, 175)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(67, 23)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(305, 175)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSearchDialog
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 207)
        Me.Controls.Add(Me.lblCodes)
        Me.Controls.Add(Me.txtCodes)
        Me.Controls.Add(Me.grpTypes)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Events"
        Me.grpTypes.ResumeLayout(False)
        Me.grpTypes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCodes As System.Windows.Forms.Label
    Friend WithEvents txtCodes As System.Windows.Forms.TextBox
    Friend WithEvents grpTypes As System.Windows.Forms.GroupBox
    Friend WithEvents chkFault As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockout As System.Windows.Forms.CheckBox
    Friend WithEvents chkWarning As System.Windows.Forms.CheckBox
    Friend WithEvents chkLimit As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
