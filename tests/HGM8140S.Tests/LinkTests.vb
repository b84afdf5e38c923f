Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Cmd = SmartGen.Common

''' <summary>
''' What the link does, carried out by the model's cycle against the controller stand-in, and the
''' rules of the exchange they rest on. Start values: stubs/Controller/Controller.txt.
''' </summary>
Public Class LinkTests

    <Fact>
    Public Sub ReadConfigurationBringsEveryBlockFromTheModule()
        Using h As New LinkHarness(), d As New Dialogs()
            h.UseTcp()
            h.Model.Main_Cycle() ' the first pass clears every command
            Cmd.ComCmd.RConfig = True
            ' Cycle runs Main_Cycle up to 60 times; the read is done when the cycle clears
            ' RConfig, and False here means it never did.
            Assert.True(h.Cycle(Function() Not Cmd.ComCmd.RConfig))
            Assert.Equal(7US, BigConfig_1000.ConfigList(6).IndataValue)
            Assert.Equal(55US, BigConfig_2000.ConfigList(3).IndataValue)
            ' A read sets both values of an entry: the edited IndataValue and the ModValue that
            ' holds what the module has.
            Assert.Equal(55US, BigConfig_2000.ConfigList(3).ModValue)
            Assert.Equal("Oil Temp", Config_String.开关量输入口1显示字符串)
            ' The password read from the module is put back to the initial value.
            Assert.Equal(1234US, BigConfig_1000.ConfigList(Config_1000.口令).ModValue)
            Assert.Equal(BigConfig_1000.ConfigList(Config_1000.口令).InitValue, BigConfig_1000.ConfigList(Config_1000.口令).IndataValue)
            Assert.False(Cmd.ProgressBar.Visible)
            ' Dialogs presses OK on each modal box and records its text, so the completion message
            ' is checked without blocking the test.
            Assert.Contains(Info(info_Text.读取配置完成), d.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub WriteConfigurationNeedsTheRightPasswordAndLeavesThePasswordEntry()
        ' The first password prompt is answered with "1", which the module does not accept.
        Using h As New LinkHarness(), d As New Dialogs("1")
            h.UseTcp()
            h.Model.Main_Cycle()
            BigConfig_2000.ConfigList(3).IndataValue = 60
            Config_String.开关量输入口2显示字符串 = "Pump"
            Cmd.ComCmd.WConfig = True
            Assert.True(h.Cycle(Function() Not Cmd.ComCmd.WConfig))
            Assert.Contains(Info(info_Text.密码错误), d.Shown)
            ' Register 2003 is read back through the link and still holds 55, so the refused write
            ' sent none of the edited values.
            Assert.Equal(55US, LinkHarness.Register(2003))

            ' The same Dialogs object answers the next prompt with the accepted password.
            d.Answer = "1234"
            Cmd.ComCmd.WConfig = True
            Assert.True(h.Cycle(Function() Not Cmd.ComCmd.WConfig))
            Assert.Contains(Info(info_Text.模块配置写入完成), d.Shown)
            Assert.Equal(60US, LinkHarness.Register(2003))
            Assert.Equal(&H7550US, LinkHarness.Register(4010)) ' "Pu", first byte low
            ' Register 1073 still reads 1234, so the full write leaves the password entry as it
            ' was.
            Assert.Equal(1234US, LinkHarness.Register(1073))
        End Using
    End Sub

    <Fact>
    Public Sub WriteConfigurationOverASerialUsbLinkSendsNewCharactersToTheFontTable()
        Using h As New LinkHarness(), d As New Dialogs("1234")
            ' Without pair, socat joins the pseudo port to the controller's RTU port, so the
            ' frames travel as serial bytes.
            h.UseSerial()
            h.Model.Main_Cycle()
            ' StrWord stays Nothing until the cycle has read the font table, which the test waits
            ' for before editing.
            Assert.True(h.Cycle(Function() StrWord IsNot Nothing)) ' the font table is read first over USB
            Assert.StartsWith("油压温度", StrWord)
            Config_String.开关量输入口1显示字符串 = "机油 80°C"  ' ° lies below the font file's first code
            Cmd.ComCmd.WConfig = True
            Assert.True(h.Cycle(Function() Not Cmd.ComCmd.WConfig))
            ' 机 and ° are not in the table read above, so the test expects them in consecutive
            ' registers after the write.
            Assert.Equal(258US, LinkHarness.Register(&H7530))
            Assert.Equal(CUShort(AscW("机"c)), LinkHarness.Register(&H7634))
            Assert.Equal(CUShort(AscW("°"c)), LinkHarness.Register(&H7635))
            Assert.Equal(2US, LinkHarness.Register(60000)) ' font table finished with command 2
            ' Reading the label block back from the module and decoding it shows that the label,
            ' new characters included, survives the round trip.
            Assert.True(BigConfig_Strings_4000.ReadModValue())
            Config_To_Strings_Monitor()
            Assert.Equal("机油 80°C", Monitor_String.开关量输入口1显示字符串)
        End Using
    End Sub

    <Fact>
    Public Sub PollReadsFlagsReadingsAndEverySeventhPassTheBlocks()
        Using h As New LinkHarness()
            h.UseTcp()
            Cmd.ComCmd.ReadMonitorData = True
            ' The counter starts at 6, so the block read falls within these two passes; the test
            ' expects it back at 0 afterwards.
            ReadModdataCount = 6
            h.Model.Main_Cycle()
            h.Model.Main_Cycle()
            Assert.Equal(Cmd._AlarmType.警告, Cmd.AlarmType) ' coil 2 is set in the start file
            Assert.Equal(230US, RealTimeData(Monitor.发电UA))
            Assert.Equal(11US, RealTimeData(Monitor.控制器型号))
            Assert.Equal(55US, BigConfig_2000.ConfigList(3).ModValue)
            Assert.Equal("Oil Temp", Monitor_String.开关量输入口1显示字符串)
            Assert.Equal(0, ReadModdataCount)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteControlSetsTheCoilBeforeIt()
        Using h As New LinkHarness()
            h.UseTcp()
            h.Model.Main_Cycle()
            Cmd.ComCmd.RemoteControl = 5
            Assert.True(h.Cycle(Function() Cmd.ComCmd.RemoteControl = 0))
            ' Function code 1 reads 176 coils from address 0, packed eight to a byte into
            ' RealTimeByteData; &H1C is 4 + 8 + 16, bits 2, 3 and 4 of the first byte.
            Assert.True(Common_6100N.ReadWriteData(Cmd.ModAddr, 1, 0, 176, 0, -1))
            Assert.Equal(&H1CUS, CUShort(RealTimeByteData(0))) ' coils 2 and 3 from the start file, 4 from the command
        End Using
    End Sub

    <Fact>
    Public Sub FramesCarryModbusCrcAndABadReplyCrcFails()
        ' Checks Crc16 on its own against the CRC of the six-byte request 01 03 00 00 00 0A.
        Assert.Equal(&HCDC5, Common_6100N.Crc16(New Byte() {1, 3, 0, 0, 0, 10}, 6))
        ' No controller is started; UseSerial(True) links two pseudo ports and returns the second,
        ' on which this test answers as the module.
        Using h As New LinkHarness(False)
            Dim peer As Ports.SerialPort = LinkHarness.OpenPty(h.UseSerial(True))
            ' The first round answers with a corrupted CRC, the second with a correct one.
            For Each good As Boolean In {False, True}
                Dim answer As New Threading.Thread(
                    Sub()
                        Dim q(7) As Byte, n As Integer
                        ' Read may return fewer bytes than asked, so it loops until the whole
                        ' eight-byte request has arrived.
                        While n < 8 : n += peer.Read(q, n, 8 - n) : End While
                        ' The request's CRC sits in its last two bytes, low byte first.
                        Assert.Equal(Common_6100N.Crc16(q, 6), q(6) + q(7) * 256)
                        ' The reply carries one register, 00 2A, which is 42; its last two bytes
                        ' are filled with the CRC below.
                        Dim r() As Byte = {1, 3, 2, 0, 42, 0, 0}
                        ' Xor 1 flips the lowest CRC bit in the bad round, so only the check value
                        ' is wrong.
                        Dim crc As Integer = Common_6100N.Crc16(r, 5) Xor If(good, 0, 1)
                        r(5) = crc And &HFF : r(6) = crc >> 8
                        peer.Write(r, 0, 7)
                    End Sub)
                answer.Start()
                Assert.Equal(good, Common_6100N.ReadWriteData(1, 3, 71, 1, 0, -1))
                Assert.Equal(Not good, Cmd.ComData_Err)
                ' Join waits for the answering thread, so the next round does not start reading
                ' the port while it still does.
                answer.Join()
            Next
            Assert.Equal(42US, InData(0))
            peer.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExceptionAnswersTimeOutsAndAClosedLinkFail()
        Using h As New LinkHarness()
            h.UseTcp()
            Assert.False(Common_6100N.ReadWriteData(1, 3, 65535, 2, 0, -1)) ' illegal address
            ' The exception answer sets ComData_Err, and the good read that follows clears it
            ' again.
            Assert.True(Cmd.ComData_Err)
            Assert.True(Common_6100N.ReadWriteData(1, 3, 0, 1, 0, -1))
            Assert.False(Cmd.ComData_Err)
            Assert.False(Common_6100N.ReadWriteData(9, 3, 0, 1, 0, -1)) ' another module's address: no answer
            Cmd.TcpLink.Close()
            ' Once the socket is closed, the call returns False and sets ComData_Err.
            Assert.False(Common_6100N.ReadWriteData(1, 3, 0, 1, 0, -1))
            Assert.True(Cmd.ComData_Err)
        End Using
    End Sub

    <Fact>
    Public Sub APasswordTypedRightIsKeptAndNoAnswerIsACommunicationFailure()
        Using h As New LinkHarness(), d As New Dialogs("")
            h.UseTcp()
            ' An empty answer counts as a cancel: the result is 密码错误, but no message box says so.
            Assert.Equal(Common_6100N.ReadPWResult.密码错误, ReadModulePassword()) ' cancelled
            Assert.DoesNotContain(Info(info_Text.密码错误), d.Shown)
            d.Answer = "1234"
            Assert.Equal(Common_6100N.ReadPWResult.密码正确, ReadModulePassword())
            Assert.Equal(1234US, ModPassword)
            ' ModPassword keeps 1234, so the second call opens no new dialog.
            Dim asked As Integer = d.Shown.Count
            Assert.Equal(Common_6100N.ReadPWResult.密码正确, ReadModulePassword())
            Assert.Equal(asked, d.Shown.Count)
            Cmd.TcpLink.Close()
            ' With the link closed, the result is 通讯失败 even though a password is held.
            Assert.Equal(Common_6100N.ReadPWResult.通讯失败, ReadModulePassword())
        End Using
    End Sub

    <Fact>
    Public Sub EventLogIsReadNewestFirstAndCleared()
        Using h As New LinkHarness()
            h.UseTcp()
            Assert.True(ReadEventlog())
            Assert.Equal(3, EventRecord.Length)
            Assert.Equal("起动失败", EventRecord(0).EventItem)
            Assert.Equal("2024-06-10", EventRecord(0).EventDate)
            Assert.Equal("14:45:30", EventRecord(0).EventTime)
            Assert.Equal("紧急停机", EventRecord(2).EventItem)
            ' ReadMoreEventlog_Big fills EventRecord with another list; the MoreEvent_SmallAddr of
            ' its first record is where that record's samples are read from.
            Assert.True(ReadMoreEventlog_Big())
            Assert.Equal("过压报警停机", EventRecord(0).EventItem)
            Assert.True(ReadMoreEventlog_Small(EventRecord(0).MoreEvent_SmallAddr))
            Assert.Equal("231", MoreEventRecord(0).发电UA)
            Assert.Equal("50.10", MoreEventRecord(0).发电频率)
            Assert.Equal("229", MoreEventRecord(1).发电UA)
            Assert.True(ClearEvent())
            Assert.True(ReadEventlog())
            ' After ClearEvent the log reads back as an empty array, not Nothing.
            Assert.Empty(EventRecord)
        End Using
    End Sub

    <Fact>
    Public Sub LabelsEncodeAndDecodeThroughTheFontTable()
        ' Label coding uses only shared state, so no link is needed.
        LinkHarness.Fresh()
        ' StrWord is the font table; OtherWord gathers the characters not found in it.
        StrWord = "油压温度" : OtherWord = ""
        Strings_To_Config_A("机油 Low", 0)
        ' 油 is in the table, so only 机 is added.
        Assert.Equal("机", OtherWord)
        Assert.Equal(&H480US, BigConfig_Strings_4000.ConfigList(0).IndataValue) ' 机 is the fifth character: 8004h, first byte low
        Assert.Equal("机油 Low", Config_To_Strings_A(0))
        Strings_To_Config_A("", 10)
        Assert.Equal("", Config_To_Strings_A(10))
        ' A label keeps to its 20 bytes: a character that does not fit in full is left out, and
        ' the next label's registers stay as they are.
        Strings_To_Config_A("ABCDEFGHIJKLMNOPQRS机", 0)
        ' Nineteen one-byte letters plus 机, which takes two bytes, make 21, past the 20 allowed,
        ' so 机 is left out.
        Assert.Equal("ABCDEFGHIJKLMNOPQRS", Config_To_Strings_A(0))
        ' &H2020 is what the empty label written above left at index 10.
        Assert.Equal(&H2020US, BigConfig_Strings_4000.ConfigList(10).IndataValue)
        ' A code byte read in the last place has lost its second byte and is dropped.
        BigConfig_Strings_4000.ConfigList(9).IndataValue = &H8053US
        Assert.Equal("ABCDEFGHIJKLMNOPQRS", Config_To_Strings_A(0))
    End Sub
End Class
