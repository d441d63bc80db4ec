''' <summary>
''' Checks the state of the main window at startup, and the About window.
''' </summary>
Public Class StartupTests
    <Fact>
    Public Sub MainWindowOpensBehindTheOpenProjectDialog_AndAboutShowsTheVersionForm()
        UI.Run(Sub()
                   Dim main = Forms.Form1
                   ' The main window may already be up from an earlier test. If so, the dialog is
                   ' opened from the menu; otherwise showing the window opens it.
                   If main.Visible Then main.OpenProjectToolStripMenuItem.PerformClick() Else main.Show()
                   Pump()
                   Dim dialog = OpenForm(Of frmOpenProject)()
                   Assert.NotNull(dialog)
                   ' While the dialog is open, the main window stays disabled until the dialog is
                   ' cancelled.
                   Assert.False(main.Enabled)
                   dialog.Cancel_Button.PerformClick()
                   Pump()
                   Assert.True(main.Enabled)

                   main.AboutToolStripMenuItem.PerformClick()
                   Pump()
                   Dim about = OpenForm(Of FormVersion)()
                   ' With no build number to show, the label reads "-".
                   Assert.Equal("-", about.LblBuild.Text)
                   about.Close()
               End Sub)
    End Sub
End Class
