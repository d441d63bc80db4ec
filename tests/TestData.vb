''' <summary>
''' Projects and event logs written in the formats of shared/NOTES.md.
''' </summary>
Public Module TestData
    Public Const Header As String = "Record,Date,Time,TimeZone,Code,Type,Data1,Data2,SourceFile,SourceLine,FollowerID,FollowerRecord"

    Public Function ProjectsFolder() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Beldanix", "Event Viewer", "Projects")
    End Function

    ''' <summary>
    ''' One log line; stamp is "yyyy-MM-dd HH:mm:ss", type the index into eventTypeStrings.
    ''' </summary>
    Public Function Ev(record As Integer, stamp As String, code As Integer, type As Integer, Optional data1 As String = "", Optional data2 As String = "", Optional follower As String = "", Optional followerRecord As String = "") As String
        Dim parts = stamp.Split(" "c)
        Return String.Join(",", record.ToString("X8"), parts(0), parts(1), "-05:00", code, type, data1, data2, "drive.c", 120, follower, followerRecord)
    End Function

    Public Sub WriteLog(logFolder As String, fileName As String, ParamArray lines As String())
        Directory.CreateDirectory(logFolder)
        File.WriteAllLines(Path.Combine(logFolder, fileName), {Header}.Concat(lines))
    End Sub

    Public Sub WriteFile(filePath As String, content As String)
        Directory.CreateDirectory(Path.GetDirectoryName(filePath))
        File.WriteAllText(filePath, content)
    End Sub

    ''' <summary>
    ''' A new project folder with an empty log folder, replacing any earlier one of that name.
    ''' </summary>
    Public Function NewProject(name As String) As String
        Dim folder = Path.Combine(ProjectsFolder(), name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(Path.Combine(folder, "log"))
        Return folder
    End Function

    ''' <summary>
    ''' A dsp_window.csv capture of 1664 rows; phase voltage amplitude volts, current amps.
    ''' </summary>
    Public Function Wave(Optional volts As Integer = 400, Optional amps As Integer = 50) As String
        Dim rows As New Text.StringBuilder
        For i = 0 To 1663
            Dim a = 2 * Math.PI * i / 100
            rows.AppendLine(String.Join(",", CInt(volts * Math.Sin(a)), CInt(volts * Math.Sin(a + 2.1)), CInt(volts * Math.Sin(a + 4.2)),
                                        CInt(amps * Math.Sin(a)), CInt(amps * Math.Sin(a + 2.1)), CInt(amps * Math.Sin(a + 4.2)),
                                        600, 5, "60.0", 0, "60.0"))
        Next
        Return rows.ToString()
    End Function

    ''' <summary>
    ''' A project with one older file 00000000.csv and a newer 00000400.csv whose records have
    ''' data: record 0x401 in the .dat file, 0x402 (a waveform) as a loose file, 0x403 none.
    ''' </summary>
    Public Function StandardProject(name As String) As String
        Dim folder = NewProject(name)
        Dim log = Path.Combine(folder, "log")
        WriteLog(log, "00000000.csv",
                 Ev(1, "2026-11-01 08:00:00", 1001, 0),
                 Ev(2, "2026-11-01 08:05:00", 1111, 0),
                 Ev(3, "2026-11-01 10:05:00", 3101, 1),
                 Ev(4, "2026-11-01 10:06:00", 1111, 0),
                 Ev(5, "2026-11-01 11:06:00", 1101, 0))
        WriteLog(log, "00000400.csv",
                 Ev(&H400, "2026-11-02 07:00:00", 1111, 0),
                 Ev(&H401, "2026-11-02 08:00:00", 1201, 0, "params.txt", "values.txt"),
                 Ev(&H402, "2026-11-02 09:00:00", 3102, 1, "", "dsp_window.csv"),
                 Ev(&H403, "2026-11-02 09:30:00", 4002, 4, "missing.txt"),
                 Ev(&H404, "2026-11-02 10:00:00", 2103, 2),
                 Ev(&H405, "2026-11-02 10:30:00", 4001, 3))
        WriteFile(Path.Combine(log, "data", "00000400.dat"),
                  "<record><number>00000401</number><data1><content>Speed 100 -> 120</content></data1><data2><content>Accel 5 s</content></data2></record>")
        WriteFile(Path.Combine(log, "data", "00000402_dsp_window.csv"), Wave())
        Return folder
    End Function

    ''' <summary>
    ''' Shows the main window (which opens the Open Project dialog) and opens the named project
    ''' from the dialog's list.
    ''' </summary>
    Public Sub OpenProject(name As String)
        ShowMain()
        Forms.Form1.OpenProjectToolStripMenuItem.PerformClick()
        Pump()
        Dim dialog = Forms.frmOpenProject
        dialog.cboProjectName.SelectedItem = name
        dialog.OK_Button.PerformClick()
        Pump()
    End Sub

    ''' <summary>
    ''' Shows the main window with no dialog in front and no other windows open.
    ''' </summary>
    Public Sub ShowMain()
        If Not Forms.Form1.Visible Then Forms.Form1.Show()
        Pump()
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(w) w IsNot Forms.Form1).ToList()
            f.Close()
        Next
        Pump()
    End Sub

    Public Function Item(list As ListView, record As Integer) As EventLogItem
        Return list.Items.Cast(Of EventLogItem).First(Function(i) i.recordNumber = record.ToString("X8"))
    End Function

    Public Sub SelectRow(list As ListView, record As Integer)
        Dim row = Item(list, record)
        list.SelectedItems.Clear()
        row.Selected = True
        row.Focused = True
        Pump()
    End Sub
End Module
