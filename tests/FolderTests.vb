Imports System.IO.Compression

Public Class FolderTests
    ''' <summary>
    ''' Runs the action with an explorer.exe first on PATH that records the folders it is asked to
    ''' open, and returns them (backslashes read as slashes).
    ''' </summary>
    Private Shared Function Opened(action As Action) As String()
        ' Puts a shell script named explorer.exe in a fresh temp folder and places that folder
        ' first on PATH. Starting "explorer.exe" then runs the script, which appends its arguments
        ' as one line to opened.txt.
        Dim bin = Path.Combine(Path.GetTempPath(), "explorer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(bin)
        Dim record = Path.Combine(bin, "opened.txt")
        ' "$*" joins all arguments into one line. The single quotes keep a record path that
        ' contains spaces together.
        File.WriteAllText(Path.Combine(bin, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" >> '" & record & "'" & vbLf)
        ' The script must be executable before the action runs, hence the wait for chmod to
        ' finish.
        Process.Start("chmod", "+x " & Path.Combine(bin, "explorer.exe")).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        ' The colon is the Unix PATH separator.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            action()
            ' The script runs as a separate process and may write after the action returns, so the
            ' loop waits up to five seconds for the record to appear.
            For i = 1 To 50
                If File.Exists(record) Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            ' PATH is restored even when the action throws.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        ' Backslashes become slashes and doubled slashes collapse, so Projects\Folder1 reads as
        ' Projects/Folder1. If the script never ran, the result is an empty array.
        Return If(File.Exists(record), File.ReadAllLines(record).Select(Function(l) l.Replace("\", "/").Replace("//", "/")).ToArray(), {})
    End Function

    <Fact>
    Public Sub ViewDirectory_OpensTheProjectsFolder_OrTheOpenProject()
        UI.Run(Sub()
                   ShowMain()
                   Dim main = Forms.Form1
                   main.OpenProjectToolStripMenuItem.PerformClick()
                   Pump()
                   Dim dialog = Forms.frmOpenProject
                   ' Closes the open project, as choosing another one does, before Cancel.
                   dialog.CleanUpForm1()
                   dialog.Cancel_Button.PerformClick()
                   Assert.False(main.projectOpened)
                   ' With no project open, Open Directory opens the projects folder. Once a
                   ' project is open, it opens that project's folder instead.
                   Assert.Equal({ProjectsFolder()}, Opened(Sub() main.OpenDirectoryToolStripMenuItem.PerformClick()))

                   Dim project = StandardProject("Folder1")
                   OpenProject("Folder1")
                   Assert.Equal({project}, Opened(Sub() main.OpenDirectoryToolStripMenuItem.PerformClick()))
               End Sub)
    End Sub

    <Fact>
    Public Sub ZipFiles_PacksTheLogFolder_OrTheWholeProjectWithFollowers_AndOpensTheProject()
        UI.Run(Sub()
                   Dim main = Forms.Form1
                   For Each project In {StandardProject("Zip1"), ViewingTests.ParallelProject("Zip2")}
                       Dim name = Path.GetFileName(project)
                       OpenProject(name)
                       main.ProjectToolStripMenuItem.ShowDropDown()
                       Pump()
                       ' Zipping writes name.zip into the project folder and then opens the
                       ' project folder in the explorer.
                       Dim folders = Opened(Sub() main.ZipToolStripMenuItem.PerformClick())
                       main.ProjectToolStripMenuItem.HideDropDown()
                       Assert.Equal({project}, folders)
                       Using zip = ZipFile.OpenRead(Path.Combine(project, name & ".zip"))
                           Dim entries = zip.Entries.Select(Function(e) e.FullName.Replace("\", "/")).ToList()
                           ' The standard project's archive holds its log folder but no
                           ' settings.xml. The parallel project's archive holds the follower
                           ' folder 1 and settings.xml as well.
                           If name = "Zip1" Then
                               Assert.Contains("log/00000400.csv", entries)
                               Assert.DoesNotContain("settings.xml", entries)
                           Else
                               Assert.Contains("1/log/00000000.csv", entries)
                               Assert.Contains("settings.xml", entries)
                           End If
                       End Using
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportEventData_WritesTheChosenFile_AndOpensItsFolder_OrWritesNothingWhenCancelled()
        UI.Run(Sub()
                   Dim project = StandardProject("Export1")
                   OpenProject("Export1")
                   Dim main = Forms.Form1
                   main.cboEventFiles.SelectedItem = "00000400.csv"
                   Pump()
                   ' Row &H401 is in 00000400.csv, which is selected just above.
                   SelectRow(main.lvEvents, &H401)
                   Dim exportFolder = Path.Combine(project, "log", "export", "data")
                   ' Cancel in the save dialog must open no folder. Directory.GetFiles throws if
                   ' exportFolder is missing, so that folder must already exist.
                   Assert.Empty(Opened(Sub() Answering(Sub() main.btnExportData1.PerformClick(), Sub(f) Click(f, "Cancel"))))
                   Assert.Empty(Directory.GetFiles(exportFolder))

                   Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                   Directory.CreateDirectory(target)
                   ' Each button writes its field's text, exactly and with no added line end, to
                   ' the file that SearchTests.SaveAs picks. It then opens that file's folder.
                   For Each pair In {(main.btnExportData1, "one.txt", "Speed 100 -> 120"), (main.btnExportData2, "two.txt", "Accel 5 s")}
                       Dim folders = Opened(Sub() Answering(Sub() pair.Item1.PerformClick(), Sub(f) SearchTests.SaveAs(f, Path.Combine(target, pair.Item2))))
                       Assert.Equal({target}, folders)
                       Assert.Equal(pair.Item3, File.ReadAllText(Path.Combine(target, pair.Item2)))
                   Next
               End Sub)
    End Sub
End Class
