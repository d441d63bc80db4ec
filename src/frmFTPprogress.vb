Public Class frmFTPprogress

    ''' <summary>
    ''' These values are reset on every load because the form may be shown again.
    ''' </summary>
    Private Sub frmFTPprogress_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 0
        Me.Text = "Loading..."

        Form1.Enabled = False
        frmFTP.Visible = False
    End Sub

    Private Sub frmFTPprogress_Closing() Handles Me.FormClosing
        ProgressBar1.Value = 0 'Sets value of the progress bar to zero
        ProgressBar1.Maximum = 0 'Sets maximum of the progress bar to zero
        Me.Text = "Loading..." 'Displays text

        Form1.Enabled = True 'Enables form after closing
        Form1.BringToFront() ' Brings form to front

    End Sub

    ''' <summary>
    ''' A minimize is undone so the window stays reachable while Form1 is disabled.
    ''' </summary>
    Private Sub frmFTPprogress_Resize() Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        GetFTP.cancelLoading()
    End Sub
End Class
