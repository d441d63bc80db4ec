' Reads record data for an event log and keeps the project's settings.xml in step with the form's
' highlight lists. Each record's data is looked up first in an XML .dat file that covers a block
' of records, then in loose per-record files. Two module-level XmlDocuments each cache one .dat
' file, one for the local log and one for the follower log read last, and the path and status
' fields say which file each holds. clearFiles must run before any lookup so each cache has its
' <root> element and dataFolder is set, and loadSettings must run before any settings call. The
' module also exports text and event lists through a save dialog and zips the project folder.
Imports System.Xml
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Compression

Module Module_files
    ''' <summary>
    ''' Cache for the local log's current .dat file. Its records sit as children of the single
    ''' &lt;root&gt; element.
    ''' </summary>
    Dim dataXML As New XmlDocument
    ''' <summary>
    ''' Cache for the follower .dat file loaded last. Only one follower file is held at a time, so
    ''' switching follower or record block reloads it.
    ''' </summary>
    Dim followerXML As New XmlDocument
    ''' <summary>
    ''' Path of the .dat file last loaded into dataXML. It is compared by plain string equality, so
    ''' the same file reached through a differently written path is read again.
    ''' </summary>
    Dim dataXmlPath As String = ""
    Dim followerXMLPath As String = ""
    Public externalFolder As String = "X:\_MV Drive\VFD Log Files\---- Do __NOT__ modify files ----"
    ''' <summary>
    ''' Base folder for loose per-record files. It is set only by clearFiles from
    ''' TagVariables.LogFolder.
    ''' </summary>
    Public dataFolder As String = ""

    ''' <summary>
    ''' Unknown means no load has been tried since clearFiles. Missing means the last load failed or
    ''' the file was absent. Available means the cache holds the file named by the matching path
    ''' field.
    ''' </summary>
    Public Enum xmlStatus
        Available
        Missing
        Unknown
    End Enum
    Public dataXmlStatus As xmlStatus = xmlStatus.Unknown
    Public followerXmlStatus As xmlStatus = xmlStatus.Unknown

    ''' <summary>
    ''' Resets both caches. The empty paths never equal a built .dat path, so the next lookup always
    ''' loads from disk.
    ''' </summary>
    Public Sub clearFiles()
        dataFolder = TagVariables.LogFolder & "data\"
        dataXML = New XmlDocument
        followerXML = New XmlDocument
        dataXmlPath = ""
        followerXMLPath = ""
        dataXmlStatus = xmlStatus.Unknown
        followerXmlStatus = xmlStatus.Unknown
        ' fillXml and the lookups use FirstChild as the record container. Without this <root>
        ' element, FirstChild would be Nothing and the first load would fail.
        dataXML.InnerXml = "<root>" & Environment.NewLine & "</root>"
        followerXML.InnerXml = "<root>" & Environment.NewLine & "</root>"
    End Sub

    ''' <summary>
    ''' Loads sourceFile into the chosen cache and returns True on success. The path and the Missing
    ''' status are recorded before reading. After a failed load, callers that compare paths
    ''' therefore skip the XML and do not reread the same file on every call.
    ''' </summary>
    Public Function fillXml(sourceFile As String, Optional follower As Boolean = False) As Boolean
        Dim xmlToModify As XmlDocument = dataXML
        If follower = True Then
            xmlToModify = followerXML
            followerXMLPath = sourceFile
            followerXmlStatus = xmlStatus.Missing
        Else
            dataXmlPath = sourceFile
            dataXmlStatus = xmlStatus.Missing
        End If
        ' The file is parsed as the inner XML of <root>, so a .dat file may be a bare sequence of
        ' <record> elements without its own root element.
        Dim newNode = xmlToModify.FirstChild
        Try
            If My.Computer.FileSystem.FileExists(sourceFile) Then
                newNode.InnerXml = My.Computer.FileSystem.ReadAllText(sourceFile)
                ' Rebuilds the document from the root's markup so the document holds exactly one
                ' <root> with the loaded records.
                xmlToModify.InnerXml = newNode.OuterXml
                If follower = True Then
                    followerXmlStatus = xmlStatus.Available
                Else
                    dataXmlStatus = xmlStatus.Available
                End If
                Return True
            Else
                ' If the file does not exist, the status stays Missing. The earlier records remain
                ' in the document but are skipped, because the lookups check the status first.
                Return False
            End If
        Catch ex As Exception
            Try
                Dim strContent As String = My.Computer.FileSystem.ReadAllText(sourceFile)
                strContent = fixXml(strContent, "record")
                newNode.InnerXml = strContent
                xmlToModify.InnerXml = newNode.OuterXml
                If follower = True Then
                    followerXmlStatus = xmlStatus.Available
                Else
                    dataXmlStatus = xmlStatus.Available
                End If
                Return True
            Catch ex2 As Exception
                ' Both attempts failed, so the status stays Missing and the caller falls back to
                ' loose files.
                Return False
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the content of element data&lt;dataNum&gt; for recordNum, or "" if nothing is found.
    ''' The local .dat cache is tried first. Then the loose file "&lt;hex&gt;_&lt;type&gt;" is tried
    ''' in dataFolder, and then in the block's subfolder.
    ''' </summary>
    Public Function getDataText(recordNum As Int32, dataNum As String, type As String) As String      'Gets the requested data as a string
        Dim result As String = ""
        Dim dataFile As String = ""
        Dim contentNode As XmlNode
        ' The .dat name is the block start from getHexRange. Record 0x1234 maps to
        ' data\00001000.dat.
        dataFile = TagVariables.LogFolder & "data\" & getHexRange(recordNum) & ".dat"
        ' The cache is reloaded only when the record falls in a different block from the one
        ' already loaded.
        If Not dataFile.Equals(dataXmlPath) Then
            fillXml(dataFile)
        End If
        If dataXmlStatus = xmlStatus.Available Then
            Dim node = dataXML.FirstChild
            ' The number element is compared as text, so it must match the 8-digit upper-case form
            ' from getHexString exactly, for example '00001234'.
            contentNode = node.SelectSingleNode("//record[number='" & getHexString(recordNum) & "']/data" & dataNum & "/content")
            If Not contentNode Is Nothing Then
                result = contentNode.InnerText
                Return result
            End If
        End If

        ' Loose-file fallback. Record 0x1234 with type "x" is looked for as 00001234_x, then as
        ' 00001000\00001234_x.
        Dim filePath As String = dataFolder & getHexString(recordNum) & "_" & type
        Try
            If File.Exists(filePath) Then
                result = My.Computer.FileSystem.ReadAllText(filePath)
            Else
                filePath = dataFolder & getHexRange(recordNum) & "\" & getHexString(recordNum) & "_" & type
                If File.Exists(filePath) Then
                    result = My.Computer.FileSystem.ReadAllText(filePath)
                Else
                End If
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reports whether any source holds data&lt;dataNum&gt; for a record. recordNum arrives as hex
    ''' text, which is parsed only to find the block. The text itself goes into the XPath, so it
    ''' must be in the same 8-digit form as the XML number element. An address above 0 selects that
    ''' follower's folder and cache. Otherwise the local log is used.
    ''' </summary>
    Public Function checkDataPresent(recordNum As String, dataNum As String, name As String, address As Integer) As Boolean
        Dim locationFolder As String = ""
        Dim dataFile As String
        Dim contentNode As XmlNode
        Dim node As XmlNode
        Dim currXmlPath As String
        Dim currXmlStatus As xmlStatus
        If address > 0 Then         'folder and xml checks
            locationFolder = getFollowerLocation(address) & "\"
            currXmlPath = followerXMLPath
            currXmlStatus = followerXmlStatus
        Else
            locationFolder = TagVariables.LogFolder
            currXmlPath = dataXmlPath
            currXmlStatus = dataXmlStatus
        End If
        dataFile = locationFolder & "data\" & getHexRange(Convert.ToInt32(recordNum, 16)) & ".dat"
        ' If this .dat file is already cached, its status decides whether it is searched. A cached
        ' Missing file is not reread.
        If dataFile.Equals(currXmlPath) Then
            If currXmlStatus = xmlStatus.Available Then
                If address > 0 Then
                    node = followerXML.FirstChild
                Else : node = dataXML.FirstChild
                End If
                contentNode = node.SelectSingleNode("//record[number='" & recordNum & "']/data" & dataNum & "/content")
                If contentNode Is Nothing Then
                Else
                    Return True
                End If
            End If
        Else
            ' A different block is needed, so the cache is reloaded. The second argument selects
            ' the follower cache when an address is given.
            If fillXml(dataFile, address > 0) Then
                If address > 0 Then
                    node = followerXML.FirstChild
                Else : node = dataXML.FirstChild
                End If
                contentNode = node.SelectSingleNode("//record[number='" & recordNum & "']/data" & dataNum & "/content")
                If contentNode Is Nothing Then
                Else
                    Return True
                End If
            End If
        End If

        ' Neither .dat source had the element, so the loose files are checked. They are looked for
        ' first flat in the data folder, then in the block subfolder.
        If address = 0 Then
            Dim filePath As String = dataFolder & recordNum & "_" & name
            If File.Exists(filePath) Then
                Return True
            End If
            filePath = dataFolder & getHexRange(Convert.ToInt32(recordNum, 16)) & "\" & recordNum & "_" & name
            If File.Exists(filePath) Then
                Return True
            End If
        Else
            Dim filePath As String = getFollowerLocation(address) & "\data\" & recordNum & "_" & name
            If File.Exists(filePath) Then
                Return True
            End If
            filePath = getFollowerLocation(address) & "\data\" & getHexRange(Convert.ToInt32(recordNum, 16)) & "\" & recordNum & "_" & name
            If File.Exists(filePath) Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Keeps only complete nodeName elements from source. Example:
    ''' "&lt;record&gt;a&lt;/record&gt;&lt;record&gt;b" splits into "", "a&lt;/record&gt;" and "b".
    ''' Only the middle piece has a closing tag, so the result is "&lt;record&gt;a&lt;/record&gt;".
    ''' Text before the first opening tag and a trailing unfinished record are dropped.
    ''' </summary>
    Private Function fixXml(source As String, nodeName As String) As String
        Dim start As String = "<" & nodeName & ">"
        Dim finish As String = "</" & nodeName & ">"
        Dim result As String = ""
        ' The opening tag is used as a regular expression pattern, and each piece after a split
        ' has lost its opening tag, which is added back below.
        Dim split() = Text.RegularExpressions.Regex.Split(source, start)
        For Each part As String In split
            If part.Contains(finish) Then
                result = result & start & part
            Else
            End If
        Next
        Return result
    End Function

    Public settingsPath As String = ""
    Dim settingsXml As New XmlDocument
    ''' <summary>
    ''' Writes a new settings file at settingsPath and overwrites any file already there. The file
    ''' has the given type and empty last, logAddress and highlight elements.
    ''' </summary>
    Public Sub createSettings(type As String)
        Dim writer As New XmlTextWriter(settingsPath, System.Text.Encoding.UTF8)
        writer.WriteStartDocument(True)
        writer.WriteStartElement("settings")
        writer.WriteStartElement("type")
        writer.WriteString(type)
        writer.WriteEndElement()
        writer.WriteStartElement("last")
        writer.WriteEndElement()
        writer.WriteStartElement("logAddress")
        writer.WriteEndElement()
        writer.WriteStartElement("highlight")
        writer.WriteEndElement()
        writer.WriteEndElement()
        writer.WriteEndDocument()
        writer.Close()
    End Sub

    ''' <summary>
    ''' Loads settings.xml from TagVariables.ProjectFolder. If the file does not exist, it is first
    ''' created as a standard project. loadHighlights runs after the load because it reads the
    ''' highlight element from the loaded document.
    ''' </summary>
    Public Sub loadSettings(projectPath As String)
        settingsPath = TagVariables.ProjectFolder & "/settings.xml"
        ' With no resolver, the loader does not fetch external DTDs or entities that the file
        ' refers to.
        settingsXml.XmlResolver = Nothing
        If Not File.Exists(settingsPath) Then
            createSettings("standard")
            settingsXml.Load(settingsPath)
        Else
            settingsXml.Load(settingsPath)
        End If
        loadHighlights()
    End Sub

    ''' <summary>
    ''' Both project types keep the last address in &lt;last&gt;. Any other type returns "", and so
    ''' does a missing node, which throws and is caught.
    ''' </summary>
    Public Function getLastIP() As String
        Try
            Dim type As Integer = getProjectType()
            If type = 1 Then
                Dim addressNode As XmlNode = settingsXml.SelectSingleNode("//last")
                Return addressNode.InnerText
            ElseIf type = 2 Then
                Dim addressNode As XmlNode = settingsXml.SelectSingleNode("//last")
                Return addressNode.InnerText
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Type 1 gives a one-element array holding the last address. Type 2 gives one IP for each
    ''' &lt;Inverter&gt; element, in document order.
    ''' </summary>
    Public Function getInverterIPs() As String()
        Try
            Dim type As Integer = getProjectType()
            If type = 1 Then
                Dim address As String = getLastIP()
                Return New String() {address}
            ElseIf type = 2 Then
                Dim inverters = settingsXml.SelectNodes("//Inverter")
                ' With no Inverter elements the upper bound is -1, which gives an empty array. An
                ' Inverter without an IP child throws, and then the whole result is empty.
                Dim addresses(inverters.Count - 1) As String
                For i As Integer = 0 To inverters.Count - 1
                    Dim inverter = inverters(i)
                    addresses(i) = inverter("IP").InnerText
                Next
                Return addresses
            End If
            Return New String() {}
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    ''' <summary>
    ''' Adds or updates the Inverter entry whose ID equals Logical and saves at once. Logical is
    ''' placed in the XPath without quotes, so ID is compared as a number. New entries are appended
    ''' as the last children of &lt;settings&gt;.
    ''' </summary>
    Public Sub saveInverterIP(IP As String, Logical As String)
        Dim inverterNode As XmlNode = settingsXml.SelectSingleNode("//Inverter[ID=" & Logical & "]")
        If inverterNode Is Nothing Then
            Dim newNodeXML As String = "<Inverter>" & Environment.NewLine & "<ID>" & Logical & "</ID>" & Environment.NewLine & "<IP>" & IP & "</IP>" _
                            & Environment.NewLine & "</Inverter>"
            Dim settingNode As XmlNode = settingsXml.SelectSingleNode("//settings")
            settingNode.InnerXml = settingNode.InnerXml & newNodeXML
        Else
            inverterNode("IP").InnerText = IP
        End If
        settingsXml.Save(settingsPath)
    End Sub

    ''' <summary>
    ''' Stores the address in &lt;last&gt; and saves. If &lt;last&gt; is missing, the exception is
    ''' swallowed and nothing is written.
    ''' </summary>
    Public Sub saveIP(IP As String)
        Try
            Dim addressNode As XmlNode = settingsXml.SelectSingleNode("//last")
            addressNode.InnerText = IP
            settingsXml.Save(settingsPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the type text directly, so unlike getProjectType it does not detect follower folders
    ''' or change a standard project into a parallel one.
    ''' </summary>
    Public Function getLastInverter() As String
        Try
            If settingsXml.SelectSingleNode("//type").InnerText = "parallel" Then
                Dim inverterNode As XmlNode = settingsXml.SelectSingleNode("//last")
                Return inverterNode.InnerText
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counts only inverters whose follower log folder exists. An entry whose ID value is
    ''' missing or not numeric is skipped.
    ''' </summary>
    Public Function getInverterCount() As Integer
        ' A single-inverter project always counts as 1, even with no Inverter entries.
        If getProjectType() = 1 Then
            Return 1
        End If
        Dim inverters = settingsXml.SelectNodes("//Inverter")
        Dim count As Integer = 0
        For Each inverter As XmlNode In inverters
            Try
                ' The ID text is converted implicitly to Integer. Missing or non-numeric text
                ' throws here, and the Catch below skips that entry.
                Dim addr As Integer = inverter("ID").InnerText
                Dim location As String = getFollowerLocation(addr)
                If Directory.Exists(location) Then
                    count += 1
                End If
            Catch ex As Exception

            End Try
        Next
        Return count
    End Function
    ''' <summary>
    ''' Returns the content of data&lt;dataNum&gt; for one inverter's record, or "". If the address
    ''' equals the configured log address, that inverter's data is the local log, so the local path
    ''' is used. Otherwise the inverter's follower folder and the follower cache are used.
    ''' </summary>
    Public Function getFollowerDataText(address As Integer, line As Integer, dataNum As Integer, name As String) As String
        ' getLogAddress returns "0" when none is set, so Integer.Parse gets a number unless the
        ' stored text is not numeric.
        If address = Integer.Parse(getLogAddress()) Then
            Return getDataText(line, dataNum, name)
        End If

        Dim logAddress As Integer = Integer.Parse(getLogAddress())
        Dim dataFile As String
        Dim contentNode As XmlNode
        Dim locationFolder As String = getFollowerLocation(address)
        dataFile = locationFolder & "\data\" & getHexRange(line) & ".dat"
        ' Same cache rule as the local lookup. A follower file that is already cached as Missing
        ' is not reread.
        If dataFile = followerXMLPath Then
            If followerXmlStatus = xmlStatus.Available Then
                Dim node = followerXML.FirstChild
                contentNode = node.SelectSingleNode("//record[number='" & getHexString(line) & "']/data" & dataNum & "/content")
                If contentNode Is Nothing Then
                Else : Return contentNode.InnerText
                End If
            End If
        Else
            If fillXml(dataFile, True) Then
                Dim node = followerXML.FirstChild
                contentNode = node.SelectSingleNode("//record[number='" & getHexString(line) & "']/data" & dataNum & "/content")
                If contentNode Is Nothing Then
                Else : Return contentNode.InnerText
                End If
            End If
        End If


        ' Loose-file fallback in the follower's data folder, first flat, then in the block
        ' subfolder.
        Dim strName As String = getHexString(line) & "_" & name
        dataFile = locationFolder & "\data\" & strName
        If File.Exists(dataFile) Then
            Return My.Computer.FileSystem.ReadAllText(dataFile)
        Else
            dataFile = locationFolder & "\data\" & getHexRange(line) & "\" & strName
            If File.Exists(dataFile) Then
                Return My.Computer.FileSystem.ReadAllText(dataFile)
            Else
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Formats a number as 8-digit upper-case hex, for example 255 gives 000000FF. Negative numbers
    ''' come out as their 32-bit two's-complement form, which already has eight digits.
    ''' </summary>
    Public Function getHexString(line As Integer) As String
        Dim result As String = Convert.ToString(line, 16).ToUpper
        While result.Length < 8
            result = "0" & result
        End While
        Return result
    End Function

    ''' <summary>
    ''' Returns the first record number of the 1024-record block that holds line. The sixth hex
    ''' digit is rounded down to a multiple of 4 and the last two digits are set to 0. Example:
    ''' 0x12345 is "00012345", its sixth digit 3 becomes 0, and the result is "00012000", a block
    ''' that runs to 0x123FF.
    ''' </summary>
    Public Function getHexRange(line As Integer) As String
        Try
            Dim result As String = Convert.ToString(line, 16).ToUpper
            While result.Length < 8
                result = "0" & result
            End While
            Dim lastChar As Char = result(5)
            If lastChar = "0"c OrElse lastChar = "1"c OrElse lastChar = "2"c OrElse lastChar = "3"c Then
                lastChar = "0"c
            ElseIf lastChar = "4"c OrElse lastChar = "5"c OrElse lastChar = "6"c OrElse lastChar = "7"c Then
                lastChar = "4"c
            ElseIf lastChar = "8"c OrElse lastChar = "9"c OrElse lastChar = "A"c OrElse lastChar = "B"c Then
                lastChar = "8"c
            ElseIf lastChar = "C"c OrElse lastChar = "D"c OrElse lastChar = "E"c OrElse lastChar = "F"c Then
                lastChar = "C"c
            End If
            result = result.Substring(0, 5) & lastChar & "00"
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Follower logs live under the project folder in a subfolder named by the address. Address 3
    ''' gives ProjectFolder\3\log.
    ''' </summary>
    Public Function getFollowerLocation(address As Integer) As String
        Return TagVariables.ProjectFolder & "\" & address & "\log"
    End Function

    ''' <summary>
    ''' Maps the stored type to 1 (standard) or 2 (parallel). A standard project that has a follower
    ''' folder for address 1 to 8 is saved as parallel and reported as 2, so this read can rewrite
    ''' the settings file. A missing type element or an unknown value gives 1.
    ''' </summary>
    Public Function getProjectType() As Integer
        Try
            Dim type As String = settingsXml.SelectSingleNode("//type").InnerText
            Select Case type
                Case "parallel"
                    Return 2
                Case "standard"
                    Dim location As String
                    For i = 1 To 8
                        location = getFollowerLocation(i)
                        If Directory.Exists(location) Then
                            setProjectType(2)
                            Return 2
                        End If
                    Next
                    Return 1
                Case Else
                    Return 1
            End Select
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' If &lt;type&gt; is missing, it is inserted as the first child of &lt;settings&gt;, and a
    ''' value other than 2 writes "standard". If the element exists, a value other than 1 or 2
    ''' leaves its text unchanged but the file is still saved.
    ''' </summary>
    Public Sub setProjectType(type As Integer)
        Try
            Dim typeNode As XmlNode = settingsXml.SelectSingleNode("//type")
            If typeNode Is Nothing Then
                Dim parNode As XmlNode = settingsXml.SelectSingleNode("//settings")
                Dim newNode As String = "<type>"
                Select Case type
                    Case 1
                        newNode = newNode & "standard"
                    Case 2
                        newNode = newNode & "parallel"
                    Case Else
                        newNode = newNode & "standard"
                End Select
                newNode = newNode & "</type>"
                parNode.InnerXml = Environment.NewLine & newNode & parNode.InnerXml
                settingsXml.Save(settingsPath)
            Else
                Select Case type
                    Case 1
                        typeNode.InnerText = "standard"
                    Case 2
                        typeNode.InnerText = "parallel"
                End Select
                settingsXml.Save(settingsPath)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The form's list is the record of what is highlighted. An existing code returns early, so the
    ''' XML never gets a duplicate. The code is added to the list before the XML write, so it stays
    ''' highlighted in memory even if saving fails.
    ''' </summary>
    Public Sub saveHighlight(code As Integer)
        If Form1.highlightCodes.Contains(code) Then
            Return
        Else
            Form1.highlightCodes.Add(code)
        End If
        Try
            Dim node As XmlNode = settingsXml.SelectSingleNode("//highlight")
            If Not node Is Nothing Then
                node.InnerXml = node.InnerXml & "<code>" & code & "</code>" & Environment.NewLine
                settingsXml.Save(settingsPath)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same as the code overload, but for record strings. The text is inserted as raw markup inside
    ''' &lt;highlight&gt;.
    ''' </summary>
    Public Sub saveHighlight(record As String)
        If Form1.highlightRecords.Contains(record) Then
            Return
        Else
            Form1.highlightRecords.Add(record)
        End If
        Try
            Dim node As XmlNode = settingsXml.SelectSingleNode("//highlight")
            If Not node Is Nothing Then
                node.InnerXml = node.InnerXml & "<record>" & record & "</record>" & Environment.NewLine
                settingsXml.Save(settingsPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the code from the form's list and the first matching &lt;code&gt; element from the
    ''' file. The file is saved even when no element matched.
    ''' </summary>
    Public Sub removeHighlight(code As Integer)
        If Form1.highlightCodes.Contains(code) Then
            Form1.highlightCodes.Remove(code)
        End If
        Try
            Dim parent As XmlNode = settingsXml.SelectSingleNode("//highlight")
            Dim nodeToRemove As XmlNode = settingsXml.SelectSingleNode("//highlight/code[.='" & code & "']")
            If Not nodeToRemove Is Nothing Then
                parent.RemoveChild(nodeToRemove)
            End If
            settingsXml.Save(settingsPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Record version of removeHighlight. The XPath is relative to &lt;highlight&gt;, and only the
    ''' first matching record element is removed.
    ''' </summary>
    Public Sub removeHighlight(record As String)
        If Form1.highlightRecords.Contains(record) Then
            Form1.highlightRecords.Remove(record)
        End If
        Try
            Dim parent As XmlNode = settingsXml.SelectSingleNode("//highlight")
            Dim nodeToRemove As XmlNode = parent.SelectSingleNode("record[.='" & record & "']")
            If Not nodeToRemove Is Nothing Then
                parent.RemoveChild(nodeToRemove)
            End If
            settingsXml.Save(settingsPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both form lists from settings.xml. They are cleared first, so a reload does not
    ''' duplicate entries. An older file with no &lt;highlight&gt; element gets an empty one and is
    ''' saved, and it then holds no entries to read.
    ''' </summary>
    Public Sub loadHighlights()
        Form1.highlightCodes.Clear()
        Form1.highlightRecords.Clear()
        Dim highlightElement As XmlNode = settingsXml.SelectSingleNode("//highlight")
        If highlightElement Is Nothing Then
            Dim parNode As XmlNode = settingsXml.SelectSingleNode("//settings")
            parNode.InnerXml = parNode.InnerXml & "<highlight>" & Environment.NewLine & "</highlight>"
            settingsXml.Save(settingsPath)
            highlightElement = settingsXml.SelectSingleNode("//highlight")
        Else
            Dim codeNodes = highlightElement.SelectNodes("code")
            For Each codeNode As XmlNode In codeNodes
                ' Each code's text is converted implicitly to Integer.
                Dim code As Integer = codeNode.InnerText
                Form1.highlightCodes.Add(code)
            Next
            Dim recordNodes = highlightElement.SelectNodes("record")
            For Each recordNode As XmlNode In recordNodes
                Form1.highlightRecords.Add(recordNode.InnerText)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes &lt;projectName&gt;.zip into the project folder and returns True on success. It
    ''' returns False if the project or log folder is missing or any step throws.
    ''' </summary>
    Public Function zipProject() As Boolean
        Try
            If Not Directory.Exists(TagVariables.ProjectFolder) OrElse Not Directory.Exists(TagVariables.LogFolder) Then
                Return False
            End If
            Dim hasFollowers As Boolean = False
            For i As Integer = 1 To 8
                If Directory.Exists(getFollowerLocation(i)) Then
                    hasFollowers = True
                    Exit For
                End If
            Next
            Dim zipFileName As String = TagVariables.ProjectFolder & "\" & Form1.projectName & ".zip"
            ' An old archive is deleted first, because ZipFile.CreateFromDirectory throws when the
            ' target file already exists.
            If My.Computer.FileSystem.FileExists(zipFileName) Then
                My.Computer.FileSystem.DeleteFile(zipFileName)
            End If
            ' With followers, the whole project folder is archived. The zip is built under the
            ' local application data folder and then moved in, so the archive being written is not
            ' inside the folder being zipped. Without followers, only the log folder is zipped,
            ' with its folder name kept as the top entry.
            If hasFollowers Then
                Dim localZip = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Beldanix\Event Viewer\Projects\" & Form1.projectName & ".zip"
                If My.Computer.FileSystem.FileExists(localZip) Then
                    My.Computer.FileSystem.DeleteFile(localZip)
                End If
                ZipFile.CreateFromDirectory(TagVariables.ProjectFolder, localZip, CompressionLevel.Optimal, False)
                My.Computer.FileSystem.MoveFile(localZip, zipFileName)
            Else
                ZipFile.CreateFromDirectory(TagVariables.LogFolder, zipFileName, CompressionLevel.Optimal, True)
            End If
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the &lt;logAddress&gt; text. A missing node, empty text or an error gives "0",
    ''' because the Integer 0 is converted to the String result.
    ''' </summary>
    Public Function getLogAddress() As String
        Dim result As String
        Try
            Dim addressNode As XmlNode = settingsXml.SelectSingleNode("//logAddress")
            If addressNode Is Nothing Then
                result = 0
                Return result
            End If
            result = addressNode.InnerText
            If result = "" Then
                result = 0
            End If
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A missing &lt;logAddress&gt; element is inserted as the first child of &lt;settings&gt;.
    ''' Otherwise its content is replaced by the number. Errors are swallowed.
    ''' </summary>
    Public Sub setLogAddress(address As Integer)
        Try
            Dim addressNode As XmlNode = settingsXml.SelectSingleNode("//logAddress")
            If addressNode Is Nothing Then
                Dim settingsNode As XmlNode = settingsXml.SelectSingleNode("//settings")
                settingsNode.InnerXml = Environment.NewLine & "<logAddress>" & address & "</logAddress>" & settingsNode.InnerXml
                settingsXml.Save(settingsPath)
            Else
                addressNode.InnerXml = address
                settingsXml.Save(settingsPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves content to a file the user picks, starting in LogFolder\export\data. Cancelling writes
    ''' nothing. If the dialog itself throws, the file is written under name in the default folder.
    ''' After a successful write, Explorer opens on the folder used. A failed write shows a message
    ''' instead.
    ''' </summary>
    Public Sub exportData(name As String, content As String)
        Dim exportFolder As String = TagVariables.LogFolder & "export\data"
        Dim exportPath As String = ""
        If Not Directory.Exists(exportFolder) Then Directory.CreateDirectory(exportFolder)
        Dim sd As New SaveFileDialog
        sd.InitialDirectory = exportFolder
        sd.FileName = name
        ' The name is kept exactly as given, with no extension added.
        sd.AddExtension = False
        Try
            If sd.ShowDialog = DialogResult.OK Then
                exportPath = sd.FileName
                exportFolder = System.IO.Path.GetDirectoryName(exportPath)
            Else
                Return
            End If
        Catch ex As Exception
            exportPath = exportFolder & "\" & name
        End Try
        Try
            Dim writer As IO.StreamWriter
            writer = My.Computer.FileSystem.OpenTextFileWriter(exportPath, False)
            writer.Write(content)
            writer.Close()
        Catch ex As Exception
            MsgBox("Failed to create file" & Environment.NewLine & exportPath, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "Export Failed")
            Return
        End Try
        Process.Start("explorer.exe", """" & exportFolder & """")
    End Sub

    ''' <summary>
    ''' Writes the list view as CSV. The header row is the column texts joined by commas without
    ''' quoting, followed by one line per item. Cancelling the dialog or a dialog error writes
    ''' nothing.
    ''' </summary>
    Public Sub exportEventList(name As String, eventList As EventListView)
        Dim exportFolder As String = TagVariables.LogFolder & "export\data"
        Dim exportPath As String = ""
        If Not Directory.Exists(exportFolder) Then Directory.CreateDirectory(exportFolder)
        Dim sd As New SaveFileDialog
        sd.InitialDirectory = exportFolder
        sd.FileName = name
        sd.AddExtension = True
        sd.Filter = "CSV | *.csv"
        sd.FilterIndex = 0
        Try
            If sd.ShowDialog = DialogResult.OK Then
                exportPath = sd.FileName
                exportFolder = System.IO.Path.GetDirectoryName(exportPath)
            Else
                Return
            End If
        Catch ex As Exception
            Return
        End Try
        Try
            Dim writer As IO.StreamWriter
            writer = My.Computer.FileSystem.OpenTextFileWriter(exportPath, False)
            Dim rowString As String = ""
            For Each head As ColumnHeader In eventList.Columns
                If Not rowString = "" Then
                    rowString = rowString & ","
                End If
                rowString = rowString & head.Text
            Next
            writer.WriteLine(rowString)
            ' Each line has one cell for each subitem of that item, so its cell count can differ
            ' from the header's.
            For Each item As ListViewItem In eventList.Items
                rowString = ""
                For i As Integer = 0 To item.SubItems.Count - 1
                    ' The first cell is written as ="value" so spreadsheet programs keep it as
                    ' text, for example leading zeros. The other cells are only quoted. A quote
                    ' inside a cell is doubled. Example row: ="0001","Fault".
                    If i = 0 Then
                        rowString = rowString & "=""" 'Deliberately removed third quote from end
                    Else : rowString = rowString & ",""" 'Deliberately removed third quote from end
                    End If
                    rowString = rowString & item.SubItems(i).Text.Replace("""", """""") & """"
                Next
                writer.WriteLine(rowString)
            Next
            writer.Close()
        Catch ex As Exception
            MsgBox("Failed to create file" & Environment.NewLine & exportPath, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "Export Failed")
            Return
        End Try
        ' Opens Explorer on the folder actually chosen in the dialog, which may differ from the
        ' default export folder.
        Process.Start("explorer.exe", """" & exportFolder & """")
    End Sub
End Module
