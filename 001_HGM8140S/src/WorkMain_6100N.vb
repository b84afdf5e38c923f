' Runs a device communication loop, one step per call to Main_BigCycle, with the shared counter
' WorkNum choosing the step. Case 2 polls alarm bits and live values over Modbus-style function
' codes (1 read coils, 3 read registers, 5 write coil, 6 write register) and then picks the next
' pending ComCmd request. The other cases each serve one request: remote control, configuration
' read or write, event logs, calibration writes, or the character table. Most step results and
' errors go through globals such as InData, ProgressBar and the ComCmd flags. The module also
' holds the debugPrint file logger and a byte-to-hex formatter.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO

Module WorkMain_6100N

    ''' <summary>
    ''' Only the ordinary, non-exception path of debugPrint checks this flag. Exception messages
    ''' ignore it.
    ''' </summary>
    Public debugFlag As Boolean = True 'Debug开关，可以关闭Debug,不输出Debug信息到窗口
    ''' <summary>
    ''' Also decides whether debugPrint builds the Log.txt path at all when exceptionFlag is False.
    ''' </summary>
    Public debugLogFile As Boolean = True '可以选择是否输出调试日志到文件
    ''' <summary>
    ''' The exception branch of debugPrint runs only when this flag and the exceptionFlag argument
    ''' are both True.
    ''' </summary>
    Public debugException As Boolean = True '出现异常发生时输出异常到Log文件

    ''' <summary>
    ''' Raised only from Case 10, after ReadMoreEventlog_Small succeeds. It takes the place of the
    ''' message box that the other reads show.
    ''' </summary>
    Public Event ReadMoreOverEvent_Small() '改变RUT50-系列连接到第几个

    '********************************************************************************************
    '-----------------------------通讯-------------------------------------
    Sub Main_BigCycle()
        Dim k As Integer
        ' This increment drives the state machine. A case that sets WorkNum to N makes the next
        ' call run Case N+1. Setting it to 0 on failure makes the next call run Case 1, which
        ' drops every pending command.
        WorkNum = WorkNum + 1

        ' While WriteJZData is above zero, each call jumps straight to Case 9 whatever WorkNum
        ' holds. Every way out of Case 9 must therefore set it back to 0, or the loop stays there.
        If ComCmd.WriteJZData > 0 Then
            WorkNum = 9 '写校准参数
        End If

        Select Case WorkNum '响应各种命令
            ' Case 1 is the reset point. It clears all one-shot requests and re-arms the LCD,
            ' mode-config and character-table reads.
            Case 1
                ComCmd.RConfig = False
                ComCmd.WConfig = False
                ComCmd.RData = 0 '下一个读
                ComCmd.RLCDDisPlay = True
                ComCmd.RModeConfig = True
                ComCmd.WriteJZData = 0
                ComCmd.RemoteControl = 0
                ComCmd.ReadEventLog = False
                ComCmd.ClrEventLog = False
                ComCmd.ReadMoreEventLog_Big = False
                ComCmd.ReadMoreEventLog_Small = False
                ComCmd.ClrMoreEventLog = False
                ComCmd.ReadUcode = True
                ComCmd.WriteMAC = False
                ComCmd.WritePicture = False
                AlarmType = _AlarmType.无
                ProgressBar.Visible = False
                ProgressBar.Value = 0
                If Com_Err = False Then
                    Com_Refresh = True
                End If
                ' On TCP/IP, WorkNum stays 1, so Case 2 polls next. On any other link it jumps to
                ' 11, so Case 12 reads the character table that ReadUcode just requested.
                If ComStyle = _ComType.TCPIP Then '清除USB通讯的循环队列
                Else
                    WorkNum = 11 '直接跳到读模块ZK
                End If

            Case 2

                ' Function code 1 reads 176 coil points. The first byte of RealTimeByteData
                ' carries the alarm bits tested below.
                If ReadWriteData(ModAddr, 1, Addr_JianKong, 176, 0, -1) = False Then '读取所有线圈的状态 0014h-0017h 读取三组温度,
                    WorkNum = 0
                    Exit Sub
                Else
                    ' The bits are tested in the order 2, 4, 5, 1, so the first set bit wins. For
                    ' example, with bits 1 and 4 both set, AlarmType becomes 关机报警.
                    If BitByteN(RealTimeByteData(0), 2) Then '读S2[C] F1
                        AlarmType = _AlarmType.警告
                    ElseIf BitByteN(RealTimeByteData(0), 4) Then
                        AlarmType = _AlarmType.关机报警
                    ElseIf BitByteN(RealTimeByteData(0), 5) Then
                        AlarmType = _AlarmType.紧急停车
                    ElseIf BitByteN(RealTimeByteData(0), 1) Then
                        AlarmType = _AlarmType.传感器故障
                    Else
                        AlarmType = _AlarmType.无
                    End If

                    ' If ReadMonitorData is off, WorkNum stays 2 and the next call simply moves on
                    ' to Case 3.
                    If ComCmd.ReadMonitorData Then
                        If ReadWriteData(ModAddr, 3, Addr_Monitor, Monitor.总数, 0, -1) = False Then '读所有实时数据
                            WorkNum = 0
                            Exit Sub
                        Else
                            For k = 0 To Monitor.总数 - 1
                                RealTimeData(k) = InData(k)
                            Next
                            ' Starting from 0, six passes only increment the counter, and the
                            ' seventh sees 6. That pass reloads the four config blocks and resets
                            ' the counter, so the blocks refresh once every seven monitor reads.
                            If ReadModdataCount > 5 Then
                                ReadModdataCount = 0
                                If BigConfig_1000.ReadModValue = False Then
                                    WorkNum = 0
                                    Exit Sub
                                End If

                                If BigConfig_2000.ReadModValue = False Then
                                    WorkNum = 0
                                    Exit Sub
                                End If
                                If BigConfig_SensorAlarm_2800.ReadModValue = False Then
                                    WorkNum = 0
                                    Exit Sub
                                End If
                                If BigConfig_Strings_4000.ReadModValue = False Then
                                    WorkNum = 0
                                    Exit Sub
                                End If
                                ' Any failed block read exits earlier, so the strings are rebuilt
                                ' only from a full set of reloaded blocks.
                                Config_To_Strings_Monitor()
                            Else
                                ReadModdataCount = ReadModdataCount + 1
                            End If
                            '*************************************读取校准电压值DA2****************************************************************
                            If ComCmd.ReadJZData Then
                                If ReadWriteData(ModAddr, 3, Addr_Adjust_1081, Adjust.总数, 0, -1) = False Then '读选择的校准DA值
                                    WorkNum = 0
                                    Exit Sub
                                Else
                                    For k = 0 To Adjust.总数 - 1
                                        JZSJData(k) = InData(k)
                                    Next
                                End If
                            End If
                            '********************************************************************************************************************
                            If ComCmd.RModeConfig Then
                                WorkNum = 2 '循环读取同步时钟和实时数据
                            ElseIf ComCmd.RemoteControl Then
                                WorkNum = 3
                            ElseIf ComCmd.RConfig Then
                                WorkNum = 4
                            ElseIf ComCmd.WConfig Then
                                WorkNum = 5
                            ElseIf ComCmd.ReadEventLog Then
                                WorkNum = 6
                            ElseIf ComCmd.ClrEventLog Then
                                WorkNum = 7
                            ElseIf ComCmd.WriteJZData = &HFFFFFFFFFFFFFFFFUL Then
                                WorkNum = 8

                            ElseIf ComCmd.ReadMoreEventLog_Big Or ComCmd.ReadMoreEventLog_Small Then
                                WorkNum = 9

                            ElseIf ComCmd.ClrMoreEventLog Then
                                WorkNum = 10

                            ElseIf ComCmd.ReadUcode Then
                                WorkNum = 11
                            Else
                                ' With nothing pending, the next call runs Case 2 again, so
                                ' polling repeats.
                                WorkNum = 1 '循环读取
                            End If
                        End If
                    End If
                End If

            Case 3
                ' RModeConfig is used up here. The counter then walks through Cases 4 to 12, which
                ' do nothing unless their own flag is set, until Case Else sends it back to
                ' polling.
                If ComCmd.RModeConfig = True Then
                    ComCmd.RModeConfig = False
                End If

            Case 4
                ' RemoteControl holds the coil number plus one, so 0 means no request; a value of
                ' 3 writes coil 2. &HFF00 is the Modbus "coil on" value for function code 5. The
                ' flag is cleared on both outcomes, so each request is sent at most once.
                If ComCmd.RemoteControl Then '远程控制
                    If ReadWriteData(ModAddr, 5, ComCmd.RemoteControl - 1, &HFF00, 0, -1) = False Then
                        WorkNum = 0
                        ComCmd.RemoteControl = 0
                        Exit Sub
                    Else
                        ComCmd.RemoteControl = 0
                    End If
                End If

            Case 5
                ' Returning early leaves WorkNum at 5, so the counter walks on to Case 12. After
                ' reading the table, Case 12 sets WorkNum back to 4 so that this case runs again.
                If ComCmd.ReadUcode Then '读取字库信息中
                    Exit Sub
                End If
                If ComCmd.RConfig Then '读取配置中......
                    If ReadConfig(BigConfig_1000, 20) = False Then
                        ' Both outcomes put the 口令 entry back to its initial value, so the value
                        ' just read from the module does not stay in it.
                        RestoreInitPassword()
                    Else
                        RestoreInitPassword()
                        ' The blocks are read in this fixed order. Any failure exits with RConfig
                        ' still set.
                        If ReadConfig(BigConfig_1106, 30) = False Then Exit Sub
                        If ReadConfig(BigConfig_2000, 40) = False Then Exit Sub
                        If ReadConfig(BigConfig_Display_2200, 45) = False Then Exit Sub
                        If ReadConfig(BigConfig_IP_2500, 50) = False Then Exit Sub
                        If ReadConfig(BigConfig_UserInput_2600, 60) = False Then Exit Sub
                        If ReadConfig(BigConfig_UserOutput_2650, 70) = False Then Exit Sub

                        If ReadConfig(BigConfig_SensorAlarm_2800, 75) = False Then Exit Sub

                        If ReadConfig(BigConfig_Strings_4000, 90) = False Then Exit Sub
                        ' Runs only after every block, including 4000, has been read.
                        Config_To_Strings()
                        ProgressBar.Value = 100 '配置已更新  更新模式配置
                        ProgressBar.Visible = False
                        ProgressBar.Value = 0
                        ComCmd.RConfig = False

                        ' ReadValueFlag is True only while fr is toggled, and is set back to False
                        ' right after.
                        ReadValueFlag = True '不刷新显示
                        fr.Enabled = False
                        fr.Enabled = True
                        ReadValueFlag = False

                        MsgBox(Info(info_Text.读取配置完成), MsgBoxStyle.Information, Info(info_Text.提示))
                    End If
                End If

            Case 6
                ' Same deferral as Case 5: Case 12 later sets WorkNum to 5 so that this case runs
                ' again.
                If ComCmd.ReadUcode Then '读取字库信息中
                    Exit Sub
                End If
                If ComCmd.WConfig Then '写入配置中
                    ' A wrong password only clears the request and hides the bar. Unlike a
                    ' communication failure, no message box is shown.
                    Select Case ReadModulePassword()
                        Case ReadPWResult.通讯失败
                            ComCmd.WConfig = False
                            MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        Case ReadPWResult.密码错误
                            ComCmd.WConfig = False
                            ProgressBar.Visible = False
                        Case Else '密码正确
                            ReadValueFlag = False
                            fr.Enabled = False
                            fr.Enabled = True
                            ProgressBar.Visible = True
                            '读取通讯中......
                            If ReadModConfig(BigConfig_1000, 5) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_1106, 7) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_2000, 10) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_Display_2200, 13) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_IP_2500, 15) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_UserInput_2600, 16) = False Then Exit Sub '获取当前模式
                            If ReadModConfig(BigConfig_UserOutput_2650, 18) = False Then Exit Sub '获取当前模式

                            If ReadModConfig(BigConfig_SensorAlarm_2800, 20) = False Then Exit Sub '获取当前模式

                            If ReadModConfig(BigConfig_Strings_4000, 25) = False Then Exit Sub '获取当前模式

                            '写入模式......
                            If WriteConfig(BigConfig_1000, 25, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_1106, 30, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_2000, 35, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_Display_2200, 40, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_IP_2500, 45, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_UserInput_2600, 50, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_UserOutput_2650, 55, 5) = False Then Exit Sub
                            If WriteConfig(BigConfig_SensorAlarm_2800, 60, 5) = False Then Exit Sub

                            ' Order matters here. Strings_To_Config, and over USB also WriteZiKu,
                            ' run before block 4000 is written, so that block carries the
                            ' converted text.
                            If Strings_To_Config() = False Then '更新文字
                                ComCmd.WConfig = False
                                ProgressBar.Visible = False
                                MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
                                Exit Sub
                            End If
                            If USB_Com = True Then
                                If WriteZiKu() = False Then '写字库
                                    ComCmd.WConfig = False
                                    ProgressBar.Visible = False
                                    MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
                                    Exit Sub
                                End If
                            End If

                            If WriteConfig(BigConfig_Strings_4000, 90, 10) = False Then Exit Sub

                            ' The picture is sent only when requested and only over USB. This is
                            ' the one write failure that also restores the initial password.
                            If ComCmd.WritePicture = True And USB_Com = True Then
                                If WritePicture() = False Then
                                    WorkNum = 0
                                    ComCmd.WConfig = False
                                    ProgressBar.Visible = False
                                    RestoreInitPassword()
                                    MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
                                    Exit Sub
                                End If
                            End If

                            ComCmd.WConfig = False
                            ProgressBar.Visible = False
                            ' Setting ReadUcode makes a later pass through Case 12 read the
                            ' character table again.
                            ComCmd.ReadUcode = True
                            MsgBox(Info(info_Text.模块配置写入完成), MsgBoxStyle.Information, Info(info_Text.提示))
                    End Select
                End If

            Case 7
                If ComCmd.ReadEventLog Then

                    ' ReadEventLog is cleared on both outcomes, so one request gives at most one
                    ' read attempt.
                    If ReadEventlog() Then
                        ProgressBar.Visible = False
                        ComCmd.ReadEventLog = False
                        MsgBox(Info(info_Text.读历史记录成功), MsgBoxStyle.Information, Info(info_Text.提示))
                    Else
                        WorkNum = 0
                        ComCmd.ReadEventLog = False '清除该命令，防止读历史记录失败后不停的读
                        ProgressBar.Visible = False
                        MsgBox(Info(info_Text.读历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                        Exit Sub
                    End If
                End If

            Case 8
                '******************************************************************************************************************************************************
                If ComCmd.ClrEventLog Then '清除通讯中....
                    Select Case ReadModulePassword()
                        Case ReadPWResult.通讯失败
                            ComCmd.ClrEventLog = False
                            MsgBox(Info(info_Text.清除历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        Case ReadPWResult.密码错误
                            ComCmd.ClrEventLog = False
                            ProgressBar.Visible = False
                        Case Else '密码正确
                            ' ClrEventLog ends up False on every outcome. Whether the clear
                            ' succeeded shows only in the message box.
                            If ClearEvent() = False Then
                                MsgBox(Info(info_Text.清除历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                                ComCmd.ClrEventLog = False
                            Else
                                MsgBox(Info(info_Text.清除历史记录成功), MsgBoxStyle.Information, Info(info_Text.提示))
                            End If
                            ComCmd.ClrEventLog = False
                    End Select
                End If
                '******************************************************************************************************************************************************
            Case 9
                If ComCmd.WriteJZData <> 0 Then '写校准参数
                    Select Case ReadModulePassword()
                        Case ReadPWResult.通讯失败
                            ComCmd.WriteJZData = 0
                            MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        Case ReadPWResult.密码错误
                            ComCmd.WriteJZData = 0
                            ProgressBar.Visible = False
                        Case Else '密码正确

                            ' There are two addressing modes. WriteJZDataArr pairs each value with
                            ' the low 16 bits of its own JZDataAddrBuf entry. Otherwise the values
                            ' go to consecutive registers starting at the low 16 bits of
                            ' WriteJZData. In both modes, entries equal to &HFFFF are skipped.
                            If ComCmd.WriteJZDataArr Then
                                For k = 0 To JZDataBuf.Length - 1
                                    If JZDataBuf(k) <> &HFFFF Then
                                        If ReadWriteData(0, 6, JZDataAddrBuf(k) And &HFFFF, JZDataBuf(k), 0, -1) = False Then
                                            WorkNum = 0
                                            ComCmd.WriteJZData = 0
                                            ComCmd.WriteJZDataArr = False
                                            Exit Sub
                                        End If
                                    End If
                                Next
                            Else
                                For k = 0 To JZDataBuf.Length - 1
                                    If JZDataBuf(k) <> &HFFFF Then
                                        ' For example, a low word of &H0100 with JZDataBuf {5,
                                        ' &HFFFF, 7} writes 5 to &H0100, skips &H0101, and writes
                                        ' 7 to &H0102.
                                        If ReadWriteData(0, 6, (ComCmd.WriteJZData And &HFFFF) + k, JZDataBuf(k), 0, -1) = False Then
                                            WorkNum = 0
                                            ComCmd.WriteJZData = 0
                                            Exit Sub
                                        End If
                                    End If
                                Next
                            End If

                            ' Clearing both flags ends the forced jump to Case 9 at the top of the
                            ' sub.
                            ComCmd.WriteJZData = 0
                            ComCmd.WriteJZDataArr = False
                    End Select
                End If

            Case 10
                ' Big is served before Small. If Big fails, the sub exits before Small is tried.
                If ComCmd.ReadMoreEventLog_Big = True Or ComCmd.ReadMoreEventLog_Small = True Then
                    If ComCmd.ReadMoreEventLog_Big = True Then
                        If ReadMoreEventlog_Big() Then
                            ProgressBar.Visible = False
                            ComCmd.ReadMoreEventLog_Big = False
                            MsgBox(Info(info_Text.读历史记录成功), MsgBoxStyle.Information, Info(info_Text.提示))
                        Else
                            WorkNum = 0
                            ComCmd.ReadMoreEventLog_Big = False '清除该命令，防止读历史记录失败后不停的读
                            ProgressBar.Visible = False
                            MsgBox(Info(info_Text.读历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
                    If ComCmd.ReadMoreEventLog_Small = True Then
                        If ReadMoreEventlog_Small(MoreEventRecord_SmallAddr) Then '每页10条记录，读取第几页传到函数中[页码-1]
                            ProgressBar.Visible = False
                            ComCmd.ReadMoreEventLog_Small = False
                            ' Success raises an event instead of showing a message box.
                            RaiseEvent ReadMoreOverEvent_Small() '改变RUT50-系列连接到第几个
                        Else
                            WorkNum = 0
                            ComCmd.ReadMoreEventLog_Small = False '清除该命令，防止读历史记录失败后不停的读
                            ProgressBar.Visible = False
                            MsgBox(Info(info_Text.读历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        End If
                    End If
                End If

            Case 11
                If ComCmd.ClrMoreEventLog Then '清除通讯中....
                    Select Case ReadModulePassword()
                        Case ReadPWResult.通讯失败
                            ComCmd.ClrMoreEventLog = False
                            MsgBox(Info(info_Text.清除历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                            Exit Sub
                        Case ReadPWResult.密码错误
                            ComCmd.ClrMoreEventLog = False
                            ProgressBar.Visible = False
                        Case Else '密码正确
                            ' ClrMoreEventLog ends up False on every outcome. Only the message box
                            ' tells success from failure.
                            If ClearMoreEvent() = False Then
                                MsgBox(Info(info_Text.清除历史记录失败), MsgBoxStyle.Information, Info(info_Text.提示))
                                ComCmd.ClrMoreEventLog = False
                            Else
                                MsgBox(Info(info_Text.清除历史记录成功), MsgBoxStyle.Information, Info(info_Text.提示))
                            End If
                            ComCmd.ClrMoreEventLog = False
                    End Select
                End If

            Case 12
                If ComCmd.ReadUcode Then '开始读ZK
                    ' The flag is cleared before reading. A failed read sets WorkNum to 0, and
                    ' Case 1 then sets ReadUcode again, so the table read is retried. Over TCP/IP
                    ' nothing is read at all.
                    ComCmd.ReadUcode = False
                    If ComStyle = _ComType.TCPIP Then Exit Sub
                    If ReadWriteData(ModAddr, 3, UnicodeAddr_Read, 4, 0, -1) = False Then '读字库中字符的数量
                        WorkNum = 0
                        Exit Sub
                    Else
                        ' The first register of the count read gives how many registers to fetch
                        ' from &H7534.
                        ZK_Num_HZ = InData(0)
                        If ReadWriteData(ModAddr, 3, &H7534S, ZK_Num_HZ, 0, -1) = False Then '读字库中的字符
                            WorkNum = 0
                            Exit Sub
                        End If

                        StrWord = ""
                        OtherWord = ""
                        ' The first ConstHZ_Num characters go to StrWord and the rest to
                        ' OtherWord. For example, with ZK_Num_HZ = 10 and ConstHZ_Num = 6, indexes
                        ' 0–5 go to StrWord and 6–9 to OtherWord.
                        For k = 0 To ConstHZ_Num - 1
                            StrWord = StrWord & ChrW(InData(k))
                        Next
                        For k = ConstHZ_Num To ZK_Num_HZ - 1
                            OtherWord = OtherWord & ChrW(InData(k))
                        Next

                        ' These send the next call back to a configuration read or write that Case
                        ' 5 or 6 deferred. WConfig is tested last, so it wins when both are set.
                        If ComCmd.RConfig Then WorkNum = 4
                        If ComCmd.WConfig Then WorkNum = 5
                    End If

                End If


            Case Else
                ' The next call runs Case 2, so every walk through the cases ends back in polling.
                WorkNum = 1 '循环读取 当前告警,电池电压,等实时数据
        End Select
    End Sub

    ''' <summary>
    ''' Clears IFWriteContrPassword and puts the 口令 entry of BigConfig_1000 back to its initial
    ''' value.
    ''' </summary>
    Sub RestoreInitPassword()
        IFWriteContrPassword = False
        BigConfig_1000.ConfigList(Config_1000.口令).IndataValue = BigConfig_1000.ConfigList(Config_1000.口令).InitValue '远程控制密码
    End Sub

    ''' <summary>
    ''' Appends msg plus CRLF to a log file, and swallows any I/O error so logging never throws to
    ''' the caller.
    ''' </summary>
    Sub debugPrint(ByVal msg As String, Optional ByVal exceptionFlag As Boolean = False)
        Dim strLogPath As String = ""
        Dim strDebugLogPath As String = ""

        ' The Log.txt path under the all-users application data folder is built only here.
        ' Otherwise it stays empty, and the non-exception branch exits.
        If exceptionFlag Or debugLogFile Then
            strDebugLogPath = (My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData) & "\Log.txt"
        End If

        ' Exception messages take this branch only when debugException is also True.
        If exceptionFlag And debugException Then
            Try
                If (FileLen(strLogPath) > 512 * 1024) Then
                    FileCopy(strLogPath, strLogPath & Format(Now, "yyyyMMddHHmmss") & ".txt")
                    File.Create(strLogPath).Close() '清空
                End If

                File.AppendAllText(strLogPath, msg & vbCrLf)

                ' The message is appended only if Log.txt already exists; debugPrint never creates
                ' the file.
                If File.Exists(strDebugLogPath) Then
                    ' Past 524288 bytes (512 × 1024), the file is copied to its full path with
                    ' yyyyMMddHHmmss and ".txt" appended. It is then truncated to zero length
                    ' before the message is appended.
                    If (FileLen(strDebugLogPath) > 512 * 1024) Then
                        FileCopy(strDebugLogPath, strDebugLogPath & Format(Now, "yyyyMMddHHmmss") & ".txt")
                        File.Create(strDebugLogPath).Close() '清空
                    End If
                    File.AppendAllText(strDebugLogPath, msg & vbCrLf)
                End If

            Catch ex As Exception
            End Try
        Else
            ' An ordinary message is logged only when both debugFlag and debugLogFile are True.
            If (debugFlag = False) Then Exit Sub
            If (debugLogFile = False) Then Exit Sub
            Try
                If File.Exists(strDebugLogPath) Then
                    If (FileLen(strDebugLogPath) > 512 * 1024) Then
                        FileCopy(strDebugLogPath, strDebugLogPath & Format(Now, "yyyyMMddHHmmss") & ".txt")
                        File.Create(strDebugLogPath).Close() '清空
                    End If
                    File.AppendAllText(strDebugLogPath, msg & vbCrLf)
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits with a space before it: {&amp;H0A, &amp;HFF}
    ''' gives " 0A FF". A Nothing or empty array gives an empty string.
    ''' </summary>
    Public Function ByteArray2HexString(ByVal data() As Byte) As String
        Dim strHexString As String = ""
        Dim strTmp As String = ""
        If (Not data Is Nothing AndAlso data.Length > 0) Then
            For Each b As Byte In data
                strTmp = Hex(b)
                ' Hex drops leading zeros, so single digits are padded to keep every byte two
                ' characters wide.
                If (strTmp.Length = 1) Then
                    strTmp = "0" + strTmp
                End If
                strHexString = strHexString & " " & strTmp
            Next
        End If
        Return strHexString
    End Function
End Module
