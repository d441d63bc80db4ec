' Plain stand-in for the drive's controller (its HTTP file API and its Modbus TCP registers),
' for trying and testing downloads on this machine. It is not the device's firmware; it only
' answers what the program asks (see src/GetFTP.vb, src/Module_ingear.vb, src/TestForm.vb).
'
' Usage: mono Controller.exe <folder> [httpPort=80] [modbusPort=502]
' <folder> holds one subfolder per controller, named by its loopback address (127.0.0.1, ...).
' For each: HTTP on <address>:<httpPort> serves <subfolder>/log, and when <subfolder>/registers.txt
' exists (lines "40006=12"), Modbus TCP on <address>:<modbusPort> answers function 3 from it.

Module Controller

    Function Main(args As String()) As Integer
        If args.Length < 1 OrElse args.Length > 3 OrElse Not Directory.Exists(args(0)) Then
            Console.Error.WriteLine("usage: mono Controller.exe <folder> [httpPort=80] [modbusPort=502]")
            Console.Error.WriteLine("  <folder>/127.0.0.N/log/...        served over HTTP (/api/folders/log, /api/files/log)")
            Console.Error.WriteLine("  <folder>/127.0.0.N/registers.txt  optional, lines 'address=value', enables Modbus TCP")
            Return 2
        End If
        Dim httpPort As Integer = If(args.Length > 1, ParsePort(args(1)), 80)
        Dim modbusPort As Integer = If(args.Length > 2, ParsePort(args(2)), 502)
        If httpPort = 0 OrElse modbusPort = 0 Then
            Console.Error.WriteLine("ports must be numbers from 1 to 65535")
            Return 2
        End If

        Dim started As Integer = 0
        Dim folders As String() = Directory.GetDirectories(Path.GetFullPath(args(0)))
        Array.Sort(folders, StringComparer.Ordinal)
        For Each dir As String In folders
            Dim name As String = Path.GetFileName(dir)
            If Not IsLoopbackName(name) Then
                Console.Error.WriteLine("ignored folder " & name & " (not an address in 127.0.0.0/8)")
                Continue For
            End If
            Dim address As IPAddress = IPAddress.Parse(name)
            Dim logRoot As String = Path.Combine(dir, "log")
            If StartListener(address, httpPort, Sub(c) ServeHttp(c, logRoot)) Then
                Console.WriteLine("http " & name & ":" & httpPort & " -> " & logRoot)
                started += 1
            End If
            Dim registerFile As String = Path.Combine(dir, "registers.txt")
            If File.Exists(registerFile) Then
                Dim registers As Dictionary(Of Integer, Integer) = LoadRegisters(registerFile)
                If StartListener(address, modbusPort, Sub(c) ServeModbus(c, registers)) Then
                    Console.WriteLine("modbus " & name & ":" & modbusPort & " (" & registers.Count & " registers from " & registerFile & ")")
                    started += 1
                End If
            End If
        Next
        If started = 0 Then
            Console.Error.WriteLine("nothing to serve: no listener started")
            Return 1
        End If
        ' Runs until killed; standard input is not used, so it can run in the background.
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
        Return 0
    End Function

    Private Function ParsePort(text As String) As Integer
        Dim port As Integer
        If Integer.TryParse(text, port) AndAlso port >= 1 AndAlso port <= 65535 Then Return port
        Return 0
    End Function

    ' Only a plain dotted address 127.x.y.z (no leading zeros, no short forms) is accepted, so
    ' nothing outside the loopback range is ever bound.
    Private Function IsLoopbackName(name As String) As Boolean
        Dim parts As String() = name.Split("."c)
        If parts.Length <> 4 OrElse parts(0) <> "127" Then Return False
        For Each part As String In parts
            If part.Length < 1 OrElse part.Length > 3 Then Return False
            For Each ch As Char In part
                If ch < "0"c OrElse ch > "9"c Then Return False
            Next
            If part.Length > 1 AndAlso part(0) = "0"c Then Return False
            If Integer.Parse(part) > 255 Then Return False
        Next
        Return True
    End Function

    ' Starts a listener whose accept loop runs on its own thread; each connection gets a thread.
    Private Function StartListener(address As IPAddress, port As Integer, handler As Action(Of TcpClient)) As Boolean
        Dim listener As New TcpListener(address, port)
        Try
            listener.Start()
        Catch ex As SocketException
            Console.Error.WriteLine("cannot listen on " & address.ToString() & ":" & port & ": " & ex.Message)
            Return False
        End Try
        Dim acceptLoop As New System.Threading.Thread(
            Sub()
                Do
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    StartConnection(client, handler)
                Loop
            End Sub)
        acceptLoop.IsBackground = True
        acceptLoop.Start()
        Return True
    End Function

    Private Sub StartConnection(client As TcpClient, handler As Action(Of TcpClient))
        Dim worker As New System.Threading.Thread(
            Sub()
                Try
                    handler(client)
                Catch ex As Exception
                    ' A client that goes away or times out just ends its connection.
                Finally
                    client.Close()
                End Try
            End Sub)
        worker.IsBackground = True
        worker.Start()
    End Sub

    ' ---------------------------------------------------------------- HTTP (one request per connection)

    Private Sub ServeHttp(client As TcpClient, logRoot As String)
        Dim net As NetworkStream = client.GetStream()
        net.ReadTimeout = 30000
        net.WriteTimeout = 30000
        Dim input As New BufferedStream(net)
        Dim head As String = ReadLine(input)
        If head Is Nothing Then Return
        Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Do
            Dim line As String = ReadLine(input)
            If line Is Nothing Then Return
            If line.Length = 0 Then Exit Do
            Dim colon As Integer = line.IndexOf(":"c)
            If colon > 0 Then headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
        Loop

        Dim request As String() = head.Split(" "c)
        If request.Length <> 3 OrElse Not request(2).StartsWith("HTTP/1.") Then
            SendText(net, 400, "Bad Request", "bad request line" & vbLf, False)
            Return
        End If
        Dim method As String = request(0)
        Dim target As String = request(1)
        ' POST bodies are only drained, by Content-Length or by chunks, and then dropped; the 200
        ' reply just reports the byte count, so a POST never changes what GET later serves from
        ' the log folder.
        If method = "POST" Then
            If headers.ContainsKey("Expect") AndAlso headers("Expect").ToLowerInvariant() = "100-continue" Then
                Dim go As Byte() = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                net.Write(go, 0, go.Length)
            End If
            Dim received As Long = ReadBody(input, headers)
            If target.Contains("..") Then
                SendText(net, 403, "Forbidden", "forbidden" & vbLf, False)
            Else
                SendText(net, 200, "OK", "OK " & received & " bytes received" & vbLf, False)
            End If
            Return
        End If
        If method <> "GET" AndAlso method <> "HEAD" Then
            SendText(net, 405, "Method Not Allowed", "only GET and POST" & vbLf, False)
            Return
        End If
        Dim headOnly As Boolean = (method = "HEAD")

        ' Absolute-form targets ("http://host/path") are reduced to the path; the query is dropped.
        If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            Dim slash As Integer = target.IndexOf("/"c, 7)
            target = If(slash < 0, "/", target.Substring(slash))
        End If
        If target.IndexOf("?"c) >= 0 Then target = target.Substring(0, target.IndexOf("?"c))
        Dim urlPath As String
        Try
            urlPath = Uri.UnescapeDataString(target)
        Catch ex As Exception
            urlPath = target
        End Try
        If target.Contains("..") OrElse urlPath.Contains("..") Then
            SendText(net, 403, "Forbidden", "forbidden" & vbLf, headOnly)
            Return
        End If

        Dim relative As String = Nothing
        If UnderPrefix(urlPath, "/api/folders/log", relative) Then
            Dim folder As String = LocalPath(logRoot, relative)
            If folder IsNot Nothing AndAlso Directory.Exists(folder) Then
                Send(net, 200, "OK", "application/xml; charset=utf-8", System.Text.Encoding.UTF8.GetBytes(Listing(folder)), headOnly)
                Return
            End If
        ElseIf UnderPrefix(urlPath, "/api/files/log", relative) Then
            Dim file As String = LocalPath(logRoot, relative)
            If file IsNot Nothing AndAlso System.IO.File.Exists(file) Then
                SendFile(net, file, headOnly)
                Return
            End If
        End If
        SendText(net, 404, "Not Found", "not found: " & urlPath & vbLf, headOnly)
    End Sub

    ' True when urlPath is prefix itself or below it; relative gets the rest without leading "/".
    Private Function UnderPrefix(urlPath As String, prefix As String, ByRef relative As String) As Boolean
        If urlPath = prefix Then
            relative = ""
            Return True
        End If
        If urlPath.StartsWith(prefix & "/", StringComparison.Ordinal) Then
            relative = urlPath.Substring(prefix.Length).Trim("/"c)
            Return True
        End If
        Return False
    End Function

    ' Maps a relative URL path into the log folder; Nothing if it would leave that folder.
    Private Function LocalPath(logRoot As String, relative As String) As String
        Dim root As String = Path.GetFullPath(logRoot).TrimEnd("/"c)
        Dim full As String = Path.GetFullPath(Path.Combine(root, relative.Replace("/"c, Path.DirectorySeparatorChar)))
        If full = root OrElse full.StartsWith(root & Path.DirectorySeparatorChar, StringComparison.Ordinal) Then Return full
        Return Nothing
    End Function

    ' <Entries><Entry><Name/><Size/><Dir>0|1</Dir></Entry>...</Entries>, files first, then folders.
    Private Function Listing(folder As String) As String
        Dim xml As New System.Text.StringBuilder()
        xml.Append("<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<Entries>" & vbLf)
        Dim files As String() = Directory.GetFiles(folder)
        Array.Sort(files, StringComparer.Ordinal)
        For Each f As String In files
            AppendEntry(xml, Path.GetFileName(f), New System.IO.FileInfo(f).Length, 0)
        Next
        Dim dirs As String() = Directory.GetDirectories(folder)
        Array.Sort(dirs, StringComparer.Ordinal)
        For Each d As String In dirs
            AppendEntry(xml, Path.GetFileName(d), 0, 1)
        Next
        xml.Append("</Entries>" & vbLf)
        Return xml.ToString()
    End Function

    Private Sub AppendEntry(xml As System.Text.StringBuilder, name As String, size As Long, isDir As Integer)
        xml.Append("  <Entry><Name>" & System.Security.SecurityElement.Escape(name) & "</Name><Size>" & size &
                   "</Size><Dir>" & isDir & "</Dir></Entry>" & vbLf)
    End Sub

    Private Sub SendText(net As Stream, code As Integer, reason As String, text As String, headOnly As Boolean)
        Send(net, code, reason, "text/plain; charset=utf-8", System.Text.Encoding.UTF8.GetBytes(text), headOnly)
    End Sub

    Private Sub Send(net As Stream, code As Integer, reason As String, contentType As String, body As Byte(), headOnly As Boolean)
        WriteHeader(net, code, reason, contentType, body.Length)
        If Not headOnly Then net.Write(body, 0, body.Length)
        net.Flush()
    End Sub

    Private Sub SendFile(net As Stream, file As String, headOnly As Boolean)
        Using data As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            WriteHeader(net, 200, "OK", "application/octet-stream", data.Length)
            If Not headOnly Then data.CopyTo(net)
        End Using
        net.Flush()
    End Sub

    Private Sub WriteHeader(net As Stream, code As Integer, reason As String, contentType As String, length As Long)
        Dim header As String = "HTTP/1.1 " & code & " " & reason & vbCrLf &
            "Content-Type: " & contentType & vbCrLf &
            "Content-Length: " & length & vbCrLf &
            "Connection: close" & vbCrLf & vbCrLf
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(header)
        net.Write(bytes, 0, bytes.Length)
    End Sub

    ' Reads (and discards) a request body given by Content-Length or chunked encoding.
    Private Function ReadBody(input As Stream, headers As Dictionary(Of String, String)) As Long
        If headers.ContainsKey("Transfer-Encoding") AndAlso headers("Transfer-Encoding").ToLowerInvariant().Contains("chunked") Then
            Dim total As Long = 0
            Do
                Dim sizeLine As String = ReadLine(input)
                If sizeLine Is Nothing Then Return total
                Dim size As Long = Convert.ToInt64(sizeLine.Split(";"c)(0).Trim(), 16)
                If size = 0 Then
                    Do
                        Dim trailer As String = ReadLine(input)
                        If trailer Is Nothing OrElse trailer.Length = 0 Then Return total
                    Loop
                End If
                Skip(input, size + 2)
                total += size
            Loop
        End If
        Dim length As Long = 0
        If headers.ContainsKey("Content-Length") Then Long.TryParse(headers("Content-Length"), length)
        Skip(input, length)
        Return length
    End Function

    Private Sub Skip(input As Stream, count As Long)
        Dim buffer(8191) As Byte
        While count > 0
            Dim n As Integer = input.Read(buffer, 0, CInt(Math.Min(count, buffer.Length)))
            If n <= 0 Then Throw New IOException("connection closed in body")
            count -= n
        End While
    End Sub

    ' One header line without its CR LF; Nothing when the connection closed first.
    Private Function ReadLine(input As Stream) As String
        Dim line As New System.Text.StringBuilder()
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Return If(line.Length = 0, Nothing, line.ToString())
            If b = 10 Then Return line.ToString().TrimEnd(ChrW(13))
            If line.Length > 16384 Then Throw New IOException("header line too long")
            line.Append(ChrW(b))
        Loop
    End Function

    ' ---------------------------------------------------------------- Modbus TCP

    ' registers.txt: "address=value" per line (40001 = register 0); blank and # lines ignored.
    Private Function LoadRegisters(file As String) As Dictionary(Of Integer, Integer)
        Dim registers As New Dictionary(Of Integer, Integer)
        Dim number As Integer = 0
        For Each raw As String In System.IO.File.ReadAllLines(file)
            number += 1
            Dim line As String = raw.Trim()
            If line.Length = 0 OrElse line.StartsWith("#") Then Continue For
            Dim parts As String() = line.Split("="c)
            Dim address, value As Integer
            If parts.Length = 2 AndAlso Integer.TryParse(parts(0).Trim(), address) AndAlso Integer.TryParse(parts(1).Trim(), value) AndAlso
               address >= 40001 AndAlso address <= 40001 + 65535 AndAlso value >= -32768 AndAlso value <= 65535 Then
                registers(address - 40001) = value And &HFFFF
            Else
                Console.Error.WriteLine(file & " line " & number & " ignored: " & raw)
            End If
        Next
        Return registers
    End Function

    Private Sub ServeModbus(client As TcpClient, registers As Dictionary(Of Integer, Integer))
        Dim net As NetworkStream = client.GetStream()
        Do
            Dim mbap As Byte() = ReadExactly(net, 7)
            If mbap Is Nothing Then Return
            Dim length As Integer = mbap(4) * 256 + mbap(5)
            If mbap(2) <> 0 OrElse mbap(3) <> 0 OrElse length < 2 OrElse length > 254 Then Return
            Dim pdu As Byte() = ReadExactly(net, length - 1)
            If pdu Is Nothing Then Return

            Dim answer As Byte()
            ' Only function 3, read holding registers, is implemented here; any other function
            ' code gets Modbus exception 1, illegal function, whatever the code asks for.
            If pdu(0) <> 3 Then
                answer = New Byte() {CByte(pdu(0) Or &H80), 1}
            ElseIf pdu.Length <> 5 Then
                answer = New Byte() {&H83, 3}
            Else
                Dim start As Integer = pdu(1) * 256 + pdu(2)
                Dim count As Integer = pdu(3) * 256 + pdu(4)
                If count < 1 OrElse count > 125 Then
                    answer = New Byte() {&H83, 3}
                ElseIf start + count > 65536 Then
                    answer = New Byte() {&H83, 2}
                Else
                    answer = New Byte(1 + 2 * count) {}
                    answer(0) = 3
                    answer(1) = CByte(2 * count)
                    For i As Integer = 0 To count - 1
                        Dim value As Integer = 0
                        ' An address that registers.txt does not list reads as 0 instead of giving
                        ' exception 2, so any block of up to 125 registers that stays inside 0 to
                        ' 65535 can be read.
                        registers.TryGetValue(start + i, value)
                        answer(2 + 2 * i) = CByte(value >> 8)
                        answer(3 + 2 * i) = CByte(value And &HFF)
                    Next
                End If
            End If

            ' MBAP: transaction id echoed, protocol 0, length = unit id + PDU, unit id echoed.
            Dim reply As Byte() = New Byte(6 + answer.Length) {}
            reply(0) = mbap(0)
            reply(1) = mbap(1)
            reply(4) = CByte((answer.Length + 1) >> 8)
            reply(5) = CByte((answer.Length + 1) And &HFF)
            reply(6) = mbap(6)
            Array.Copy(answer, 0, reply, 7, answer.Length)
            net.Write(reply, 0, reply.Length)
        Loop
    End Sub

    ' Exactly count bytes, or Nothing when the client closed the connection.
    Private Function ReadExactly(net As Stream, count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim have As Integer = 0
        While have < count
            Dim n As Integer = net.Read(data, have, count - have)
            If n <= 0 Then Return Nothing
            have += n
        End While
        Return data
    End Function

End Module
