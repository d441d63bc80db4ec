''' <summary>
''' Sets up a Modbus-style TCP link through the MBLink library and reads identity values from it.
''' SetTCPDevice must run first: it builds the driver, controller and both tag groups, which every
''' other routine reads. ConnectTCP and DisconnectTCP open and close the controller. The get
''' functions read IdentityGroup once on demand and then pick values out of it by position. So they
''' depend on the exact order in which SetTCPDevice adds the tags.
''' </summary>
Module Module_ingear
    Private deviceDriver As MBLink.CommDriver
    Public device As MBLink.Controller
    Public readGroup As MBLink.TagGroup
    Public IdentityGroup As MBLink.TagGroup


    ''' <summary>
    ''' Each call replaces the driver, controller and groups with new objects, so any earlier
    ''' connection object is dropped rather than reused. groupSize caps both block reads and block
    ''' writes.
    ''' </summary>
    Public Sub SetTCPDevice(rate As Integer, groupSize As Integer, IP As String, port As String, node As Integer)
        deviceDriver = New MBLink.CommDriver
        device = New MBLink.Controller
        readGroup = New MBLink.TagGroup

        deviceDriver.Driver = MBLink.CommDriver.DRIVERTYPE.TCPIP
        deviceDriver.IPAddress = IP
        deviceDriver.IPPort = port
        deviceDriver.Timeout = 1000

        device.Transport = deviceDriver
        device.Path = node
        device.Timeout = 1000
        device.MaxBlockRead = groupSize
        device.MaxBlockWrite = groupSize

        readGroup.Controller = device
        readGroup.Interval = rate

        ' Tag order is the contract with the getters. Positions 0 to 9 hold the ten identity tags,
        ' and each INV block adds four more. So INVn starts at 10 + (n - 1) * 4, giving 42 tags in
        ' all.
        IdentityGroup = New MBLink.TagGroup
        IdentityGroup.Controller = device
        IdentityGroup.Interval = 5000

        'Identity group
        IdentityGroup.AddTag(New MBLink.Tag(40001))
        IdentityGroup.AddTag(New MBLink.Tag(40002))
        IdentityGroup.AddTag(New MBLink.Tag(40006))
        IdentityGroup.AddTag(New MBLink.Tag(40007))
        IdentityGroup.AddTag(New MBLink.Tag(40008))
        IdentityGroup.AddTag(New MBLink.Tag(40009))
        IdentityGroup.AddTag(New MBLink.Tag(40189))
        IdentityGroup.AddTag(New MBLink.Tag(40190))
        IdentityGroup.AddTag(New MBLink.Tag(40191))
        IdentityGroup.AddTag(New MBLink.Tag(40192))


        'INV1
        IdentityGroup.AddTag(New MBLink.Tag(48112))
        IdentityGroup.AddTag(New MBLink.Tag(48113))
        IdentityGroup.AddTag(New MBLink.Tag(48114))
        IdentityGroup.AddTag(New MBLink.Tag(48115))

        'INV2
        IdentityGroup.AddTag(New MBLink.Tag(48136))
        IdentityGroup.AddTag(New MBLink.Tag(48137))
        IdentityGroup.AddTag(New MBLink.Tag(48138))
        IdentityGroup.AddTag(New MBLink.Tag(48139))

        'INV3
        IdentityGroup.AddTag(New MBLink.Tag(48160))
        IdentityGroup.AddTag(New MBLink.Tag(48161))
        IdentityGroup.AddTag(New MBLink.Tag(48162))
        IdentityGroup.AddTag(New MBLink.Tag(48163))

        'INV4
        IdentityGroup.AddTag(New MBLink.Tag(48184))
        IdentityGroup.AddTag(New MBLink.Tag(48185))
        IdentityGroup.AddTag(New MBLink.Tag(48186))
        IdentityGroup.AddTag(New MBLink.Tag(48187))

        'INV5
        IdentityGroup.AddTag(New MBLink.Tag(48208))
        IdentityGroup.AddTag(New MBLink.Tag(48209))
        IdentityGroup.AddTag(New MBLink.Tag(48210))
        IdentityGroup.AddTag(New MBLink.Tag(48211))

        'INV6
        IdentityGroup.AddTag(New MBLink.Tag(48232))
        IdentityGroup.AddTag(New MBLink.Tag(48233))
        IdentityGroup.AddTag(New MBLink.Tag(48234))
        IdentityGroup.AddTag(New MBLink.Tag(48235))

        'INV7
        IdentityGroup.AddTag(New MBLink.Tag(48256))
        IdentityGroup.AddTag(New MBLink.Tag(48257))
        IdentityGroup.AddTag(New MBLink.Tag(48258))
        IdentityGroup.AddTag(New MBLink.Tag(48259))

        'INV8
        IdentityGroup.AddTag(New MBLink.Tag(48280))
        IdentityGroup.AddTag(New MBLink.Tag(48281))
        IdentityGroup.AddTag(New MBLink.Tag(48282))
        IdentityGroup.AddTag(New MBLink.Tag(48283))
    End Sub

    ''' <summary>
    ''' Any exception from Connect is caught and discarded, so callers must check device.IsConnected
    ''' to learn whether the connection succeeded.
    ''' </summary>
    Public Sub ConnectTCP()
        Try
            If IsNothing(device) Then
                MsgBox("Device has not been initialized!", vbOKOnly, "Failed to Connect")
            Else
                If device.IsConnected = False Then
                    device.Connect()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DisconnectTCP()
        If IsNothing(device) Then
        Else
            device.Disconnect()
        End If
    End Sub

    Public Function getLogicalAddress() As String
        Try
            ' A read happens only while Tags(1) has no value, so later calls reuse the values
            ' already held. A missing group or a failed read returns "0".
            If IdentityGroup.Tags(1).value Is Nothing Then device.GroupRead(IdentityGroup)
            Return IdentityGroup.Tags(8).value
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    Public Function getSoftwareBase() As Long
        ' Without a connection this returns the fixed constant instead of reading.
        If Not device.IsConnected Then Return 810041
        If IdentityGroup.Tags(1).value Is Nothing Then device.GroupRead(IdentityGroup)

        ' Tags(2) is the high 16-bit word and Tags(3) the low one. For example, 12 and 345 give 12
        ' * 65536 + 345 = 786777.
        Return IdentityGroup.Tags(2).Value * 65536 + IdentityGroup.Tags(3).Value
    End Function

    Public Function getVarRev() As Integer()
        If Not device.IsConnected Then Return {0, 0}

        Try
            If IdentityGroup.Tags(1).value Is Nothing Then device.GroupRead(IdentityGroup)

            Dim Var As Integer = IdentityGroup.Tags(4).value
            Dim Rev As Integer = IdentityGroup.Tags(5).value
            Return {Var, Rev}
        Catch ex As Exception
            Return {0, 0}
        End Try
    End Function

    Public Function getFollowerList() As Integer()
        ' Nothing is read here; the function only uses values already held from an earlier group
        ' read. It returns empty unless Tags(9) and Tags(8) are nonzero and Tags(6) is at least 2.
        If IdentityGroup.Tags(9).value Is Nothing OrElse (IdentityGroup.Tags(9).value = 0) Then Return {}
        If IdentityGroup.Tags(6).value Is Nothing OrElse (IdentityGroup.Tags(6).value < 2) Then Return {}
        If IdentityGroup.Tags(8).value Is Nothing OrElse (IdentityGroup.Tags(8).value = 0) Then Return {}

        Dim baseindex As Integer = 10
        Dim list As New List(Of Integer)
        For i As Integer = 0 To 7
            Dim index As Integer = baseindex + (i * 4)
            ' Tags(8) is the value getLogicalAddress returns, so the unit whose number equals it
            ' is left out. For example, if Tags(8) is 2 and the blocks for 1 and 3 are nonzero,
            ' the result is {1, 3}.
            If IdentityGroup.Tags(8).value = i + 1 Then Continue For
            ' Only the first tag of each four-tag block is checked to decide whether that unit is
            ' present.
            If IdentityGroup.Tags(index).value Is Nothing OrElse (IdentityGroup.Tags(index).value = 0) Then Continue For

            'follower is found
            list.Add(i + 1)
        Next

        If list.Count > 0 Then Return list.ToArray

        Return {}
    End Function

    Public Function getInverterIP(ID As Integer) As String
        Dim result As String = ""
        ' ID 3 gives (3 - 1) * 4 + 10 = 18, so the function reads Tags(18) to Tags(21) and joins
        ' their values with three dots.
        Dim index As Integer = (ID - 1) * 4
        index = index + 10

        For i As Integer = 0 To 3
            ' If any of the four values is missing, the result is "" and never a partial address.
            If IdentityGroup.Tags(i + index).value Is Nothing Then Return ""
            result = result & IdentityGroup.Tags(i + index).value
            If i < 3 Then result = result & "."
        Next
        Return result
    End Function

End Module
