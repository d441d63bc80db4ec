' Stand-in for the vendor's MBLink Modbus TCP client library, written for this program.
' It provides only the members Module_ingear uses: a TCP transport description, a controller
' that connects and reads groups of holding registers (function code 3), and tags/tag groups.

Namespace MBLink

    ''' <summary>Describes how to reach the device (only Modbus TCP is supported).</summary>
    Public Class CommDriver
        Public Enum DRIVERTYPE
            TCPIP = 0
        End Enum

        Public Property Driver As DRIVERTYPE = DRIVERTYPE.TCPIP
        Public Property IPAddress As String = "127.0.0.1"
        ''' <summary>TCP port; a String such as "502" converts under Option Strict Off.</summary>
        Public Property IPPort As Integer = 502
        ''' <summary>Connect timeout in milliseconds.</summary>
        Public Property Timeout As Integer = 1000
    End Class

    ''' <summary>One holding register, addressed 4xxxx (40001 is register 0).</summary>
    Public Class Tag
        Public Property Address As Integer
        ''' <summary>Nothing until read, then the unsigned 16-bit register value as Integer.</summary>
        Public Property Value As Object

        Public Sub New(address As Integer)
            Me.Address = address
        End Sub

        Friend ReadOnly Property Register As Integer
            Get
                If Address >= 40001 AndAlso Address <= 49999 Then Return Address - 40001
                If Address >= 400001 AndAlso Address <= 465536 Then Return Address - 400001
                Throw New ArgumentException("Not a holding register address: " & Address)
            End Get
        End Property
    End Class

    ''' <summary>A list of tags read together by Controller.GroupRead.</summary>
    Public Class TagGroup
        Public Property Controller As Controller
        Public Property Interval As Integer = 1000
        Public ReadOnly Property Tags As New List(Of Tag)

        Public Sub AddTag(tag As Tag)
            If tag Is Nothing Then Throw New ArgumentNullException("tag")
            Tags.Add(tag)
        End Sub
    End Class

    ''' <summary>A Modbus TCP server (device) reached through a CommDriver.</summary>
    Public Class Controller
        Public Property Transport As CommDriver
        ''' <summary>Modbus unit id.</summary>
        Public Property Path As Integer = 1
        ''' <summary>Send/receive timeout in milliseconds.</summary>
        Public Property Timeout As Integer = 1000
        Public Property MaxBlockRead As Integer = 125
        Public Property MaxBlockWrite As Integer = 123

        Private client As TcpClient
        Private stream As NetworkStream
        Private transactionId As UShort = 0

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return client IsNot Nothing AndAlso stream IsNot Nothing AndAlso client.Connected
            End Get
        End Property

        Public Sub Connect()
            If Transport Is Nothing Then Throw New InvalidOperationException("Transport is not set.")
            Disconnect()
            Dim c As New TcpClient()
            Try
                Dim ar As IAsyncResult = c.BeginConnect(Transport.IPAddress, CInt(Transport.IPPort), Nothing, Nothing)
                If Not ar.AsyncWaitHandle.WaitOne(Math.Max(1, Transport.Timeout)) Then
                    Throw New TimeoutException("Connecting to " & Transport.IPAddress & ":" & Transport.IPPort & " timed out.")
                End If
                c.EndConnect(ar)
                c.NoDelay = True
                c.ReceiveTimeout = Timeout
                c.SendTimeout = Timeout
                stream = c.GetStream()
                client = c
            Catch
                stream = Nothing
                client = Nothing
                Try
                    c.Close()
                Catch
                End Try
                Throw
            End Try
        End Sub

        Public Sub Disconnect()
            Dim c As TcpClient = client
            client = Nothing
            stream = Nothing
            If c IsNot Nothing Then
                Try
                    c.Close()
                Catch
                End Try
            End If
        End Sub

        ''' <summary>Reads every tag of the group as holding registers (function code 3).</summary>
        Public Sub GroupRead(group As TagGroup)
            If group Is Nothing Then Throw New ArgumentNullException("group")
            If Not IsConnected Then Throw New InvalidOperationException("Not connected.")
            If group.Tags.Count = 0 Then Return
            client.ReceiveTimeout = Timeout
            client.SendTimeout = Timeout

            Dim registers As New SortedSet(Of Integer)
            For Each t As Tag In group.Tags
                registers.Add(t.Register)
            Next
            Dim blockSize As Integer = Math.Min(125, Math.Max(1, MaxBlockRead))
            Dim values As New Dictionary(Of Integer, Integer)
            Dim sorted As New List(Of Integer)(registers)
            Dim i As Integer = 0
            Try
                While i < sorted.Count
                    Dim start As Integer = sorted(i)
                    ' The request spans at most blockSize registers, ending at the last tag inside it.
                    Dim last As Integer = start
                    For j As Integer = i To sorted.Count - 1
                        If sorted(j) >= start + blockSize Then Exit For
                        last = sorted(j)
                    Next
                    Dim count As Integer = last - start + 1
                    Dim data As Integer() = ReadHoldingRegisters(start, count)
                    While i < sorted.Count AndAlso sorted(i) < start + count
                        values(sorted(i)) = data(sorted(i) - start)
                        i += 1
                    End While
                End While
            Catch ex As Exception When TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                ' The link is broken (or timed out mid-frame): drop it so IsConnected turns False.
                Disconnect()
                Throw
            End Try
            For Each t As Tag In group.Tags
                t.Value = values(t.Register)
            Next
        End Sub

        Private Function ReadHoldingRegisters(start As Integer, count As Integer) As Integer()
            transactionId = CUShort((CInt(transactionId) + 1) And &HFFFF)
            Dim tid As Integer = transactionId
            Dim unit As Byte = CByte(Path And &HFF)
            Dim req As Byte() = {
                CByte(tid >> 8), CByte(tid And &HFF), 0, 0, 0, 6, unit, 3,
                CByte(start >> 8), CByte(start And &HFF), CByte(count >> 8), CByte(count And &HFF)}
            stream.Write(req, 0, req.Length)

            Dim header As Byte() = ReadExactly(7)
            Dim length As Integer = (CInt(header(4)) << 8) Or header(5)
            If ((CInt(header(0)) << 8) Or header(1)) <> tid Then Throw New System.IO.IOException("Modbus transaction id mismatch.")
            If header(2) <> 0 OrElse header(3) <> 0 Then Throw New System.IO.IOException("Bad Modbus protocol id.")
            If length < 2 OrElse length > 254 Then Throw New System.IO.IOException("Bad Modbus length " & length & ".")
            Dim pdu As Byte() = ReadExactly(length - 1)
            Dim fc As Byte = pdu(0)
            If fc = &H83 Then
                Dim code As Integer = If(pdu.Length > 1, CInt(pdu(1)), 0)
                Throw New Exception("Modbus exception " & code & " reading " & count & " registers at " & start & ".")
            End If
            If fc <> 3 Then Throw New System.IO.IOException("Unexpected Modbus function code " & fc & ".")
            If pdu.Length < 2 OrElse pdu(1) <> count * 2 OrElse pdu.Length < 2 + count * 2 Then
                Throw New System.IO.IOException("Bad Modbus byte count.")
            End If
            Dim result(count - 1) As Integer
            For k As Integer = 0 To count - 1
                result(k) = (CInt(pdu(2 + 2 * k)) << 8) Or pdu(3 + 2 * k)
            Next
            Return result
        End Function

        Private Function ReadExactly(n As Integer) As Byte()
            Dim buf(n - 1) As Byte
            Dim got As Integer = 0
            While got < n
                Dim r As Integer = stream.Read(buf, got, n - got)
                If r <= 0 Then Throw New System.IO.IOException("Connection closed by the Modbus server.")
                got += r
            End While
            Return buf
        End Function
    End Class

End Namespace
