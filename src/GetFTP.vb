Imports System.Net


Module GetFTP

    Public fileResource As String = "/api/files/"   'Only used for Eclipse+ DMM2 FTP subfolder.  Eclipse8 has "log" & "setup" at root folder level.
    Public folderResource As String = "/api/folders/"
    Public HTTPFiles As Boolean = False
    Private loadCanceled As Boolean = False     'Associated with frmFTPprogress close button.


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   Set by frmFTPprogress close button.  Used with getFileList and getFilesFTP as stopping point.
    'Inputs:    N/A
    'Returns:   N/A
    '''
    Public Sub cancelLoading()
        ' This is only read between files and between folder listings, so a running transfer
        ' finishes first.
        loadCanceled = True
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This is the primary function.  It calls most other functions in this module and calls startTIMs, and shuts things down if more than 100 files are missing.
    'Inputs:    Inverter IP address, local file location, delete all files existing locally first option, follower log option, log address
    'Returns:   Empty string on success, failure message on failure
    '''
    Public Function getLog(ByVal IP As String, ByVal localPath As String, ByVal clear As Boolean, ByVal follower As Boolean, ByVal inverterID As Integer) As String
        Try
            HTTPFiles = False
            Dim logicalAddress As String = ""   'Figure out which log it is, comparing to the log address stored in the ini file.
            Dim filePrefix As String = ""
            If (inverterID > 0) Then filePrefix = "Inverter " & inverterID & ": "

            frmFTPprogress.Show()
            frmFTPprogress.BringToFront()
            frmFTPprogress.Text = filePrefix & "Connecting . . ."
            ' This lets the progress form repaint and handle its close button, which sets the
            ' cancel flag, before the blocking calls.
            Application.DoEvents()
            ' The Modbus connection is opened only for the first inverter. For later inverters,
            ' the connection state is whatever the earlier calls left.
            If (inverterID = 0) Then
                SetTCPDevice(2000, 20, IP, "502", 1)
                ConnectTCP()
            End If

            If Not device.IsConnected Then  'If modbus device server (inverter server) is not connected, go to FTP and check for files on inverter serer
                ' Parallel logs need Modbus for the first inverter. For later inverters, HTTP is
                ' assumed and the inverter ID stands in as the log address.
                If follower And inverterID = 0 Then    'Only continue if this is the first follower or if the modbus server is connected.
                    frmFTPprogress.Close()
                    Return "Failed to connect to Modbus server at " & IP
                Else
                    HTTPFiles = True
                    logicalAddress = inverterID
                End If

            Else
                'Find out behavior based on the software version.
                Dim software As Long = getSoftwareBase()
                Dim varRev() As Integer = getVarRev()
                Dim var As String = CStr(varRev(0))
                Dim rev As String = CStr(varRev(1))
                ' Single digits are zero-padded for the error message. For example, var 5 and rev
                ' 2 show as "810041-05-02".
                If var.Length = 1 Then var = "0" & var
                If rev.Length = 1 Then rev = "0" & rev
                ' Any software base other than 810041 always uses HTTP and reads its log address
                ' over Modbus.
                If software <> 810041 Then   'The current assignment for the old software base
                    'Log address and HTTP address assignments for old eclipse+ software.  Here only for debugging other devices where the modbus port
                    'is for some reason available on old software.
                    HTTPFiles = True
                    logicalAddress = getLogicalAddress()
                    ' The stored log address is overwritten only for the main log, only when the
                    ' inverter reports a nonzero address, and only when it differs from the stored
                    ' one.
                    If CDbl(logicalAddress) > 0 AndAlso follower = False AndAlso CDbl(logicalAddress) <> Integer.Parse(getLogAddress()) Then
                        'This means we don't need to erase the preexisting log address if it is zero.
                        setLogAddress(logicalAddress)
                    ElseIf CDbl(logicalAddress) > 0 And follower = True Then
                        ' For a follower, the progress title shows the address reported by the
                        ' inverter instead of the requested ID.
                        filePrefix = "Inverter " & logicalAddress & ": "
                    End If
                ElseIf CDbl(var) >= 5 And CDbl(rev) >= 0 Then       'This needs to be modified if an old software base that supports the log address is discovered.  Should be no problem to do this.
                    'Log address and HTTP address assignments for new (82/83/87.xx-5.xx) software.
                    logicalAddress = getLogicalAddress()
                    If CDbl(logicalAddress) > 0 AndAlso follower = False AndAlso CDbl(logicalAddress) <> Integer.Parse(getLogAddress()) Then
                        'This means we don't need to erase the preexisting log address if it is zero.
                        setLogAddress(logicalAddress)
                    ElseIf CDbl(logicalAddress) > 0 And follower = True Then
                        filePrefix = "Inverter " & logicalAddress & ": "
                    End If
                    ' On this base, revision 3 and later use HTTP, and earlier revisions use FTP.
                    If CDbl(rev) >= 3 Then      'Experimental
                        HTTPFiles = True
                    Else
                        HTTPFiles = False
                    End If
                Else
                    HTTPFiles = False       'This could represent an older software-base roll back or third-party software.  Returning false would deny any follower log support.
                    ' Here, parallel logs are refused before anything is listed, and the Modbus
                    ' connection is closed first.
                    If follower Then
                        frmFTPprogress.Close()
                        DisconnectTCP()
                        Return "Software 810041-" & var & "-" & rev & " does not support parallel event logs"     'Error message.  Do not parse, exit right here!
                    End If
                End If
                ' Modbus is needed only for version detection, so the connection is closed before
                ' any file transfer starts.
                DisconnectTCP()
            End If

            If Not follower Then            'If this is a single-log (didn't start with follower logs), then place the files in the "log" folder and save the current IP.
                localPath = localPath & "\log"
            Else                            'If this is multi-log, then prepare the follower folder (using log address) for the files.
                localPath = getFollowerLocation(logicalAddress)
            End If

            'If clear is set to true, then empty the corresponding local storage location.
            If clear AndAlso System.IO.Directory.Exists(localPath) Then
                ' AllDialogs lets the user see, and cancel, the delete. A cancel throws, which
                ' ends in "Unknown Error".
                My.Computer.FileSystem.DeleteDirectory(localPath, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
                ' The folder is recreated empty for FTP. The HTTP listing creates it itself and,
                ' finding it new, takes every file, idx and bin files included.
                If Not HTTPFiles Then System.IO.Directory.CreateDirectory(localPath)
            End If


            'Get the file list and put all filenames into a string array.
            Dim success As Boolean = False
            Dim sizeTotal As Integer = 0
            Dim fileListStack As New Stack()        'This should be implemented for all files to download, not all files!
            ' This sentinel stays at the bottom of the stack. If Peek still returns Nothing after
            ' listing, no file needs downloading.
            fileListStack.Push(Nothing)

            'New HTTP directory file listing method.
            If HTTPFiles Then
                success = getFileListHTTP(localPath, "http://" & IP & "/api/folders/log", "", fileListStack)
            Else
                success = getFileList(localPath, "ftp://" & IP & "/log", "", fileListStack)
            End If
            If Not success Then
                frmFTPprogress.Close()
                Return "Failed to connect"
            ElseIf fileListStack.Peek Is Nothing Then
                frmFTPprogress.Close()
                Return "All files up to date"
            End If

            If Not follower Then
                ' Only the main log's address is saved. Follower downloads leave the saved IP
                ' unchanged.
                saveIP(IP)          'This saves the IP address of the inverter so it will automatically be populated at start.
            Else
                'Multiple loops through a stack make it necessary to sort the files in the order they are meant to be read (latest first).
            End If

            frmFTPprogress.Text = filePrefix & "Loading Files . . ."
            Application.DoEvents()
            'Download the files from the inverter into the file folder.
            Dim total As Integer = 0                        'Counts the number of files copied
            Dim processed As Integer = 0                    'Counts the number of files processed, whether they were copied or not
            Dim size As Integer = 0                         'Tracks the progress of file transfer based on file size.
            Dim processStack As New Stack()                 'Copies the file list stack to a new stack.
            ' This Nothing sentinel ends the download loops in getFilesFTP and getFilesHTTP.
            ' Stack.Peek on an empty stack throws, so the loops need it.
            processStack.Push(Nothing)
            ' Popping the listing stack into a second stack reverses it, so files are downloaded
            ' in the order the listing found them. Each pass also adds the file to the count and
            ' the byte total used for the progress bar.
            While (fileListStack.Peek IsNot Nothing)        'Sort the files in the proper order
                Dim singleFile As FileInfo = fileListStack.Pop
                processStack.Push(singleFile)
                total = total + 1
                sizeTotal = sizeTotal + singleFile.size
            End While

            'Set the maximum value for the progress bar and start transferring files.
            If total > 0 Then
                ' Maximum is set from the sum of listed sizes. Each finished file then adds its
                ' size to the bar's value.
                frmFTPprogress.ProgressBar1.Maximum = sizeTotal     'This determines the max value in the progress bar display
            End If

            'Run either the HTTP or FTP method for getting files
            If HTTPFiles Then
                processed = getFilesHTTP(localPath, "http://" & IP & "/api/files/log", processStack, total, sizeTotal, filePrefix)
            Else
                processed = getFilesFTP(localPath, "ftp://" & IP & "/log", processStack, total, sizeTotal, filePrefix)
            End If

            'Close the FTP progress if all done
            If processed < total Then
                Dim missingFilesCount As Integer = total - processed
                frmFTPprogress.Close()
                Return processed & " files succeeded, " & missingFilesCount & " files not copied"
            End If

            frmFTPprogress.Close()      'Need to close the FTP progress here
            ' An empty string is the only success result. Every other return is a message for the
            ' user.
            Return ""
        Catch ex As Exception
            frmFTPprogress.Close()      'Need to close the FTP progress here
            Return "Unknown Error"
        End Try
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   Old method of getting files from the inverter.  This method is maintained here for edge cases where the inverter supports ftp but not HTTP.
    'Inputs:    Local file path, ftp file URI, last file option
    ''''''''''''''''''''''
    Public Sub getFile(ByVal localfile As String, ByVal URI As String, ByVal lastFile As Boolean)
        Dim request As FtpWebRequest = WebRequest.Create(URI)
        request.Credentials = New NetworkCredential("anonymous", "pwd") 'Sets the username and password to access the inverter via ftp
        ' After 5 s without an answer, GetResponse throws. The caller counts the file as not
        ' copied.
        request.Timeout = 5000                                          'Used to detect disconnected ethernet
        request.KeepAlive = Not lastFile                                'If we know this is the last file in the download, don't keep the connection alive for another file
        request.UseBinary = True                                        'We always use binary in this module
        request.UsePassive = True                                       'Used to avoid firewall issues.
        request.ServicePoint.ConnectionLimit = 1                        'There can be only one connection at once.
        request.Method = WebRequestMethods.Ftp.DownloadFile             'We are downloading a file, not deleting or any other ftp operation.

        Using response As FtpWebResponse = request.GetResponse()
            Using st As IO.Stream = response.GetResponseStream()
                ' FileMode.Create overwrites an existing local file, which is needed when a file
                ' with a changed size is fetched again.
                Using fs As New System.IO.FileStream(localfile, IO.FileMode.Create)
                    Dim buffer(2047) As Byte
                    Dim bytesRead As Integer = 0
                    Do
                        ' Read returns 0 only at the end of the stream. Each pass writes exactly
                        ' the bytes read, so the final partial block is not padded.
                        bytesRead = st.Read(buffer, 0, buffer.Length)
                        fs.Write(buffer, 0, bytesRead)
                    Loop Until bytesRead = 0
                    st.Close()
                    fs.Flush()
                    fs.Close()
                End Using
                st.Close()
            End Using
            response.Close()
            request.Abort()
        End Using
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This function is used to initiate and oversee file transfer using ftp.
    'Input:     Local path to list files in, ftp path to list files in, stack of files to be listed
    'Returns:   Number of files copied.
    '''
    Public Function getFilesFTP(ByVal localPath As String, ByVal ftpPath As String, ByVal fileStack As Stack, ByVal count As Integer,
                                ByVal size As Integer, ByVal textPrefix As String) As Integer
        'Download the files from the inverter into the file folder.
        Dim total As Integer = 0                                    'Counts the number of files copied
        Dim sizeSoFar As Integer = 0                                'Tracks the progress of file transfer based on file size.
        'Handle any unexpected errors.
        Try
            ' Cancellation is checked only between files, so a file already being transferred
            ' always completes.
            While fileStack.Peek IsNot Nothing AndAlso Not loadCanceled
                Dim currentFile As FileInfo = fileStack.Pop
                ' Names start with the separator from the listing. Substring(1) drops it for
                ' display.
                frmFTPprogress.Text = textPrefix & "Loading...  " & currentFile.name.Substring(1)
                Application.DoEvents()
                ' The last file is known from the sentinel. getFile then turns off KeepAlive so
                ' the connection is not held open afterward.
                Dim lastFile As Boolean = fileStack.Peek Is Nothing
                getFile(localPath & currentFile.name, ftpPath & currentFile.name, lastFile)      'Get one file
                total = total + 1                                   'This is used to determine when a file transfer has failed.
                sizeSoFar = sizeSoFar + currentFile.size            'This is used to display progress
                ' ProgressBar.Value throws if set above Maximum. Maximum was set from the same
                ' listed sizes, so this guard only matters if the totals disagree.
                If (sizeSoFar <= size) Then
                    frmFTPprogress.ProgressBar1.Value = sizeSoFar
                End If

            End While

            'Return the total number of files copied
            Return total
        Catch ex As Exception
            ' On any error, the count of files finished so far is returned. getLog turns the
            ' shortfall into its "files not copied" message.
            Return total
        End Try
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This function is used to initiate and oversee file transfer using an http protocol.
    'Input:     Local path to list files in, http path to list files in, stack of files to be listed
    'Returns:   Number of files copied.
    '''
    Public Function getFilesHTTP(ByVal localPath As String, ByVal httpPath As String, ByVal fileStack As Stack, ByVal count As Integer,
                                ByVal size As Integer, ByVal textPrefix As String) As Integer
        Dim webClient As System.Net.WebClient
        'Download the files from the inverter into the file folder.
        Dim total As Integer = 0                                    'Counts the number of files copied
        Dim sizeSoFar As Integer = 0                                'Tracks the progress of file transfer based on file size.
        Try
            webClient = New System.Net.WebClient()
            While fileStack.Peek IsNot Nothing AndAlso Not loadCanceled
                Dim currentFile As FileInfo = fileStack.Pop
                frmFTPprogress.Text = textPrefix & "Loading...  " & currentFile.name.Substring(1)
                Application.DoEvents()

                'This part is new.  Currently the only 2 file types that are not edd.
                Dim ext As String = fileExtension(currentFile.name)
                ' Only idx and bin files are fetched as raw bytes. Everything else goes through
                ' the text path below.
                If ext.Equals("idx") OrElse ext.Equals("bin") Then
                    Try
                        webClient.DownloadFile(httpPath & currentFile.name, localPath & currentFile.name)
                    Catch ew As WebException
                        ' A 503 response is retried exactly once after 1 s. A second failure is
                        ' not caught here and ends the whole loop through the outer Catch.
                        If (ew.Message.ToString.Contains("503")) Then
                            System.Threading.Thread.Sleep(1000)
                            webClient.DownloadFile(httpPath & currentFile.name, localPath & currentFile.name)
                        Else
                            Throw ew
                        End If
                    End Try
                Else
                    'Here is where the file should be translated.
                    Dim request As System.Net.HttpWebRequest
                    Dim response As System.Net.HttpWebResponse = Nothing
                    Dim reader As System.IO.StreamReader
                    request = DirectCast(System.Net.WebRequest.Create(httpPath & currentFile.name), System.Net.HttpWebRequest)
                    request.Timeout = 5000
                    request.ReadWriteTimeout = 2000

                    'The method call wrapper catches timeout exception from the download file method.
                    Try
                        response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
                    Catch we As WebException
                        ' A 503 response gets one retry after 1 s, using a new request object. Any
                        ' other WebException, or a second failure, ends the loop.
                        If (we.Message.ToString.Contains("503")) Then
                            System.Threading.Thread.Sleep(1000)
                            request = DirectCast(System.Net.WebRequest.Create(httpPath & currentFile.name), System.Net.HttpWebRequest)
                            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
                        Else
                            Throw we
                        End If
                    End Try

                    ' The response is decoded as text, with byte-order-mark detection, and
                    ' rewritten by File.WriteAllText in its default UTF-8. Files on this path are
                    ' treated as text, not copied byte for byte.
                    reader = New System.IO.StreamReader(response.GetResponseStream, True)
                    Dim responseFromServer As String = reader.ReadToEnd()
                    response.Close()
                    System.IO.File.WriteAllText(localPath & currentFile.name, responseFromServer)
                End If

                'Update the count and file size totals.
                total = total + 1                                   'This is used to determine when a file transfer has failed.
                sizeSoFar = sizeSoFar + currentFile.size            'This is used to display progress
                ' ProgressBar.Value throws if set above Maximum, so only sums within the total are
                ' shown.
                If (sizeSoFar <= size) Then
                    frmFTPprogress.ProgressBar1.Value = sizeSoFar
                End If

            End While

            'Return the total number of files copied
            Return total
        Catch ex As Exception
            ' On any error, the count of files finished so far is returned. getLog compares it
            ' with the listed total and reports how many were not copied.
            Return total
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This function is used to recursively list the files on the inverter that meet the update requirements (can be defined in the needsUpdate funciton).
    'Input:     Local directory (where files will download to), remote download directory (should include ftp:// before the IP address), Directory under the starting folder, stack to hold the filenames
    'Returns:   True on success, False on failure
    '''
    Public Function getFileList(ByVal localDirectory As String, ByVal ftpDirectory As String, ByVal subFolder As String, ByRef stack As Stack) As Boolean
        ' This is cleared on every call, recursive calls included, so an earlier cancel does not
        ' block a new listing.
        loadCanceled = False        'Sets this to false each time a new file list is prepared.
        'Handle any unexpected errors with a return of false.
        Try

            Dim scanFile As FileInfo
            Dim scanStack As Stack  'Used to recursively scan through each folder.
            Dim fileLine As String  'Used for a single line from the ftp server, containing the file name and file size if a file, or <DIR> if a folder.
            Dim itemName As String  'The file or folder name on this line.
            Dim newSub As String    'If this line is a folder, this is the subfolder we are scanning.

            'Connect to the inverter file area.
            Dim request As FtpWebRequest = WebRequest.Create(ftpDirectory & subFolder)
            request.Method = WebRequestMethods.Ftp.ListDirectoryDetails                     'Make sure it contains a list of directories and subdirectories.  No need to retreive actual files.
            request.Credentials = New NetworkCredential("anonymous", "pwd")                 'Sets the username and password to access the inverter via ftp
            request.Timeout = 10000                                                         'Used to detect disconnected ethernet
            request.KeepAlive = False                                                       'Tell the server not to leave an available port open after this function is complete.
            request.UseBinary = True                                                        'Not really needed for directory listing, but might be used in the future so left as a placeholder.
            request.UsePassive = True                                                       'Used to avoid firewall issues.
            request.ServicePoint.ConnectionLimit = 1                                        'There can be only one connection at once.
            'This response will include all of the files currently on the inverter.
            Dim response As FtpWebResponse = request.GetResponse()
            'This stream contains the response information
            Dim responseStream As System.IO.Stream = response.GetResponseStream()
            Dim fileList As System.IO.StreamReader = New System.IO.StreamReader(responseStream)
            scanStack = New Stack()     'This holds all folders still to be scanned for more files. ' and subfolders.
            scanStack.Push(Nothing)     'This is an indicator that the initial scan has been done and we can stop scanning.

            'Populate the file stack with all update-able files in the folder.
            While (Not fileList.EndOfStream) And (Not loadCanceled)
                fileLine = fileList.ReadLine
                ' The name is built with "\" and starts with it, so it appends directly to both
                ' the local path and the FTP URL.
                scanFile = New FileInfo(subFolder & "\" & lineName(fileLine), Integer.Parse(lineSize(fileLine)))
                itemName = lineName(fileLine)
                'copy all files in the log folder that have a different name or a different size from the inverter (rules defined in lineType and lineName).
                If Not (itemName.Equals("..") Or itemName.Equals(".")) AndAlso isInsideFolder(localDirectory, localDirectory & subFolder & "\" & itemName) Then
                    If Not lineType(fileLine) Then      'If this is a folder, add the folder name to the subFolder path and push it onto the foldet stack
                        newSub = "\" & itemName
                        ' The local folder is created before the recursive scan, so downloads into
                        ' it cannot fail for a missing directory.
                        My.Computer.FileSystem.CreateDirectory(localDirectory & subFolder & newSub)
                        scanStack.Push(newSub)     'These are added to a stack in order to scan all directories.
                    Else                                'If this is a file, check if it needs to be updated.  If yes add it to the file update stack.
                        If (needsUpdate(localDirectory & subFolder, ftpDirectory & subFolder, fileLine)) Then
                            stack.Push(scanFile)        'add the file to the copy stack.  At this point they are sorted by directory in alphabetical order.
                        End If
                    End If
                End If
            End While
            ' The single listing connection is closed before any subfolder is scanned, because
            ' ConnectionLimit is 1.
            response.Close()  'Exit this response.  We only can capture the above information one time per connection.

            'Recursively scan all of the folders added to the folder stack.
            Dim subStart As String
            ' Subfolders are scanned only after the current listing is fully read. They come off
            ' the stack in reverse order of discovery.
            While (scanStack.Peek IsNot Nothing) And (Not loadCanceled)
                subStart = CStr(scanStack.Pop)
                If Not getFileList(localDirectory, ftpDirectory, subFolder & subStart, stack) Then Return False    'This will go through each folder recursively.
            End While
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This function is used to recursively list the files on the inverter that meet the update requirements (can be defined in the needsUpdate funciton).
    'Input:     Local directory (where files will download to), remote download directory (should include http:// before the IP address), Directory under the starting folder, stack to hold the filenames
    'Returns:   True on success, False on failure
    '''
    Public Function getFileListHTTP(ByVal localDirectory As String, ByVal httpPath As String, ByVal subFolder As String, ByRef stack As Stack) As Boolean
        loadCanceled = False        'Sets this to false each time a new file list is prepared.
        'Handle any unexpected errors with a return of false.
        'If the subdirectory path does not exist, then set the "download all" condition to true.
        Dim downloadAll As Boolean = False
        ' A folder that does not exist yet means nothing is local, so every listed file is taken
        ' without comparison.
        If Not System.IO.Directory.Exists(localDirectory & subFolder) Then
            System.IO.Directory.CreateDirectory(localDirectory & subFolder)
            downloadAll = True
        End If

        Try
            'Connect to the inverter file area.
            Dim request As System.Net.HttpWebRequest
            Dim response As System.Net.HttpWebResponse
            Dim reader As System.IO.StreamReader

            request = DirectCast(System.Net.WebRequest.Create(httpPath & subFolder), System.Net.HttpWebRequest)
            ' The listing must answer within 1 s. A timeout lands in the Catch and the function
            ' returns False.
            request.Timeout = 1000
            request.ReadWriteTimeout = 1000

            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            reader = New System.IO.StreamReader(response.GetResponseStream, True)
            Dim responseFromServer As String = reader.ReadToEnd()
            response.Close()
            Dim xml As New System.Xml.XmlDocument
            xml.InnerXml = responseFromServer

            ' Entries with Dir=0 are files and Dir=1 are folders. An entry missing Name or Size
            ' throws and makes this listing return False.
            For Each xn As System.Xml.XmlNode In xml.SelectNodes("//Entry[Dir=0]")
                Dim linksub As String = subFolder & "/" & xn("Name").InnerText
                ' When the local folder was just created, downloadAll bypasses needsUpdateHTTP.
                ' Only then are idx and bin files listed. When the folder already exists, they are
                ' always filtered out.
                If isInsideFolder(localDirectory, localDirectory & linksub) AndAlso (downloadAll OrElse needsUpdateHTTP(localDirectory & subFolder, xn)) Then
                    Dim linksize As Integer = Integer.Parse(xn("Size").InnerText)
                    stack.Push(New FileInfo(linksub, linksize))
                End If
            Next

            For Each xn2 As System.Xml.XmlNode In xml.SelectNodes("//Entry[Dir=1]")
                Dim dirName As String = xn2("Name").InnerText
                If Not (dirName = "." Or dirName = "..") AndAlso isInsideFolder(localDirectory, localDirectory & subFolder & "/" & dirName) Then
                    ' Subfolder paths are built with "/". The name therefore starts with a
                    ' separator, and it is appended directly to both the URL and the local path.
                    ' A subfolder that cannot be listed fails the whole listing.
                    If Not getFileListHTTP(localDirectory, httpPath, subFolder & "/" & dirName, stack) Then Return False
                End If
            Next

        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This is a helper function.  It returns False if the line is a directory.
    '           Since we are actually testing the absolute value of False instead of Not True or Not False in the logic construct, it is easy to confuse their logic.
    '           Be very careful here.
    'Input:     Line from ftp (string)
    'Returns:   True if this is a file line
    ''''
    Private Function lineType(ByVal line As String) As Boolean
        ' A directory line starts with "d" in a Unix-style listing. Every other line, including
        ' links, counts as a file.
        If Left(line, 1).Equals("d") Then   'Used for Eclipse mainline software
            Return False
        Else
            Return True
        End If
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This is a helper function.  It returns the file name as a string from the line returned from the ftp listing.
    'Input:     Line from ftp (string)
    'Returns:   File or directory name from the ftp line
    ''''
    Private Function lineName(ByVal line As String) As String
        Dim words() As String
        Dim filename As String
        words = System.Text.RegularExpressions.Regex.Split(line, "[\s]+")
        filename = ""
        ' A Unix-style listing line has eight fields before the name: permissions, links, owner,
        ' group, size and three date/time fields. Fields from index 8 onward are rejoined with
        ' single spaces. For example, "my file.edd" keeps its space, but runs of spaces inside a
        ' name collapse to one.
        For i As Integer = 8 To words.Length - 1    'Just in case the filename has a space in it, take each space-deliniated field after the 8th as part of the filename.
            If i > 8 Then
                filename = filename & " "
            End If
            filename = filename & words(i)
        Next
        Return filename
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This is a helper function.  It returns the file size as a string from the line returned from the ftp listing.
    'Input:     Line from ftp (string)
    'Returns:   File size from the ftp line
    ''''
    Private Function lineSize(ByVal line As String) As String
        ' The size is read from fixed columns 29 to 40 of the listing line. Integer.Parse accepts
        ' the surrounding padding. A line shorter than 41 characters throws, and the caller's
        ' Catch makes the whole listing return False.
        Return line.Substring(29, 12)
    End Function

    Private Function isInsideFolder(ByVal baseFolder As String, ByVal target As String) As Boolean
        Try
            ' An empty base folder is treated as the root of the current drive.
            Dim basePath As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), "\", baseFolder)).TrimEnd("\"c, "/"c)
            Dim fullPath As String = System.IO.Path.GetFullPath(target).TrimEnd("\"c, "/"c)
            ' The separator is appended before StartsWith so that a sibling such as "...\log2"
            ' does not match a base of "...\log". Listed names containing ".." segments resolve
            ' outside the base and are skipped.
            Return fullPath.Equals(basePath, StringComparison.OrdinalIgnoreCase) OrElse
                fullPath.StartsWith(basePath & System.IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' A path GetFullPath cannot resolve, such as one with invalid characters, returns
            ' False, so that entry is skipped rather than aborting the listing.
            Return False
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   This determines if the file needs to be updated and if it should be added to the list of files to update.
    'Input:     Line from ftp (string), filename to compare (String)
    'Returns:   True if the file needs to be added to the file list (i.e. the file is new), false if it should not be listed
    ''''
    Private Function needsUpdate(ByVal local As String, ByVal FTP As String, ByVal fileLine As String) As Boolean
        'If it is not a file or it is an idx file, return false.
        'If its a match and its the right size, return false.
        Dim ext As String = fileExtension(lineName(fileLine))
        ' FTP never downloads idx or bin files. Only the HTTP path can fetch them.
        If (ext.Equals("bin") OrElse ext.Equals("idx")) Then Return False       'Don't add these files to the stack of files to be pushed, as they are not EDD files.
        If (My.Computer.FileSystem.FileExists(local & "\" & lineName(fileLine))) Then
            Dim localFile As System.IO.FileInfo
            localFile = My.Computer.FileSystem.GetFileInfo(local & "\" & lineName(fileLine))
            ' Only length is compared. A changed file with the same size is not downloaded again.
            If (localFile.Length = CDbl(lineSize(fileLine))) Then Return False
            Return True 'Yes, we need to update this file!
        Else
            Return True  'This needs to be added to the list of files to update.
        End If

    End Function

    Private Function needsUpdateHTTP(ByVal localPath As String, ByVal fileNode As System.Xml.XmlNode) As Boolean
        Try
            Dim fileName As String = fileNode("Name").InnerText
            Dim fileSize As String = fileNode("Size").InnerText

            'Never include these non-EDD file types
            If (fileExtension(fileName).Equals("bin") OrElse fileExtension(fileName).Equals("idx")) Then
                'Don't need to update or add to list of files to copy!
                Return False
            Else
                'Perform the local file info check for EDD type files.
                If (Not My.Computer.FileSystem.FileExists(localPath & "\" & fileName)) Then
                    'Add this to the list of files to update!
                    Return True
                Else
                    Dim localFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(localPath & "\" & fileName)
                    If (localFile.Length = CDbl(fileSize)) Then
                        'The files are a match and the file doesn't need to be updated!
                        Return False
                    Else
                        'Add this file to list of files to update!
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            'Not sure of the cause of this error.  Attempt to download the file anyways.
            Return True
        End Try
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Purpose:   Checks IP format
    'Inputs:    IP as string
    'Returns:   True if IP number is correct
    ''''''''''''
    Public Function CheckIP(ByVal IP As String) As Boolean
        Dim IParray() As String
        IParray = Split(IP, ".")
        If IParray.Length = 4 Then
            For counter As Integer = 0 To 3
                ' Each of the four parts must be 1 to 3 digits, from 0 to 255.
                If IParray(counter).Length > 3 Or IParray(counter).Length < 1 Then
                    Return False
                End If
                If Not IParray(counter).All(AddressOf Char.IsDigit) OrElse CInt(IParray(counter)) > 255 Then
                    Return False
                End If
            Next
        Else
            Return False
        End If
        Return True
    End Function

    ''''''''''''''''''''''''''''''''''''''''
    'Purpose:   Get the file extension from a file path
    'Inputs:    file path (string)
    'Returns:   Extension
    ''''''
    Public Function fileExtension(ByVal path As String) As String
        ' The extension is the text after the last dot. For example, "a.b.edd" gives "edd", and a
        ' name with no dot gives "". Callers compare it case-sensitively, so "IDX" is not treated
        ' as "idx".
        Dim parts As String() = path.Split(New Char() {"."c})
        If (parts.Length < 2) Then
            Return ""
        End If
        Return parts(parts.Length - 1)
    End Function

End Module
