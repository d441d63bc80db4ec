''' <summary>
''' Reads the event-code list that ships with the program, the drive's event log CSV files and the
''' dsp_window.csv waveform captures.
''' </summary>
Module module_Reader_CSV
    ''' <summary>
    ''' Event code to description, filled by ReadEventCodes from EventCodes.csv beside the program.
    ''' </summary>
    Public EventCodeStrings As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Indexed by the log's numeric Type column.
    ''' </summary>
    Public eventTypeStrings As String() = {"Event", "Fault", "Lockout", "Warning", "Limit"}

    Public Sub ReadEventCodes()
        Dim codeFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EventCodes.csv")
        ' The first line is the "Code,Description" header. A description may hold commas.
        For Each line As String In IO.File.ReadAllLines(codeFile).Skip(1)
            Dim comma As Integer = line.IndexOf(","c)
            If comma > 0 Then EventCodeStrings(Integer.Parse(line.Substring(0, comma))) = line.Substring(comma + 1).Trim()
        Next
    End Sub

    ''' <summary>
    ''' Adds the events of one log file to the list. A missing file leaves the list empty.
    ''' </summary>
    Public Sub ReadLogFile(path As String, list As EventListView, inverter As Integer, checkData As Boolean)
        list.BeginUpdate()
        For Each item As EventLogItem In readEvents(path, inverter, checkData)
            list.Items.Add(item)
        Next
        list.EndUpdate()
    End Sub

    ''' <summary>
    ''' One EventLogItem per record line, each with file set to the CSV's name. A line that does not
    ''' parse becomes the placeholder row. With checkData, data that checkDataPresent cannot find
    ''' becomes "-".
    ''' </summary>
    Public Function readEvents(path As String, inverter As Integer, checkData As Boolean) As List(Of EventLogItem)
        Dim events As New List(Of EventLogItem)
        If Not IO.File.Exists(path) Then Return events
        Dim fileName As String = path.Substring(path.LastIndexOfAny({"\"c, "/"c}) + 1)
        For Each line As String In IO.File.ReadAllLines(path).Skip(1)
            If line.Trim() = "" Then Continue For
            Dim item As EventLogItem
            Try
                ' Record,Date,Time,TimeZone,Code,Type,Data1,Data2,SourceFile,SourceLine,FollowerID,FollowerRecord
                Dim f As String() = line.Split(","c)
                Dim eventDate As Date = Date.ParseExact(f(1), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                Dim data1 As String = f(6)
                Dim data2 As String = f(7)
                ' A row linked to a follower has its data in that follower's log, under its record there.
                Dim record As String = f(0), owner As Integer = inverter
                If f(10) <> "" Then record = getHexString(CInt("&H" & f(11))) : owner = CInt(f(10))
                If checkData AndAlso data1 <> "" AndAlso Not checkDataPresent(record, "1", data1, owner) Then data1 = "-"
                If checkData AndAlso data2 <> "" AndAlso Not checkDataPresent(record, "2", data2, owner) Then data2 = "-"
                item = New EventLogItem(f(0), f(0), eventDate, f(2), f(3), f(4), f(5), data1, data2, f(8), CInt(Val(f(9))), f(10), f(11))
            Catch ex As Exception
                item = New EventLogItem()
            End Try
            item.file = fileName
            events.Add(item)
        Next
        Return events
    End Function

    ''' <summary>
    ''' The event CSV files of a log folder (0: the main log, N: follower N), oldest first by name.
    ''' </summary>
    Public Function logFiles(inverter As Integer) As List(Of String)
        Dim folder As String = If(inverter = 0, TagVariables.LogFolder, getFollowerLocation(inverter)).TrimEnd("\"c, "/"c)
        Dim names As New List(Of String)
        If IO.Directory.Exists(folder) Then
            For Each fi As IO.FileInfo In New IO.DirectoryInfo(folder).GetFiles("*.csv", IO.SearchOption.TopDirectoryOnly)
                names.Add(fi.Name)
            Next
        End If
        names.Sort(StringComparer.Ordinal)
        Return names.Select(Function(name) folder & "\" & name).ToList()
    End Function

    ''' <summary>
    ''' The run-time events (the start and stop codes, and faults) of every log file, oldest file first;
    ''' each file's events are followed by a blank EventLogItem that marks the end of that file.
    ''' </summary>
    Public Function searchRuntimeEvents(inverter As Integer) As List(Of EventLogItem)
        Dim events As New List(Of EventLogItem)
        For Each path As String In logFiles(inverter)
            For Each item As EventLogItem In readEvents(path, inverter, False)
                If item.eventType = "Fault" OrElse (item.eventCode <> "" AndAlso frmSearchDialog.preset_startStop.Contains(CInt(item.eventCode))) Then events.Add(item)
            Next
            events.Add(New EventLogItem())
        Next
        Return events
    End Function

    ''' <summary>
    ''' The first rows of a dsp_window.csv text, each split into its comma fields.
    ''' </summary>
    Public Function readDspWindowFile(text As String, rows As Integer) As String()()
        Return readDspWindowFile(text, 0, rows - 1)
    End Function

    ''' <summary>
    ''' Rows firstRow to lastRow inclusive, or as many of them as the text holds.
    ''' </summary>
    Public Function readDspWindowFile(text As String, firstRow As Integer, lastRow As Integer) As String()()
        Dim lines As String() = text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Return lines.Skip(firstRow).Take(lastRow - firstRow + 1).Select(Function(line) line.Split(","c)).ToArray()
    End Function
End Module
