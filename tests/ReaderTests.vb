''' <summary>
''' Checks loading from outside the projects folder, and the reading of event logs and waveform
''' captures. The browse test runs the Open Project dialog twice: first to a folder without a `log`
''' subfolder, which must be refused, then to a complete project, which must open with Get Files
''' unavailable. The reader tests call `ReadLogFile` and `readDspWindowFile` directly on files built
''' with the `TestData` helpers.
''' </summary>
Public Class ReaderTests
    <Fact>
    Public Sub BrowsingToAProjectElsewhere_OpensIt_RequiresItsLogFolder_AndRefusesDownloads()
        UI.Run(Sub()
                   ' A unique temp folder keeps this project outside the projects folder and apart
                   ' from earlier runs.
                   Dim elsewhere = Path.Combine(Path.GetTempPath(), "browsed-" & Guid.NewGuid().ToString("N"), "Site7")
                   WriteLog(Path.Combine(elsewhere, "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:00", 1111, 0))
                   WriteFile(Path.Combine(elsewhere, "settings.xml"), "<settings><type>standard</type><last /><logAddress /><highlight><code>1111</code></highlight></settings>")
                   ' A sibling of the good project with no `log` subfolder, which is what the
                   ' "Files Moved" case needs.
                   Dim noLog = Path.Combine(Path.GetDirectoryName(elsewhere), "NoLog")
                   Directory.CreateDirectory(noLog)
                   ShowMain()
                   Dim main = Forms.Form1
                   For Each pair In {({noLog, "Files Moved"}), ({elsewhere, ""})}
                       main.OpenProjectToolStripMenuItem.PerformClick()
                       Pump()
                       Dim dialog = Forms.frmOpenProject
                       ' The callback answers every form the Find button raises. It accepts the
                       ' two known message boxes, and treats any other form as the folder browser,
                       ' feeding it the folder under test.
                       Dim shown = Answering(Sub() dialog.btnFindProject.PerformClick(),
                                             Sub(f)
                                                 If f.Text = "Files Moved" Or f.Text = "Open New Project" Then
                                                     Click(f, If(f.Text = "Files Moved", "OK", "Yes"))
                                                 Else
                                                     dialog.FolderBrowserDialog1.SelectedPath = pair(0)
                                                     Click(f, "OK")
                                                 End If
                                             End Sub)
                       ' Only the refused folder has an expected message. After it, the dialog is
                       ' cancelled and the open project must not have switched to `NoLog`.
                       If pair(1) <> "" Then
                           Assert.Contains(pair(1), shown.Last())
                           dialog.Cancel_Button.PerformClick()
                           Assert.DoesNotContain("NoLog", TagVariables.ProjectFolder & TagVariables.LogFolder)
                       End If
                       ' Closes leftover windows so the next pass, or the checks below, start from
                       ' the main window alone.
                       ShowMain()
                   Next
                   Assert.Equal("Beldanix Event Viewer:  Site7", main.Text)
                   Assert.Equal(1, main.lvEvents.Items.Count)
                   ' Code 1111 is listed under `<highlight>` in this project's settings, so its
                   ' row is expected yellow in column 6.
                   Assert.Equal(Color.Yellow, Item(main.lvEvents, 1).SubItems(6).BackColor)
                   main.ProjectToolStripMenuItem.ShowDropDown()
                   Pump()
                   ' Opening the menu sets the item's state, which is why the drop-down is shown
                   ' before it is read.
                   Assert.False(main.GetFilesToolStripMenuItem1.Enabled)
                   main.ProjectToolStripMenuItem.HideDropDown()
                   ' The item as it stands when the menu was last opened for a local project.
                   main.GetFilesToolStripMenuItem1.Enabled = True
                   ' Even when clicked while enabled, the command shows one "Folder Not Available"
                   ' message for a browsed project.
                   Assert.Contains("Folder Not Available", Assert.Single(Answering(Sub() main.GetFilesToolStripMenuItem1.PerformClick())))
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadLogFile_TurnsLinesThatDoNotParseIntoPlaceholderRows_AndReadsOn()
        UI.Run(Sub()
                   ShowMain()
                   Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                   ' Record 2 has month 13, record 3 an unknown code, and record 4 too few fields.
                   ' Each one must become an "error" row while record 5 is still read.
                   WriteLog(folder, "00000000.csv",
                            Ev(1, "2026-11-01 08:00:00", 1111, 0),
                            Ev(2, "2026-13-45 08:00:00", 1111, 0),
                            Ev(3, "2026-11-01 08:00:00", 9999, 0),
                            "00000004,2026-11-01,08:00:00",
                            Ev(5, "2026-11-01 09:00:00", 1101, 0))
                   Dim list As New EventListView
                   ReadLogFile(Path.Combine(folder, "00000000.csv"), list, 0, False)
                   Assert.Equal({"00000001", "error", "error", "error", "00000005"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                   ' Every row, placeholders included, records the file it came from.
                   Assert.All(list.Items.Cast(Of EventLogItem), Sub(i) Assert.Equal("00000000.csv", i.file))
                   ' A file that does not exist adds no rows and raises nothing.
                   ReadLogFile(Path.Combine(folder, "missing.csv"), list, 0, False)
                   Assert.Equal(5, list.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadDspWindowFile_GivesTheFirstRowsOrARange_OfCommaFields()
        Dim text = Wave()
        ' With a limit equal to the row count, every one of the 1664 rows is returned.
        Assert.Equal(1664, readDspWindowFile(text, 1664).Length)
        Dim preview = readDspWindowFile(text, 1150, 1663)
        ' The range 1150 to 1663 is inclusive: 1663 − 1150 + 1 = 514 rows.
        Assert.Equal(514, preview.Length)
        ' The first row of the range is row 1150 split on commas, and it has the 11 fields that
        ' `Wave` writes.
        Assert.Equal(text.Split({vbCrLf, vbLf}, StringSplitOptions.None)(1150).Split(","c), preview(0))
        Assert.Equal(11, preview(0).Length)
        ' Three lines ending in a newline give three rows, not four, and a limit of 10 past the
        ' end just returns what exists.
        Assert.Equal(3, readDspWindowFile("1,2" & vbLf & "3,4" & vbLf & "5,6" & vbLf, 10).Length)
    End Sub
End Class
