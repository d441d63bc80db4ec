Imports System.Net.Sockets

''' <summary>
''' Starts the stand-in drive controllers of stubs/Controller (HTTP and Modbus) and pyftpdlib (FTP)
''' on loopback addresses for the download tests, and stops them afterwards.
''' </summary>
Public Class Controllers
    Implements IDisposable
    ''' <summary>
    ''' Each fixture gets a fresh, uniquely named temp folder with one subfolder per loopback
    ''' address below. Controller.exe is given the whole folder, and each FTP server is given one
    ''' subfolder.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "controllers-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds every process started by Start, so that Dispose can kill whichever of them are still
    ''' running.
    ''' </summary>
    Private ReadOnly servers As New List(Of Process)

    ''' <summary>
    ''' The same three register lines open each registers.txt written below. Each line has the form
    ''' register=value, separated by line feeds.
    ''' </summary>
    Private Const Identity As String = "40006=12" & vbLf & "40007=23609" & vbLf & "40008=5" & vbLf

    Public Sub New()
        ' 127.0.0.1: leader, logical address 1 of 2, HTTP (rev 3); follower 2 at 127.0.0.2.
        Dim leader = Path.Combine(Folder, "127.0.0.1")
        WriteLog(Path.Combine(leader, "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:00", 1111, 0), Ev(2, "2026-11-01 09:00:00", 1201, 0, "params.txt"))
        WriteLog(Path.Combine(leader, "log"), "00000400.csv", Ev(&H400, "2026-11-02 08:00:00", 1101, 0))
        WriteFile(Path.Combine(leader, "log", "data", "00000000.dat"), "<record><number>00000002</number><data1><content>Speed 7</content></data1></record>")
        WriteFile(Path.Combine(leader, "registers.txt"), Identity & "40009=3" & vbLf & "40191=1" & vbLf & "40189=2" & vbLf & "40192=1" & vbLf &
                  "48112=127" & vbLf & "48113=0" & vbLf & "48114=0" & vbLf & "48115=1" & vbLf & "48136=127" & vbLf & "48137=0" & vbLf & "48138=0" & vbLf & "48139=2")
        ' 127.0.0.2: follower 2, HTTP.
        Dim follower = Path.Combine(Folder, "127.0.0.2")
        WriteLog(Path.Combine(follower, "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:01", 1111, 0))
        ' events.idx is expected among the follower's downloaded files, both here and in
        ' GetFollowerFiles_PutsTheFilesInThatFollowersFolder.
        WriteFile(Path.Combine(follower, "log", "events.idx"), "0")
        WriteFile(Path.Combine(follower, "registers.txt"), Identity & "40009=3" & vbLf & "40191=2")
        ' 127.0.0.3: a controller whose registers choose FTP (rev 2).
        Dim ftp = Path.Combine(Folder, "127.0.0.3")
        WriteLog(Path.Combine(ftp, "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:00", 1111, 0), Ev(2, "2026-11-01 09:00:00", 1201, 0, "params.txt"))
        ' The record numbered 00000002 carries "Speed 7". The FTP test expects the main form's
        ' text box to show that text after the download.
        WriteFile(Path.Combine(ftp, "log", "data", "00000000.dat"), "<record><number>00000002</number><data1><content>Speed 7</content></data1></record>")
        WriteFile(Path.Combine(ftp, "registers.txt"), Identity & "40009=2" & vbLf & "40191=1")
        ' 127.0.0.4: no Modbus, HTTP only.
        WriteLog(Path.Combine(Folder, "127.0.0.4", "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:00", 1111, 0))
        ' 127.0.0.5 (HTTP) and 127.0.0.6 (FTP): a subfolder whose name ends its URL early, so it cannot be listed.
        For Each unlisted In {"127.0.0.5", "127.0.0.6"}
            WriteLog(Path.Combine(Folder, unlisted, "log"), "00000000.csv", Ev(1, "2026-11-01 08:00:00", 1111, 0))
            ' The file is empty because only the name of its folder matters. Listing that folder
            ' must fail, so both addresses give a single "Failed to connect".
            WriteFile(Path.Combine(Folder, unlisted, "log", "a#b", "00000000.dat"), "")
        Next
        Dim ftpUnlisted = Path.Combine(Folder, "127.0.0.6")
        WriteFile(Path.Combine(ftpUnlisted, "registers.txt"), Identity & "40009=2" & vbLf & "40191=1")

        ' The quotes keep paths that contain spaces together as single arguments.
        Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe") & """ """ & Folder & """")
        ' -i binds each FTP server to its own loopback address, so both can listen on port 21. -d
        ' makes that controller's folder the FTP root.
        Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.3 -p 21 -d """ & ftp & """")
        Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.6 -p 21 -d """ & ftpUnlisted & """")
        For Each endpoint In {("127.0.0.1", 80), ("127.0.0.1", 502), ("127.0.0.3", 21), ("127.0.0.6", 21)}
            WaitFor(endpoint.Item1, endpoint.Item2)
        Next
    End Sub

    Private Sub Start(program As String, arguments As String)
        ' Shell execution is off, so the program runs directly and its output and error streams
        ' are redirected.
        servers.Add(Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}))
    End Sub

    ''' <summary>
    ''' Tries up to 100 connections 100 ms apart, giving a server about ten seconds to start
    ''' listening. Using closes a successful probe at once. Only a SocketException is retried; any
    ''' other error propagates right away.
    ''' </summary>
    Private Shared Sub WaitFor(host As String, port As Integer)
        For i = 1 To 100
            Try
                Using client As New TcpClient(host, port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New Exception("no server on " & host & ":" & port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each server In servers
            ' Only processes that have not already exited are killed.
            If Not server.HasExited Then server.Kill()
        Next
    End Sub
End Class

''' <summary>
''' Through IClassFixture, xUnit builds one Controllers before this class's first test and disposes
''' it after the last. The servers are therefore started once and shared by every test here.
''' </summary>
Public Class DownloadTests
    Implements IClassFixture(Of Controllers)

    ''' <summary>
    ''' Opens Get Files (or Get Follower Files), enters the address and presses Get; returns the
    ''' messages shown.
    ''' </summary>
    Private Shared Function GetFiles(address As String, Optional clear As Boolean = False, Optional follower As Boolean = False) As List(Of String)
        Dim main = Forms.Form1
        ' The Project menu is dropped down before its item is clicked and hidden afterwards, as a
        ' person would do it.
        main.ProjectToolStripMenuItem.ShowDropDown()
        Pump()
        If follower Then main.GetFollowerFilesToolStripMenuItem.PerformClick() Else main.GetFilesToolStripMenuItem1.PerformClick()
        main.ProjectToolStripMenuItem.HideDropDown()
        Pump()
        ' OpenForm returns the most recently opened frmFTP, which is the dialog the click just
        ' opened.
        Dim dialog = OpenForm(Of frmFTP)()
        dialog.TxtFTPEntry.Text = address
        dialog.CheckBox1.Checked = clear
        ' Answering answers each modal window that Get raises with OK and collects their texts. An
        ' empty list means Get showed no message at all.
        Dim shown = Answering(Sub() dialog.BtnGet.PerformClick())
        Pump()
        ' The dialog may already have closed itself after Get. Otherwise it is closed here, so no
        ' frmFTP stays open into the next call.
        If Not dialog.IsDisposed Then dialog.Close()
        Return shown
    End Function

    Private Shared Function Names(folder As String) As String()
        ' Gives each file's path relative to folder, sorted so it can be compared with a fixed
        ' array whatever order GetFiles returns. For example, folder\data\00000000.dat gives
        ' data\00000000.dat. folder must be passed without a trailing separator, or the first
        ' character of every name is lost.
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1)).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub GetFiles_RefusesBadAddresses_ThenDownloadsTheLeaderAndItsFollowers()
        UI.Run(Sub()
                   Dim project = NewProject("Get1")
                   OpenProject("Get1")
                   Assert.Contains("Invalid IP Address", Assert.Single(GetFiles("127.0.1")))
                   Assert.Contains("Failed to connect", Assert.Single(GetFiles("127.0.0.9")))

                   ' One download from the leader fills both the project's log folder and its
                   ' 2\log folder with the follower's files.
                   Assert.Empty(GetFiles("127.0.0.1"))
                   Assert.Equal({"00000000.csv", "00000400.csv", Path.Combine("data", "00000000.dat")}, Names(Path.Combine(project, "log")))
                   Assert.Equal({"00000000.csv", "events.idx"}, Names(Path.Combine(project, "2", "log")))
                   Dim main = Forms.Form1
                   Assert.Equal(3, main.cboEventFiles.Items.Count)
                   Assert.True(main.lvEvents.Items.Count > 0)
                   ' The "&" in the item text marks the access key of the menu entry.
                   Assert.Contains("Inverter &2 Log", main.ParallelDriveToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub GetFiles_Again_AllIsUpToDate_AndWithClearTicked_TheFolderIsEmptiedAndRefilled()
        UI.Run(Sub()
                   Dim project = NewProject("Get2")
                   OpenProject("Get2")
                   Assert.Empty(GetFiles("127.0.0.1"))
                   ' After a full download nothing is left to fetch, so the second Get shows only
                   ' a single "Download Results" message saying all files are up to date.
                   Dim shown = GetFiles("127.0.0.1")
                   Assert.Contains("Download Results", Assert.Single(shown))
                   Assert.Contains("All files up to date", shown(0))

                   ' stale.csv exists only locally. With clear ticked it must be gone, and the log
                   ' folder must again hold exactly the three files that the leader serves.
                   Dim stale = Path.Combine(project, "log", "stale.csv")
                   File.WriteAllText(stale, Header)
                   Assert.Empty(GetFiles("127.0.0.1", clear:=True))
                   Assert.False(File.Exists(stale))
                   Assert.Equal(3, Names(Path.Combine(project, "log")).Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub GetFiles_FromAControllerWhoseRegistersChooseFTP_DownloadsOverFTP()
        UI.Run(Sub()
                   Dim project = NewProject("Get3")
                   OpenProject("Get3")
                   Assert.Empty(GetFiles("127.0.0.3"))
                   Assert.Equal({"00000000.csv", Path.Combine("data", "00000000.dat")}, Names(Path.Combine(project, "log")))
                   Dim main = Forms.Form1
                   SelectRow(main.lvEvents, 2)
                   Assert.Equal("Speed 7", main.TextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub GetFiles_FromAControllerWithoutModbus_ReadsItOverHTTP()
        UI.Run(Sub()
                   Dim project = NewProject("Get4")
                   OpenProject("Get4")
                   Assert.Empty(GetFiles("127.0.0.4"))
                   Assert.Equal({"00000000.csv"}, Names(Path.Combine(project, "log")))
               End Sub)
    End Sub

    <Fact>
    Public Sub GetFiles_WhereASubfolderCannotBeListed_OverHTTPOrFTP_Fails()
        UI.Run(Sub()
                   NewProject("Get8")
                   OpenProject("Get8")
                   For Each address In {"127.0.0.5", "127.0.0.6"}
                       Assert.Contains("Failed to connect", Assert.Single(GetFiles(address)))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub GetFollowerFiles_PutsTheFilesInThatFollowersFolder()
        UI.Run(Sub()
                   Dim project = NewProject("Get5")
                   OpenProject("Get5")
                   ' With follower:=True the files go to the project's 2\log folder. A second run
                   ' with clear ticked leaves the same two files there.
                   Assert.Empty(GetFiles("127.0.0.2", follower:=True))
                   Assert.Equal({"00000000.csv", "events.idx"}, Names(Path.Combine(project, "2", "log")))
                   Assert.Empty(GetFiles("127.0.0.2", clear:=True, follower:=True))
                   Assert.Equal({"00000000.csv", "events.idx"}, Names(Path.Combine(project, "2", "log")))
                   Assert.Contains("Inverter &2 Log", Forms.Form1.ParallelDriveToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub NewProject_ThenGetFiles_FillsTheNewProject()
        UI.Run(Sub()
                   Dim project = Path.Combine(ProjectsFolder(), "Get6")
                   ' The project folder is deleted first, so the New Project dialog creates Get6
                   ' from scratch.
                   If Directory.Exists(project) Then Directory.Delete(project, True)
                   ShowMain()
                   Forms.Form1.NewProjectToolStripMenuItem.PerformClick()
                   Pump()
                   Dim setup = OpenForm(Of frmProjectNameSetup)()
                   setup.txtProjectName.Text = "Get6"
                   setup.OK_Button.PerformClick()
                   Pump()
                   ' After OK on the name dialog, an frmFTP is found open without any menu click.
                   ' Get fills the new project from 127.0.0.4.
                   Dim dialog = OpenForm(Of frmFTP)()
                   dialog.TxtFTPEntry.Text = "127.0.0.4"
                   ' This click runs outside GetFiles. Any message it raises is answered by the OK
                   ' responder that UI.Run installs, and its text is not checked.
                   dialog.BtnGet.PerformClick()
                   Pump()
                   Assert.Equal({"00000000.csv"}, Names(Path.Combine(project, "log")))
                   Assert.Equal(1, Forms.Form1.lvEvents.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub TestForm_DownloadsALog_LoopsGetAndPost_AndOpensAFollowerWindow()
        UI.Run(Sub()
                   ViewingTests.ParallelProject("Get7")
                   OpenProject("Get7")
                   Forms.Form1.TESTHTTPToolStripMenuItem.PerformClick()
                   Pump()
                   Dim test = OpenForm(Of TestForm)()
                   Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                   test.TextBoxIP.Text = "127.0.0.4"
                   test.TextBoxPath.Text = target
                   ' Button1 downloads from TextBoxIP into the folder in TextBoxPath, creating
                   ' log\00000000.csv there.
                   test.Button1.PerformClick()
                   Assert.True(File.Exists(Path.Combine(target, "log", "00000000.csv")))

                   test.TextBoxURL.Text = "http://127.0.0.4/api/folders/log"
                   test.TextBoxDelay.Text = "50"
                   test.TextBoxData.Text = "a"
                   ' With data "a", one press of Button3 shows exactly one message, which contains
                   ' "Error Posting".
                   Assert.Contains("Error Posting", Assert.Single(Answering(Sub() test.Button3.PerformClick())))
                   test.TextBoxData.Text = "a=1&b=2"
                   test.CheckBoxLoop.Checked = True
                   ' With loop ticked, Button2 and Button3 keep transmitting until Button4 is
                   ' clicked. The timer's Tick can only run if the loop keeps processing window
                   ' messages. After 400 ms it records lblSuccess and presses Button4, which lets
                   ' PerformClick return. The recorded text must end in an hh:mm:ss:fff time, so
                   ' at least one transmission succeeded at the 50 ms delay. No message box may
                   ' appear.
                   For Each loopButton In {test.Button2, test.Button3}
                       Dim seen As String = ""
                       ' A Windows.Forms timer ticks on the UI thread, the same thread the loop
                       ' runs on.
                       Dim stopper As New Windows.Forms.Timer With {.Interval = 400}
                       AddHandler stopper.Tick, Sub()
                                                    stopper.Stop()
                                                    seen = test.lblSuccess.Text
                                                    test.Button4.PerformClick()
                                                End Sub
                       stopper.Start()
                       Assert.Empty(Answering(Sub() loopButton.PerformClick()))
                       Assert.Matches("^Last Successful Transmit:\d\d:\d\d:\d\d:\d{3}$", seen)
                   Next

                   test.txtFollowerID.Text = "1"
                   test.txtFollowerLine.Text = "3"
                   ' Button5 opens a frmFollower for follower 1. The selected item in its event
                   ' list must be record 00000003, matching the line number entered.
                   test.Button5.PerformClick()
                   Pump()
                   Dim follower = OpenForm(Of frmFollower)()
                   Assert.Equal("00000003", CType(follower.lvEvents.SelectedItems(0), EventLogItem).recordNumber)
               End Sub)
    End Sub
End Class
