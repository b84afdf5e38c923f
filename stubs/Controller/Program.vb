' Stand-in for the genset controller (the HGM6100N family module) on its Modbus links: a Modbus
' TCP slave on 127.0.0.1:PORT and the same register map with RTU framing (address, PDU, CRC16)
' on 127.0.0.1:RTUPORT, which socat can join to a pseudo serial port:
'   socat pty,link=/dev/ttyS9,raw,echo=0 tcp:127.0.0.1:RTUPORT
' Usage: Controller.exe [PORT=502] [RTUPORT=PORT+1] [ADDRESS=1]
' It answers its own address and 0, and stops when its standard input closes or when killed.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module Program
    Private ReadOnly Map As New RegisterMap()
    Private Address As Byte = 1

    Public Function Main(ByVal args() As String) As Integer
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 502)
        Dim rtuPort As Integer = If(args.Length > 1, Integer.Parse(args(1)), port + 1)
        If args.Length > 2 Then Address = Byte.Parse(args(2))
        Map.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.txt"))

        Listen(port, False)
        Listen(rtuPort, True)
        Console.WriteLine("Controller " & Address & ": Modbus TCP on 127.0.0.1:" & port & ", RTU on 127.0.0.1:" & rtuPort)
        Console.Out.Flush()
        ' Stops when standard input closes.
        While Console.In.ReadLine() IsNot Nothing
        End While
        Return 0
    End Function

    Private Sub Listen(ByVal port As Integer, ByVal rtu As Boolean)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub()
                                While True
                                    Dim client As TcpClient = listener.AcceptTcpClient()
                                    Dim w As New Thread(Sub() Serve(client, rtu))
                                    w.IsBackground = True
                                    w.Start()
                                End While
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Serve(ByVal client As TcpClient, ByVal rtu As Boolean)
        Try
            Using client
                Dim s As NetworkStream = client.GetStream()
                If rtu Then ServeRtu(s) Else ServeTcp(s)
            End Using
        Catch ex As Exception
            ' The other end went away.
        End Try
    End Sub

    Private Function Accepted(ByVal unit As Byte) As Boolean
        Return unit = Address OrElse unit = 0
    End Function

    ''' <summary>Modbus TCP: transaction, protocol, length, unit, then the PDU.</summary>
    Private Sub ServeTcp(ByVal s As NetworkStream)
        Dim head(6) As Byte
        While ReadFull(s, head, 0, 7)
            Dim n As Integer = head(4) * 256 + head(5) - 1
            If n < 1 OrElse n > 253 Then Exit While
            Dim pdu(n - 1) As Byte
            If Not ReadFull(s, pdu, 0, n) Then Exit While
            If Not Accepted(head(6)) Then Continue While
            Dim r() As Byte = Map.Process(pdu)
            Dim frame(6 + r.Length) As Byte
            Array.Copy(head, frame, 4)
            frame(4) = CByte((r.Length + 1) >> 8) : frame(5) = CByte((r.Length + 1) And &HFF) : frame(6) = head(6)
            Array.Copy(r, 0, frame, 7, r.Length)
            s.Write(frame, 0, frame.Length)
        End While
    End Sub

    ''' <summary>RTU: address, PDU, CRC16 low byte first. A frame with a bad CRC or another address gets no answer.</summary>
    Private Sub ServeRtu(ByVal s As NetworkStream)
        Dim buf(299) As Byte
        While ReadFull(s, buf, 0, 2)
            Dim length As Integer
            Select Case buf(1)
                Case 1, 3, 5, 6, 9
                    If Not ReadFull(s, buf, 2, 6) Then Exit While
                    length = 8
                Case 10
                    If Not ReadFull(s, buf, 2, 3) Then Exit While
                    length = 7 + buf(4)
                    If Not ReadFull(s, buf, 5, length - 5) Then Exit While
                Case Else
                    ' Unknown function: the frame is whatever arrives before a short pause.
                    Thread.Sleep(30)
                    length = 2
                    While s.DataAvailable AndAlso length < buf.Length
                        length += s.Read(buf, length, buf.Length - length)
                    End While
            End Select
            If length < 4 OrElse Crc16(buf, length - 2) <> buf(length - 2) + buf(length - 1) * 256 Then Continue While
            If Not Accepted(buf(0)) Then Continue While
            Dim pdu(length - 4) As Byte
            Array.Copy(buf, 1, pdu, 0, length - 3)
            Dim r() As Byte = Map.Process(pdu)
            Dim frame(r.Length + 2) As Byte
            frame(0) = buf(0)
            Array.Copy(r, 0, frame, 1, r.Length)
            Dim crc As Integer = Crc16(frame, r.Length + 1)
            frame(r.Length + 1) = CByte(crc And &HFF) : frame(r.Length + 2) = CByte(crc >> 8)
            s.Write(frame, 0, frame.Length)
        End While
    End Sub

    Private Function ReadFull(ByVal s As NetworkStream, ByVal buf() As Byte, ByVal offset As Integer, ByVal count As Integer) As Boolean
        While count > 0
            Dim n As Integer = s.Read(buf, offset, count)
            If n <= 0 Then Return False
            offset += n : count -= n
        End While
        Return True
    End Function

    ''' <summary>Modbus CRC16 (polynomial A001h, start FFFFh) of the first n bytes.</summary>
    Public Function Crc16(ByVal data() As Byte, ByVal n As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To n - 1
            crc = crc Xor data(i)
            For b As Integer = 0 To 7
                crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Return crc
    End Function
End Module
