''' <summary>
''' Drives the project commands through the main window and their dialogs, with `UI.Run`, `Pump` and
''' `Answering` standing in for a user, and checks the folders, settings and window state they leave
''' behind. The new-project test first opens a project and selects a file and row so there is state
''' to clear, then tries bad names before a good one. The open-project test picks a project by
''' typing in the dialog's search box and checks the row colours. The inverter test writes addresses
''' to `settings.xml` and reads them back.
''' </summary>
Public Class ProjectTests
    <Fact>
    Public Sub NewProject_RefusesBadNames_ThenCreatesTheProjectAndOpensGetFiles()
        UI.Run(Sub()
                   Directory.CreateDirectory(Path.Combine(StandardProject("Opened"), "3", "log"))
                   OpenProject("Opened")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000400.csv"
                   Pump()
                   SelectRow(main.lvEvents, &H401)
                   ' Creates a real "Taken" folder, which the duplicate-name case in the loop
                   ' needs.
                   NewProject("Taken")
                   Dim fresh = Path.Combine(ProjectsFolder(), "Fresh")
                   If Directory.Exists(fresh) Then Directory.Delete(fresh, True)
                   Forms.Form1.NewProjectToolStripMenuItem.PerformClick()
                   Pump()
                   Dim setup = OpenForm(Of frmProjectNameSetup)()
                   ' Each pair is a rejected name and the message it must give. It covers an empty
                   ' name, a `#`, embedded double quotes, a reserved device name and an existing
                   ' project.
                   For Each pair In {({"", "Project Name Missing"}), ({"a#b", "Invalid System Characters"}), ({"My ""Site""", "Invalid System Characters"}), ({"com1", "Invalid System Characters"}), ({"Taken", "Duplicate Project Name"})}
                       setup.txtProjectName.Text = pair(0)
                       ' `Answering` returns the texts of the boxes the click raised, and exactly
                       ' one is expected per bad name.
                       Dim shown = Answering(Sub() setup.OK_Button.PerformClick())
                       Assert.Contains(pair(1), Assert.Single(shown))
                   Next
                   ' None of the refused names changed the open project, because every path still
                   ' points at "Opened".
                   Assert.All({TagVariables.ProjectFolder, TagVariables.LogFolder, settingsPath}, Sub(p) Assert.Contains("Opened", p))

                   setup.txtProjectName.Text = "Fresh"
                   setup.OK_Button.PerformClick()
                   Pump()
                   Assert.True(File.Exists(Path.Combine(fresh, "settings.xml")))
                   Assert.True(Directory.Exists(Path.Combine(fresh, "log")))
                   ' After a successful create, the Get Files window comes up by itself.
                   Dim getFiles = OpenForm(Of frmFTP)()
                   Assert.True(getFiles.Visible)
                   getFiles.BtnCancel.PerformClick()
                   Assert.Equal("Beldanix Event Viewer:  Fresh", main.Text)
                   Assert.Equal({0, 0}, {main.lvEvents.Items.Count, main.cboEventFiles.Items.Count})
                   Assert.Equal("", main.TextBox1.Text & main.TextBox2.Text)
                   Assert.DoesNotContain("Inverter &3 Log", main.ParallelDriveToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenProject_FromItsSearchBox_ListsTheFilesAndShowsColouredRows()
        UI.Run(Sub()
                   StandardProject("Alpha")
                   ShowMain()
                   Forms.Form1.OpenProjectToolStripMenuItem.PerformClick()
                   Pump()
                   Dim dialog = Forms.frmOpenProject
                   dialog.txtSearchProjects.Text = "alp"
                   Assert.Equal("Alpha", dialog.cboProjectName.Text)
                   dialog.OK_Button.PerformClick()
                   Pump()

                   Dim main = Forms.Form1
                   ' Sorted before comparing, because the list order is not under test. The list
                   ' holds a blank entry plus one entry per log file.
                   Assert.Equal({"", "00000000.csv", "00000400.csv"}, main.cboEventFiles.Items.Cast(Of String).OrderBy(Function(s) s))
                   Assert.Equal(1, main.cboEventFiles.SelectedIndex)
                   main.cboEventFiles.SelectedItem = "00000400.csv"
                   Pump()
                   ' Six rows are expected, one per record written to `00000400.csv`.
                   Assert.Equal(6, main.lvEvents.Items.Count)
                   Assert.Equal(Color.LightGreen, Item(main.lvEvents, &H400).SubItems(6).BackColor)
                   Assert.Equal(Color.Red, Item(main.lvEvents, &H402).SubItems(4).BackColor)
                   Assert.Equal(Color.LightBlue, Item(main.lvEvents, &H404).SubItems(4).BackColor)
                   Assert.Equal(Color.Yellow, Item(main.lvEvents, &H405).SubItems(4).BackColor)
                   ' Record `0x402` was written with code 3102, so this checks the name looked up
                   ' for that code.
                   Assert.Equal("Ground Fault", Item(main.lvEvents, &H402).eventName)

                   main.OpenProjectToolStripMenuItem.PerformClick()
                   Pump()
                   ' Confirming the dialog with nothing chosen shows one message and leaves the
                   ' open project and its rows untouched.
                   Assert.Contains("No Project Name Selected", Assert.Single(Answering(Sub() Forms.frmOpenProject.OK_Button.PerformClick())))
                   Assert.Equal("Beldanix Event Viewer:  Alpha", main.Text)
                   Assert.Equal(6, main.lvEvents.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub InverterAddresses_SavedInTheSettings_AreUpdatedInPlace_ReadBack_AndCounted()
        UI.Run(Sub()
                   Dim folder = ViewingTests.ParallelProject("Inverters")
                   OpenProject("Inverters")
                   saveInverterIP("127.0.0.9", "1")
                   saveInverterIP("127.0.0.8", "2")
                   ' Index "1" is saved a second time, so it must replace its earlier entry
                   ' instead of adding a third.
                   saveInverterIP("127.0.0.7", "1")
                   ' Two `<Inverter>` elements for three saves proves the in-place update.
                   Assert.Equal(2, Text.RegularExpressions.Regex.Matches(File.ReadAllText(Path.Combine(folder, "settings.xml")), "<Inverter>").Count)
                   Assert.Equal({"127.0.0.7", "127.0.0.8"}, getInverterIPs())
                   ' Here the count is 1 while two addresses are stored.
                   Assert.Equal(1, getInverterCount())
               End Sub)
    End Sub
End Class
