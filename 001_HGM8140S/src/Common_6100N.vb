Option Strict Off
Imports System.IO.Ports
Imports System.Net.Sockets

''' <summary>
''' The model's messages and the link to the module: Modbus functions 1, 3, 5 and 6 as RTU frames
''' over a serial port or as Modbus TCP frames, the controller's own functions 9 and 10, and the
''' block, password and record exchanges that the cycle in WorkMain_6100N calls.
''' </summary>
Public Module Common_6100N

    ''' <summary>The answers of ReadModulePassword.</summary>
    Public Enum ReadPWResult
        通讯失败
        密码错误
        密码正确
    End Enum

    ''' <summary>True when the link is the module's USB serial device; the font table and picture go only over USB.</summary>
    Public USB_Com As Boolean

    ''' <summary>The main window's progress bar, as SmartGen.Common holds it.</summary>
    Public ReadOnly Property ProgressBar As ToolStripProgressBar
        Get
            Return SmartGen.Common.ProgressBar
        End Get
    End Property

    ''' <summary>The message for the key in the current language.</summary>
    Public Function Info(ByVal key As info_Text) As String
        Dim t() As String
        Select Case key
            Case info_Text.提示 : t = {"提示", "Prompt", "提示"}
            Case info_Text.警告 : t = {"警告", "Warning", "警告"}
            Case info_Text.误差太大_不能写入 : t = {"误差太大，不能写入！", "Error too large, can not write!", "誤差太大，不能寫入！"}
            Case info_Text.传感器公共端是否已接地 : t = {"传感器公共端是否已接地？", "Is the sensor common end grounded?", "傳感器公共端是否已接地？"}
            Case info_Text.读取配置完成 : t = {"读取配置完成！", "Configuration read!", "讀取配置完成！"}
            Case info_Text.写入数据失败 : t = {"写入数据失败！", "Failed to write data!", "寫入數據失敗！"}
            Case info_Text.模块配置写入完成 : t = {"模块配置写入完成！", "Module configuration written!", "模塊配置寫入完成！"}
            Case info_Text.读历史记录成功 : t = {"读历史记录成功！", "Event log read!", "讀歷史記錄成功！"}
            Case info_Text.读历史记录失败 : t = {"读历史记录失败！", "Failed to read the event log!", "讀歷史記錄失敗！"}
            Case info_Text.清除历史记录失败 : t = {"清除历史记录失败！", "Failed to clear the event log!", "清除歷史記錄失敗！"}
            Case info_Text.清除历史记录成功 : t = {"清除历史记录成功！", "Event log cleared!", "清除歷史記錄成功！"}
            Case info_Text.请输入密码 : t = {"请输入密码", "Please enter the password", "請輸入密碼"}
            Case Else : t = {"密码错误！", "Wrong password!", "密碼錯誤！"}
        End Select
        Return t(SmartGen.Common.Language)
    End Function

    ''' <summary>Fills the combo box with the items of the current language.</summary>
    Public Sub AddComboItem(ByVal cb As ComboBox, ByVal itemsC() As String, ByVal itemsTW() As String, ByVal itemsE() As String)
        cb.Items.Clear()
        Select Case SmartGen.Common.Language
            Case SmartGen.Common._Language.Simp_Chinese : cb.Items.AddRange(itemsC)
            Case SmartGen.Common._Language.Trad_Chinese : cb.Items.AddRange(itemsTW)
            Case Else : cb.Items.AddRange(itemsE)
        End Select
    End Sub

    ' ---- The link ----
    ' Register layout of the records:
    '   EventAddr, MoreEventAddr: word 0 the number of records, word 1 the newest record, then 99
    '   records of four words: event code (flag number group × 8 + bit in JianKong order),
    '   (year - 2000) × 256 + month, day × 256 + hour, minute × 256 + second.
    '   The samples of stored record i lie at MoreEventSampleAddr + i × 200: one page of ten
    '   samples, each the twenty readings of enum_MoreEventRecord_Small.
    '   Functions 9 and 10 address a table: 1 the font glyphs, 2 the picture.

    Public Const MoreEventSampleAddr As UInt32 = 40000
    ''' <summary>Milliseconds to wait for an answer.</summary>
    Public ComTimeOut As Integer = 500
    Private TransactionId As UShort

    ''' <summary>
    ''' Function 1 reads Value coils from Register into RealTimeByteData, 3 reads Value holding
    ''' registers into InData (125 at most a request), 5 writes coil Register (Value &amp;HFF00 on, 0
    ''' off) and 6 writes Value to register Register. False, with ComData_Err set, when the exchange fails.
    ''' </summary>
    Public Function ReadWriteData(ByVal Addr As Byte, ByVal Func As Byte, ByVal Register As Integer, ByVal Value As Long, ByVal a As Integer, ByVal b As Integer) As Boolean
        Dim r() As Byte
        Select Case Func
            Case 3
                If InData Is Nothing OrElse InData.Length < Value Then ReDim Preserve InData(Value - 1)
                For done As Integer = 0 To Value - 1 Step 125
                    Dim n As Integer = Math.Min(125, Value - done)
                    r = Exchange(Addr, New Byte() {3, (Register + done) >> 8 And &HFF, (Register + done) And &HFF, n >> 8, n And &HFF})
                    If r Is Nothing OrElse r.Length < 2 + 2 * n Then Return LinkResult(False)
                    For i As Integer = 0 To n - 1
                        InData(done + i) = r(2 + 2 * i) * 256US + r(3 + 2 * i)
                    Next
                Next
                Return LinkResult(True)
            Case 1
                r = Exchange(Addr, New Byte() {1, Register >> 8 And &HFF, Register And &HFF, Value >> 8, Value And &HFF})
                If r Is Nothing OrElse r.Length < 2 + r(1) Then Return LinkResult(False)
                If RealTimeByteData.Length < r(1) Then ReDim Preserve RealTimeByteData(r(1) - 1)
                Array.Copy(r, 2, RealTimeByteData, 0, r(1))
                Return LinkResult(True)
            Case Else ' 5, 6: the answer repeats the request
                Dim q() As Byte = {Func, Register >> 8 And &HFF, Register And &HFF, Value >> 8 And &HFF, Value And &HFF}
                r = Exchange(Addr, q)
                Return LinkResult(r IsNot Nothing AndAlso r.Length = 5 AndAlso r(3) = q(3) AndAlso r(4) = q(4))
        End Select
    End Function

    ''' <summary>
    ''' The controller's own functions on table Register: 9 gives it command Value, 10 writes the
    ''' Value bytes given as hex digits in HexData, in frames of at most 240 bytes.
    ''' </summary>
    Public Function ReadWrite_09_10(ByVal Addr As Byte, ByVal Func As Byte, ByVal Register As Integer, ByVal a As Integer, ByVal Value As Integer, ByVal HexData As String) As Boolean
        If Func = 9 Then
            Dim r() As Byte = Exchange(Addr, New Byte() {9, Register >> 8 And &HFF, Register And &HFF, Value >> 8 And &HFF, Value And &HFF})
            Return LinkResult(r IsNot Nothing AndAlso r.Length = 5)
        End If
        For done As Integer = 0 To Value - 1 Step 240
            Dim n As Integer = Math.Min(240, Value - done)
            Dim q(3 + n) As Byte
            q(0) = 10 : q(1) = Register >> 8 And &HFF : q(2) = Register And &HFF : q(3) = n
            For i As Integer = 0 To n - 1
                q(4 + i) = Convert.ToByte(HexData.Substring((done + i) * 2, 2), 16)
            Next
            Dim r() As Byte = Exchange(Addr, q)
            If r Is Nothing OrElse r.Length <> 4 Then Return LinkResult(False)
        Next
        Return LinkResult(True)
    End Function

    Private Function LinkResult(ByVal ok As Boolean) As Boolean
        ComData_Err = Not ok
        Return ok
    End Function

    ''' <summary>Sends one request and gives the answer's PDU, or Nothing for no answer, a bad frame or an exception answer.</summary>
    Private Function Exchange(ByVal Addr As Byte, ByVal pdu() As Byte) As Byte()
        Dim r() As Byte
        Try
            If ComStyle = _ComType.TCPIP Then r = ExchangeTcp(Addr, pdu) Else r = ExchangeRtu(Addr, pdu)
        Catch ex As Exception
            Return Nothing
        End Try
        If r Is Nothing OrElse r.Length < 2 OrElse r(0) <> pdu(0) Then Return Nothing
        Return r
    End Function

    Private Function ExchangeTcp(ByVal Addr As Byte, ByVal pdu() As Byte) As Byte()
        If TcpLink Is Nothing OrElse Not TcpLink.Connected Then Return Nothing
        Dim s As NetworkStream = TcpLink.GetStream()
        While s.DataAvailable ' a late answer to an earlier request
            s.ReadByte()
        End While
        TransactionId = CUShort((TransactionId + 1) And &HFFFF)
        Dim q(6 + pdu.Length) As Byte
        q(0) = TransactionId >> 8 : q(1) = TransactionId And &HFF
        q(4) = (pdu.Length + 1) >> 8 : q(5) = (pdu.Length + 1) And &HFF : q(6) = Addr
        Array.Copy(pdu, 0, q, 7, pdu.Length)
        s.Write(q, 0, q.Length)
        Dim deadline As Date = Now.AddMilliseconds(ComTimeOut)
        Dim avail As Func(Of Integer, Boolean) = Function(ms) s.DataAvailable OrElse TcpLink.Client.Poll(ms * 1000, SelectMode.SelectRead)
        Dim read As Func(Of Byte(), Integer, Integer, Integer) = Function(buf, o, n) s.Read(buf, o, n)
        Do
            Dim head() As Byte = ReadBytes(avail, read, 7, deadline)
            If head Is Nothing Then Return Nothing
            Dim body() As Byte = ReadBytes(avail, read, head(4) * 256 + head(5) - 1, deadline)
            If body Is Nothing Then Return Nothing
            If head(0) = q(0) AndAlso head(1) = q(1) Then Return body
        Loop
    End Function

    Private Function ExchangeRtu(ByVal Addr As Byte, ByVal pdu() As Byte) As Byte()
        If COM Is Nothing OrElse Not COM.IsOpen Then Return Nothing
        COM.DiscardInBuffer()
        Dim q(pdu.Length + 2) As Byte
        q(0) = Addr
        Array.Copy(pdu, 0, q, 1, pdu.Length)
        Dim crc As Integer = Crc16(q, pdu.Length + 1)
        q(pdu.Length + 1) = crc And &HFF : q(pdu.Length + 2) = crc >> 8
        COM.Write(q, 0, q.Length)
        Dim deadline As Date = Now.AddMilliseconds(ComTimeOut)
        Dim avail As Func(Of Integer, Boolean) = AddressOf SerialWait
        Dim read As Func(Of Byte(), Integer, Integer, Integer) = Function(buf, o, n) COM.Read(buf, o, n)
        Dim head() As Byte = ReadBytes(avail, read, 3, deadline)
        If head Is Nothing Then Return Nothing
        ' The rest: exception code and CRC; byte count, data and CRC; or the repeated request.
        Dim rest As Integer
        If (head(1) And &H80) <> 0 Then
            rest = 2
        ElseIf head(1) = 1 OrElse head(1) = 3 Then
            rest = head(2) + 2
        ElseIf head(1) = 10 Then
            rest = 4
        Else
            rest = 5
        End If
        Dim tail() As Byte = ReadBytes(avail, read, rest, deadline)
        If tail Is Nothing Then Return Nothing
        Dim f(2 + rest) As Byte
        head.CopyTo(f, 0)
        tail.CopyTo(f, 3)
        If head(0) <> Addr OrElse Crc16(f, f.Length - 2) <> f(f.Length - 2) + f(f.Length - 1) * 256 Then Return Nothing
        Dim r(f.Length - 4) As Byte
        Array.Copy(f, 1, r, 0, r.Length)
        Return r
    End Function

    ''' <summary>Reads n bytes before the deadline, or gives Nothing.</summary>
    Private Function ReadBytes(ByVal avail As Func(Of Integer, Boolean), ByVal read As Func(Of Byte(), Integer, Integer, Integer), ByVal n As Integer, ByVal deadline As Date) As Byte()
        If n < 0 Then Return Nothing
        Dim buf(n - 1) As Byte
        Dim got As Integer = 0
        While got < n
            Dim ms As Integer = (deadline - Now).TotalMilliseconds
            If ms <= 0 OrElse Not avail(ms) Then Return Nothing
            Dim k As Integer = read(buf, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return buf
    End Function

    ''' <summary>Waits up to ms milliseconds for bytes from the serial port.</summary>
    Private Function SerialWait(ByVal ms As Integer) As Boolean
        Dim until As Date = Now.AddMilliseconds(ms)
        While COM.BytesToRead = 0
            If Now > until Then Return False
            Threading.Thread.Sleep(1)
        End While
        Return True
    End Function

    ''' <summary>Modbus CRC16 (polynomial &amp;HA001, start &amp;HFFFF) of the first n bytes; the frame carries it low byte first.</summary>
    Public Function Crc16(ByVal data() As Byte, ByVal n As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To n - 1
            crc = crc Xor data(i)
            For k As Integer = 0 To 7
                crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Return crc
    End Function

    ''' <summary>Reads the block into IndataValue and ModValue.</summary>
    Public Function ReadConfig(ByVal Con As BigConfig, ByVal Progress As Integer) As Boolean
        ProgressBar.Visible = True
        ProgressBar.Value = Progress
        If ReadWriteData(ModAddr, 3, Con.Address, Con.Length, 0, -1) = False Then Return False
        For i As Integer = 0 To Con.Length - 1
            Con.ConfigList(i).IndataValue = InData(i)
            Con.ConfigList(i).ModValue = InData(i)
        Next
        Return True
    End Function

    ''' <summary>Reads the block into ModValue only.</summary>
    Public Function ReadModConfig(ByVal Con As BigConfig, ByVal Progress As Integer) As Boolean
        ProgressBar.Value = Progress
        Return Con.ReadModValue()
    End Function

    ''' <summary>
    ''' Writes each entry whose IndataValue differs from ModValue, with function 6. The password
    ''' entry of BigConfig_1000 is written only when IFWriteContrPassword. The progress bar rises
    ''' from Progress by StepSize over the block.
    ''' </summary>
    Public Function WriteConfig(ByVal Con As BigConfig, ByVal Progress As Integer, ByVal StepSize As Integer) As Boolean
        For i As Integer = 0 To Con.Length - 1
            Dim c As SmartGen.Config = Con.ConfigList(i)
            If Con Is BigConfig_1000 AndAlso i = Config_1000.口令 AndAlso Not IFWriteContrPassword Then Continue For
            If c.IndataValue <> c.ModValue Then
                If ReadWriteData(ModAddr, 6, Con.Address + i, c.IndataValue, 0, -1) = False Then Return False
                c.ModValue = c.IndataValue
            End If
            ProgressBar.Value = Progress + StepSize * (i + 1) \ Con.Length
        Next
        Return True
    End Function

    ''' <summary>
    ''' Compares the module's password with the one last typed; when they differ, asks for it.
    ''' A wrong one is said and answered 密码错误; no answer from the module is 通讯失败.
    ''' </summary>
    Public Function ReadModulePassword() As ReadPWResult
        If ReadWriteData(ModAddr, 3, Addr_Config_1000 + Config_1000.口令, 1, 0, -1) = False Then Return ReadPWResult.通讯失败
        Dim pw As UInt16 = InData(0)
        If pw = ModPassword Then Return ReadPWResult.密码正确
        Dim s As String = InputBox(Info(info_Text.请输入密码), Info(info_Text.提示))
        If s = "" Then Return ReadPWResult.密码错误
        If IsNumeric(s) AndAlso Val(s) = pw Then
            ModPassword = pw
            Return ReadPWResult.密码正确
        End If
        MsgBox(Info(info_Text.密码错误), MsgBoxStyle.Information, Info(info_Text.提示))
        Return ReadPWResult.密码错误
    End Function

    ''' <summary>Reads the event log into EventRecord, newest first.</summary>
    Public Function ReadEventlog() As Boolean
        Return ReadRecords(EventAddr, False)
    End Function

    Public Function ClearEvent() As Boolean
        Return ReadWriteData(ModAddr, 6, EventAddr, 0, 0, -1)
    End Function

    ''' <summary>Reads the stored records into EventRecord, newest first, each with the address of its samples.</summary>
    Public Function ReadMoreEventlog_Big() As Boolean
        Return ReadRecords(MoreEventAddr, True)
    End Function

    Private Function ReadRecords(ByVal addr As UInt32, ByVal samples As Boolean) As Boolean
        ProgressBar.Visible = True
        If ReadWriteData(ModAddr, 3, addr, EventCount, 0, -1) = False Then Return False
        Dim count As Integer = Math.Min(InData(enum_MoreEventRecord_Big.历史记录数目), 99US)
        ReDim EventRecord(count - 1)
        For k As Integer = 0 To count - 1
            Dim i As Integer = (InData(enum_MoreEventRecord_Big.最新记录标号) - k + 99 * 2) Mod 99
            Dim w As Integer = enum_MoreEventRecord_Big.事件 + i * 4
            Dim code As Integer = InData(w)
            Dim group As Type = GetType(JianKong1).DeclaringType.GetNestedType("JianKong" & (code \ 8 + 1))
            Dim name As String = If(group Is Nothing, Nothing, [Enum].GetName(group, code Mod 8))
            With EventRecord(k)
                .EventItem = If(name, CStr(code))
                .EventType = If(.EventItem.Contains("跳闸"), "跳闸", If(.EventItem.Contains("警告"), "警告", If(.EventItem.Contains("停机") OrElse .EventItem.Contains("报警"), "停机", "事件")))
                .EventDate = String.Format("{0:0000}-{1:00}-{2:00}", 2000 + (InData(w + 1) >> 8), InData(w + 1) And &HFF, InData(w + 2) >> 8)
                .EventTime = String.Format("{0:00}:{1:00}:{2:00}", InData(w + 2) And &HFF, InData(w + 3) >> 8, InData(w + 3) And &HFF)
                If samples Then .MoreEvent_SmallAddr = MoreEventSampleAddr + i * 200
            End With
        Next
        Return True
    End Function

    ''' <summary>Reads the page of ten samples at Addr into MoreEventRecord.</summary>
    Public Function ReadMoreEventlog_Small(ByVal Addr As UInt32) As Boolean
        Dim n As Integer = enum_MoreEventRecord_Small.总数
        ' Decimals of each reading: volts, 0.01 Hz, 0.1 A, rpm, 0.1 V, 0.1 kW, sensors.
        Dim points() As Integer = {0, 0, 0, 0, 0, 0, 2, 1, 1, 1, 0, 1, 1, 0, 0, 0, 0, 0, 0, 0}
        ProgressBar.Visible = True
        If ReadWriteData(ModAddr, 3, Addr, 10 * n, 0, -1) = False Then Return False
        ReDim MoreEventRecord(9)
        For k As Integer = 0 To 9
            Dim o As ValueType = New _MoreEventRecord ' boxed once, so SetValue fills this copy
            For j As Integer = 0 To n - 1
                GetType(_MoreEventRecord).GetField([Enum].GetName(GetType(enum_MoreEventRecord_Small), j)).SetValue(o, SharedFun.GetMonitorValue(InData(k * n + j), points(j)))
            Next
            MoreEventRecord(k) = CType(o, _MoreEventRecord)
        Next
        Return True
    End Function

    Public Function ClearMoreEvent() As Boolean
        Return ReadWriteData(ModAddr, 6, MoreEventAddr, 0, 0, -1)
    End Function

    ''' <summary>
    ''' Sends Picture.bin from the program's folder to table 2 (clear, data, finish). With no such
    ''' file there is nothing to send.
    ''' </summary>
    Public Function WritePicture() As Boolean
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Picture.bin")
        If Not IO.File.Exists(file) Then Return True
        Dim data() As Byte = IO.File.ReadAllBytes(file)
        Return ReadWrite_09_10(0, 9, 2, 0, 0, "0") AndAlso
            ReadWrite_09_10(0, 10, 2, 0, data.Length, BitConverter.ToString(data).Replace("-", "")) AndAlso
            ReadWrite_09_10(0, 9, 2, 0, 2, "0")
    End Function

End Module
