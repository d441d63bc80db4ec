''' <summary>
''' Checks every way a search is started: the Custom item, Ctrl+F, type and preset menus, the row
''' menu, Search All, and a follower window. Each path opens a search dialog, which `Search` submits
''' and which must close and give way to a results window. `Records` sorts the record numbers so
''' that results are compared without regard to order. The last test also covers the data panes,
''' double-click navigation and export.
''' </summary>
Public Class SearchTests
    Private Shared Function Records(results As frmSearchResults) As String()
        ' Sorted, so that no test depends on the order of the result rows.
        Return results.lvEvents.Items.Cast(Of EventLogItem).Select(Function(i) i.recordNumber).OrderBy(Function(r) r).ToArray()
    End Function

    ''' <summary>
    ''' Opens the top menu before clicking and closes it afterwards, which is the path a user takes,
    ''' so any work done when the menu opens runs first.
    ''' </summary>
    Private Shared Sub ClickMenu(top As ToolStripMenuItem, menuItem As ToolStripItem)
        top.ShowDropDown()
        Pump()
        menuItem.PerformClick()
        top.HideDropDown()
        Pump()
    End Sub

    ''' <summary>
    ''' Fills in the codes only when some are given, so a preset or a prefilled dialog is submitted
    ''' unchanged.
    ''' </summary>
    Private Shared Function Search(Optional codes As String = Nothing) As frmSearchResults
        Dim dialog = OpenForm(Of frmSearchDialog)()
        If codes IsNot Nothing Then dialog.txtCodes.Text = codes
        dialog.btnSearch.PerformClick()
        Pump()
        ' A search that is accepted must close its dialog before the results window appears.
        Assert.True(dialog.IsDisposed)
        Return OpenForm(Of frmSearchResults)()
    End Function

    <Fact>
    Public Sub CustomAndCtrlF_OpenAnEmptySearch_ThatFindsTheCodesInEveryFile()
        UI.Run(Sub()
                   StandardProject("Search1")
                   OpenProject("Search1")
                   Dim main = Forms.Form1
                   ClickMenu(main.SearchToolStripMenuItem, main.CustomToolStripMenuItem)
                   Assert.Equal("", OpenForm(Of frmSearchDialog)().txtCodes.Text)
                   ' Codes 3101 and 3102 are found in both files: record 3 in `00000000.csv` and
                   ' `0x402` in `00000400.csv`.
                   Assert.Equal({"00000003", "00000402"}, Records(Search("3101, 3102")))

                   ' Ctrl+F on the main window opens the same empty dialog as the Custom item.
                   Raise(main, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F))
                   Assert.Equal({"00000405"}, Records(Search("4001")))
               End Sub)
    End Sub

    <Fact>
    Public Sub Search_WithNoCriteriaOrACodeThatIsNotANumber_SaysSoAndStaysOpen()
        UI.Run(Sub()
                   StandardProject("Search2")
                   OpenProject("Search2")
                   Raise(Forms.Form1, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F))
                   Dim dialog = OpenForm(Of frmSearchDialog)()
                   ' With no codes and no types, the search is refused with one message.
                   Assert.Contains("Nothing to Search", Assert.Single(Answering(Sub() dialog.btnSearch.PerformClick())))
                   dialog.txtCodes.Text = "1111, abc"
                   ' A single code that is not a number spoils the whole list.
                   Assert.Contains("Invalid Event Code", Assert.Single(Answering(Sub() dialog.btnSearch.PerformClick())))
                   Assert.False(dialog.IsDisposed)
                   ' After either refusal, no results window exists.
                   Assert.Null(OpenForm(Of frmSearchResults)())
               End Sub)
    End Sub

    <Theory>
    <InlineData("Faults", "Fault", "00000003,00000402")>
    <InlineData("Lockouts", "Lockout", "00000404")>
    <InlineData("Warnings", "Warning", "00000405")>
    <InlineData("Limits", "Limit", "00000403")>
    Public Sub ByType_FindsTheEventsOfThatType(menuText As String, type As String, expected As String)
        UI.Run(Sub()
                   StandardProject("Search3")
                   OpenProject("Search3")
                   Dim main = Forms.Form1
                   ' Menu texts carry `&` mnemonic markers, which are removed before matching.
                   Dim menuItem = main.ByTypeToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.Replace("&", "") = menuText)
                   ClickMenu(main.SearchToolStripMenuItem, menuItem)
                   Dim dialog = OpenForm(Of frmSearchDialog)()
                   ' Exactly one type box is ticked, and it is the one the menu item names.
                   Assert.Equal({type}, dialog.grpTypes.Controls.OfType(Of CheckBox).Where(Function(c) c.Checked).Select(Function(c) c.Text))
                   Dim results = Search()
                   Assert.Equal(menuText, results.Text)
                   ' The records expected are the ones whose type index in `StandardProject` maps
                   ' to this type. For example, Fault has index 1, which gives records 3 and
                   ' `0x402`.
                   Assert.Equal(expected.Split(","c), Records(results))
               End Sub)
    End Sub

    <Theory>
    <InlineData("Parameters", "Parameter Change Events", "00000401")>
    <InlineData("Power Cycle", "Power Cycle Events", "00000001")>
    <InlineData("Start/Stop", "Start and Stop Events", "00000002,00000004,00000005,00000400")>
    <InlineData("Cell Faults", "Cell Faults, Lockouts, Warnings", "00000404")>
    <InlineData("Waveform Data", "Waveform Events", "00000003,00000402")>
    Public Sub Presets_FindTheirEventCodes(menuText As String, title As String, expected As String)
        UI.Run(Sub()
                   StandardProject("Search4")
                   OpenProject("Search4")
                   Dim main = Forms.Form1
                   ' Presets sit directly under the Search menu, not under By Type.
                   Dim menuItem = main.SearchToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.Replace("&", "") = menuText)
                   ClickMenu(main.SearchToolStripMenuItem, menuItem)
                   Dim results = Search()
                   Assert.Equal(title, results.Text)
                   ' Each preset's code set is traced from `StandardProject`. For example,
                   ' Start/Stop matches codes 1111 and 1101 in records 2, 4, 5 and `0x400`.
                   Assert.Equal(expected.Split(","c), Records(results))
               End Sub)
    End Sub

    <Fact>
    Public Sub RowMenuSearchThisEventCode_AndTestSearchAll_FindTheirEvents()
        UI.Run(Sub()
                   StandardProject("Search5")
                   OpenProject("Search5")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000000.csv"
                   Pump()
                   ' Record 2 has code 1111, and the row menu carries that code into the dialog.
                   SelectRow(main.lvEvents, 2)
                   ClickRowMenu(main.ContextMenuStrip1, main.lvEvents, main.SearchThisEventCodeToolStripMenuItem)
                   Assert.Equal("1111", OpenForm(Of frmSearchDialog)().txtCodes.Text)
                   ' Code 1111 occurs in records 2 and 4 of the first file and `0x400` of the
                   ' second.
                   Assert.Equal({"00000002", "00000004", "00000400"}, Records(Search()))

                   main.SearchAllToolStripMenuItem.PerformClick()
                   Pump()
                   Dim results = Search()
                   Assert.Equal("Every Event Code", results.Text)
                   ' Every event in both files: 5 + 6 = 11.
                   Assert.Equal(11, results.lvEvents.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub FollowerWindowSearches_LookInThatFollowersLog()
        UI.Run(Sub()
                   ViewingTests.ParallelProject("Search6")
                   OpenProject("Search6")
                   ' The menu entry for inverter 1 opens a follower window showing that inverter's
                   ' log.
                   Forms.Form1.ParallelDriveToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Inverter &1 Log").PerformClick()
                   Pump()
                   Dim follower = OpenForm(Of frmFollower)()
                   follower.CustomToolStripMenuItem.PerformClick()
                   Pump()
                   Assert.Equal({"00000003"}, Records(Search("1201")))
                   Raise(follower, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F))
                   Dim results = Search("3102")
                   Assert.Equal({"00000002"}, Records(results))
                   ' The results remember which inverter's log they came from.
                   Assert.Equal(1, results.inverter)
                   ' Row 1 is selected first, so that the double-click is seen to change the
                   ' selection to record 2.
                   SelectRow(follower.lvEvents, 1)
                   SelectRow(results.lvEvents, 2)
                   Raise(results.lvEvents, "OnDoubleClick")
                   ' The double-click selects the event in the follower window, not in the main
                   ' one.
                   Assert.Equal("00000002", CType(follower.lvEvents.SelectedItems(0), EventLogItem).recordNumber)
               End Sub)
    End Sub

    <Fact>
    Public Sub Results_ShowDataOrMarkItMissing_DoubleClickSelectsTheEventInItsFile_AndExportWritesTheList()
        UI.Run(Sub()
                   StandardProject("Search7")
                   OpenProject("Search7")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000400.csv"
                   Pump()
                   main.SearchAllToolStripMenuItem.PerformClick()
                   Pump()
                   Dim results = Search()
                   SelectRow(results.lvEvents, &H401)
                   ' Record `0x401` takes its data from the `.dat` file in the `data` folder.
                   Assert.Equal("Speed 100 -> 120", results.TextBox1.Text)
                   SelectRow(results.lvEvents, &H403)
                   ' Record `0x403` names a file that does not exist, so its data column shows
                   ' "-".
                   Assert.Equal("-", Item(results.lvEvents, &H403).SubItems(7).Text)
                   SelectRow(results.lvEvents, &H402)
                   ' Record `0x402` has a loose waveform file, so the chart preview appears.
                   Assert.True(results.ChartPreview.Visible)

                   SelectRow(results.lvEvents, 4)
                   ' Record 4 is in the other file, so the double-click must switch the main
                   ' window's file before selecting the row.
                   Raise(results.lvEvents, "OnDoubleClick")
                   Assert.Equal("00000000.csv", main.cboEventFiles.Text)
                   Assert.Equal("00000004", CType(main.lvEvents.SelectedItems(0), EventLogItem).recordNumber)

                   Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "found.csv")
                   Directory.CreateDirectory(Path.GetDirectoryName(target))
                   ' The only form raised is the save dialog, which `SaveAs` answers.
                   Dim shown = Answering(Sub() results.btnExportEvents.PerformClick(), Sub(f) SaveAs(f, target))
                   Assert.Single(shown)
                   Dim lines = File.ReadAllLines(target)
                   ' One header line plus the 11 events.
                   Assert.Equal(12, lines.Length)
                   Assert.StartsWith("Hex Record Number,Record Number,Date", lines(0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Answers a save dialog with the given file name.
    ''' </summary>
    Public Shared Sub SaveAs(f As Form, fileName As String)
        ' The file-name box is taken to be the first visible editable combo box in the dialog.
        Dim nameBox = AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Visible)
        nameBox.Text = fileName
        Click(f, "Save")
    End Sub
End Class
