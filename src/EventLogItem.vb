''' <summary>
''' Builds one event-log row from raw record fields. The full constructor converts the hex numbers,
''' reformats the time and looks up the type and name text. It then fills eleven columns in the
''' order the index constants assume, and it colours cells that EventListView later paints over
''' selection. getFullDate rebuilds a DateTime from the stored date and 24-hour time.
''' </summary>
Public Class EventLogItem
    Inherits ListViewItem

    ''' <summary>
    ''' Positions within SubItems, where 0 is the record number held in Text. These must match the
    ''' order of the Add calls in the full constructor.
    ''' </summary>
    Public Const index_time As Integer = 3
    Public Const index_eventCode As Integer = 5
    Public Const index_eventType As Integer = 4
    Public Const index_eventName As Integer = 6
    Public Const index_eventData1 As Integer = 7
    Public Const index_eventData2 As Integer = 8


    Public recordNumber As String = ""
    Public lineNumber As String = ""
    Public eventDate As Date = CDate("1/1/2000")
    Public eventTime As String = ""
    Public eventTime24 As String = ""
    Public timeZoneOffset As String = ""
    Public eventName As String = ""
    Public eventCode As String = ""
    Public eventType As String = ""
    Public eventData1 As String = ""
    Public eventData2 As String = ""
    Public sourceCodeFileName As String = ""
    Public sourceCodeLineNumber As Integer = 0
    Public followerID As String = ""
    Public followerLineNumber As String = ""

    Public file As String = ""


    ''' <summary>
    ''' Adds ten empty sub-items so a placeholder row still has eleven columns and the index
    ''' constants stay valid.
    ''' </summary>
    Public Sub New()
        Me.Text = "error"
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")
        Me.SubItems.Add("")

    End Sub

    Public Sub New(ByVal recordNumber As String, lineNumber As String, ByVal eventDate As Date, ByVal eventTime As String, ByVal timeZoneOffset As String, ByVal eventCode As String, ByVal eventType As String, ByVal eventData1 As String, ByVal eventData2 As String, ByVal sourceCodeFileName As String, ByVal sourceCodeLineNumber As Integer, ByVal followerID As String, ByVal followerLineNumber As String)
        Me.recordNumber = recordNumber
        Me.eventDate = eventDate
        Me.timeZoneOffset = timeZoneOffset
        Me.eventCode = eventCode
        Me.eventData1 = eventData1
        Me.eventData2 = eventData2
        Me.sourceCodeFileName = sourceCodeFileName
        Me.sourceCodeLineNumber = sourceCodeLineNumber
        Me.followerID = followerID
        ' The record number is read as hexadecimal and stored back as decimal text, so "1A"
        ' becomes "26". A value that is not hex throws.
        Me.lineNumber = CInt("&H" & recordNumber)

        eventTime24 = eventTime
        ' eventTime24 keeps the original text for getFullDate. Under an AM/PM culture, "14:05:09"
        ' shows as "02:05:09 PM".
        Me.eventTime = System.Convert.ToDateTime(eventTime).ToString("hh:mm:ss tt")

        Me.eventType = eventTypeStrings(CInt(eventType))

        eventName = EventCodeStrings(Integer.Parse(eventCode))

        If followerID <> "" Then
            eventName = "Inverter " + followerID + ": " + eventName
            ' Follower line numbers are converted from hex only for follower records; otherwise
            ' the value is kept as given.
            Me.followerLineNumber = CInt("&H" & followerLineNumber)
        Else
            Me.followerLineNumber = followerLineNumber
        End If

        ' add data to columns
        Me.Text = Me.recordNumber
        Me.SubItems.Add(Me.lineNumber)
        Me.SubItems.Add(Me.eventDate)
        Me.SubItems.Add(Me.eventTime)
        Me.SubItems.Add(Me.eventType)
        Me.SubItems.Add(Me.eventCode)
        Me.SubItems.Add(Me.eventName)
        Me.SubItems.Add(Me.eventData1)
        Me.SubItems.Add(Me.eventData2)
        Me.SubItems.Add(Me.followerID)
        Me.SubItems.Add(Me.followerLineNumber)

        ' Without this setting, the item's colours would apply to every sub-item and the per-cell
        ' colours set below would be ignored.
        Me.UseItemStyleForSubItems = False

        ' color code inverter records
        If followerID <> "" Then

            For Each item As Object In Me.SubItems()
                ' LightGray still counts as plain to EventListView, so follower rows keep their
                ' selection highlighting.
                item.BackColor = Color.LightGray
            Next

        End If

        Select Case Trim(Me.eventCode)

            ' check codes
            Case "1110", "1111", "1112", "1113", "1114"
                Me.SubItems(index_eventName).BackColor = Color.LightGreen
            Case Else
                ' Nothing

        End Select

        ' Only the first matching case colours the type cell.
        Select Case True

            Case Trim(Me.eventType) = "Fault"
                Me.SubItems(index_eventType).BackColor = Color.Red

            Case Trim(Me.eventType) = "Lockout"
                Me.SubItems(index_eventType).BackColor = Color.LightBlue

            Case Trim(Me.eventType) = "Warning", Trim(Me.eventType) = "Limit"
                Me.SubItems(index_eventType).BackColor = Color.Yellow

            Case Else
                ' Nothing 
        End Select
    End Sub

    Public Function getFullDate() As DateTime
        If eventTime24 = "" Then
            ' Returning Nothing from a DateTime function yields DateTime.MinValue; this happens
            ' for items made by the parameterless constructor.
            Return Nothing
        End If
        ' Splitting "14:05:09" on colon and space gives hour 14, minute 5 and second 9.
        Dim aTime() As String = eventTime24.Split(New Char() {":"c, " "c})
        Return New System.DateTime(eventDate.Year, eventDate.Month, eventDate.Day, aTime(0), aTime(1), aTime(2))
    End Function
End Class
