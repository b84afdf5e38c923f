Imports System.Reflection
Imports System.Windows.Forms
Imports HGM8140S
Imports Xunit

''' <summary>The monitoring pages as the tree opens them, fed by the cycle from the controller stand-in.</summary>
Public Class MonitorPagesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own controller process on fresh ports and a freshly built model.
    ''' </summary>
    Private ReadOnly Link As New LinkHarness()
    Private ReadOnly Tree As New TreeView

    Public Sub New()
        ' TopLable and Language are set so the pages build their Simplified Chinese texts, which
        ' the asserts compare.
        SmartGen.Common.TopLable = New Label
        SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese
        ' Address 1 matches the address the tests pass to ReadWriteData.
        SmartGen.Common.ModAddr = 1
        ' RealTimeData and RealTimeByteData are shared arrays, so values from earlier tests are
        ' cleared before any page reads them.
        Array.Clear(RealTimeData, 0, RealTimeData.Length)
        Array.Clear(RealTimeByteData, 0, RealTimeByteData.Length)
        ' LoadTree fills the nodes that Open finds by key.
        Link.Model.LoadTree(Tree)
        Link.UseTcp()
        Link.Model.Main_Cycle() ' the cycle's first pass drops any command, as at the program's start
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' fr holds the page last opened through the tree.
        SmartGen.Common.fr.Close()
        Link.Dispose()
    End Sub

    Friend Function Open(ByVal key As String) As Form
        ' Find searches all levels, and (0) throws if no node has that key; the page
        ' TreeViewEvents opens is read back from SmartGen.Common.fr.
        Link.Model.TreeViewEvents(New TreeViewEventArgs(Tree.Nodes.Find(key, True)(0)))
        Return SmartGen.Common.fr
    End Function

    ''' <summary>One tick of the page's timer.</summary>
    Friend Shared Sub Tick(ByVal f As Form)
        ' Timer1_Tick is private, so it is invoked through reflection; calling it directly
        ' refreshes the page once at a known point instead of waiting on its timer.
        f.GetType().GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Runs the cycle, ticking the page after each pass, until the page stops waiting on it.</summary>
    Private Sub RunCommand(ByVal f As Form, ByVal timer As Timer)
        ' The page turns its own timer off when the command is done; if that takes more than 60
        ' passes, the assert fails.
        Assert.True(Link.Cycle(Function()
                                   Tick(f)
                                   Return Not timer.Enabled
                               End Function))
    End Sub

    Private Shared Function Rows(ByVal lv As ListView) As List(Of String)
        ' Skip(2) leaves out the first two columns, and the rest are joined with "|" to match the
        ' expected row strings.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(2).Select(Function(s) s.Text))).ToList()
    End Function

    <Fact>
    Public Sub GenStatusShowsThePollAndItsButtonsSetTheModulesCoils()
        Dim f = DirectCast(Open("GenStatus"), Frm_GenStatus)
        ' Opening the page turns monitor polling on; closing it turns polling off again, as
        ' checked at the end.
        Assert.True(SmartGen.Common.ComCmd.ReadMonitorData)
        Assert.Equal("发动机信息", f.GroupBox2.Text)
        Assert.Equal("停机", f.ToolTip1.GetToolTip(f.PictureBox25))
        ' Function code 5 writes a single coil, and &HFF00 is the Modbus value for on.
        Assert.True(Common_6100N.ReadWriteData(1, 5, 8 + JianKong2.超速报警停机, &HFF00, 0, -1))
        ' Waits until a poll has brought both the speed and the flag byte, so the tick below shows
        ' the controller's data and not the cleared arrays.
        Assert.True(Link.Cycle(Function() RealTimeData(Monitor.转速) = 1500 AndAlso RealTimeByteData(JianKong.JianKong2) <> 0))
        Tick(f)
        Assert.Equal({"1500 RPM", "24.3 V", "- - -"}, {f.Label120.Text, f.Label121.Text, f.Label1.Text})
        Assert.Same(Global.HGM8140S.My.Resources.LED亮, f.PictureBox7.Image)       ' 公共停机报警 (coil 2)
        Assert.Same(Global.HGM8140S.My.Resources.LED亮, f.PictureBox6.Image)       ' 远程模式 (coil 3)
        Assert.Same(Global.HGM8140S.My.Resources.Green_Ulight, f.PictureBox8.Image)
        Assert.Equal({"超速报警停机"}, f.ListBox1.Items.Cast(Of String))

        ' PictureBox has no PerformClick, so the protected OnClick is called through reflection.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.PictureBox28, {EventArgs.Empty})
        Assert.Equal(2, SmartGen.Common.ComCmd.RemoteControl) ' auto: coil 1
        ' Mask 2 is bit 1 of the first coil byte, the coil the click asked for.
        Assert.True(Link.Cycle(Function() SmartGen.Common.ComCmd.RemoteControl = 0 AndAlso (RealTimeByteData(0) And 2) <> 0))

        f.WindowState = FormWindowState.Normal
        f.AutoSize = False
        ' With the form 200 pixels wider than Panel1, the test expects the panel at Left 100.
        f.Width = f.Panel1.Width + 200
        Assert.Equal(100, f.Panel1.Left)
        f.Close()
        Assert.False(SmartGen.Common.ComCmd.ReadMonitorData)
    End Sub

    <Fact>
    Public Sub ElectricShowsTheReadingsWithUnits()
        Dim f = DirectCast(Open("Electricity Display"), Frm_Electric)
        ' Function code 6 writes a single register; 65526 is 65536 − 10, which read as a signed
        ' value is −10, shown with one decimal as −1.0 kW.
        Assert.True(Common_6100N.ReadWriteData(1, 6, Monitor.A相有功功率, 65526, 0, -1)) ' -1.0 kW
        Assert.True(Link.Cycle(Function() RealTimeData(Monitor.A相有功功率) = 65526))
        Tick(f)
        ' Rows are keyed by their first column; ToDictionary throws if two rows have the same
        ' name.
        Dim shown = f.ListView1.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
        Assert.Equal("230 V", shown("A相电压"))
        Assert.Equal("50.00 Hz", shown("频率"))
        Assert.Equal("10.5 A", shown("A相电流"))
        Assert.Equal("45.2 kW", shown("总有功功率"))
        Assert.Equal("-1.0 kW", shown("A相有功功率"))
        f.Close()
        Assert.False(SmartGen.Common.ComCmd.ReadMonitorData)
    End Sub

    <Fact>
    Public Sub EventLogListsNewestFirstAndClearsBehindThePassword()
        Dim f = DirectCast(Open("EventLog"), Frm_Event)
        Using d As New Dialogs()
            ' Button1 starts the read, and RunCommand drives the cycle until the page reports it
            ' done.
            f.Button1.PerformClick()
            RunCommand(f, f.Timer1)
            Assert.Equal({"起动失败|2024-06-10|14:45:30", "发电过流警告报警|2024-05-02|10:00:00", "紧急停机|2024-05-01|08:30:15"}, Rows(f.ListView1))
            Assert.Contains(Info(info_Text.读历史记录成功), d.Shown)

            ' Polling is turned on so the clear below runs while the cycle also serves a monitor
            ' page.
            SmartGen.Common.ComCmd.ReadMonitorData = True  ' a monitor page polls meanwhile
            Assert.True(Link.Cycle(Function() RealTimeData(Monitor.转速) = 1500))
            d.Answer = "1"                                  ' a wrong password leaves the log
            f.Button2.PerformClick()
            RunCommand(f, f.Timer1)
            ' The refused clear keeps all three rows.
            Assert.Equal(3, f.ListView1.Items.Count)
            Assert.Contains(Info(info_Text.密码错误), d.Shown)

            d.Answer = "1234"
            f.Button2.PerformClick()
            RunCommand(f, f.Timer1)
            Assert.Empty(f.ListView1.Items)
            Assert.Contains(Info(info_Text.清除历史记录成功), d.Shown)
            ' Polling is turned off so nothing is left polling when Dispose closes the link.
            SmartGen.Common.ComCmd.ReadMonitorData = False
        End Using
    End Sub

    <Fact>
    Public Sub DataAnalysisReadsARecordsSamplesAndHandsThemToTheCurve()
        Dim f = DirectCast(Open("DataAnalysis"), Frm_DataAnalysis)
        Using d As New Dialogs()
            ' Dialogs answers the result box of the read and is closed before the row is selected.
            f.Button1.PerformClick()
            RunCommand(f, f.Timer1)
        End Using
        Assert.Equal({"过压报警停机|2024-07-01|09:05:00", "速度信号丢失停机|2024-06-10|14:45:30"}, Rows(f.ListView1))

        ' Selecting a row starts the read of that record's samples; the test waits for the cycle
        ' to clear ReadMoreEventLog_Small.
        f.ListView1.Items(0).Selected = True
        Assert.True(Link.Cycle(Function() Not SmartGen.Common.ComCmd.ReadMoreEventLog_Small))
        Assert.Equal(10, f.ListView2.Items.Count)
        ' Each sample row starts with its number, followed by the readings.
        Assert.Equal({"1", "231", "230"}, f.ListView2.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(s) s.Text))

        ' The three saved curve choices are reset so choices from earlier runs do not carry into
        ' the curve window.
        Global.HGM8140S.My.Settings.Series0 = -1 : Global.HGM8140S.My.Settings.Series1 = -1 : Global.HGM8140S.My.Settings.Series2 = -1
        f.Button3.PerformClick()
        ' Button3 opens a single Frm_ReadLog whose Tag holds the samples as a Double array.
        Dim curve = Application.OpenForms.OfType(Of Frm_ReadLog).Single()
        Dim data = DirectCast(curve.Tag, Double(,))
        curve.Close()
        ' The array is indexed as (reading, sample): 20 readings by 10 samples.
        Assert.Equal({20, 10}, {data.GetLength(0), data.GetLength(1)})
        ' data(0, 0) is the 231 of the first sample row, and data(0, 1) the same reading in the
        ' second sample.
        Assert.Equal({231, 50.1, 46, 229}, {data(0, 0), data(enum_MoreEventRecord_Small.发电频率, 0), data(enum_MoreEventRecord_Small.有功功率, 0), data(0, 1)})
    End Sub

    <Fact>
    Public Sub TimeAdjustWritesTheClockAndTheAccumulation()
        Dim f = DirectCast(Open("TimeAdjust"), Frm_TimeAdjust)
        ' Waits for a poll, so the page's first tick shows module readings.
        Assert.True(Link.Cycle(Function() RealTimeData(Monitor.转速) = 1500))
        Tick(f)
        ' A password is set directly, as ReadModulePassword keeps one in ModPassword after a right
        ' answer.
        ModPassword = 1234
        f.Button2.PerformClick()                            ' the computer's clock
        ' The write is done when the cycle sets WriteJZData back to 0.
        Assert.True(Link.Cycle(Function() SmartGen.Common.ComCmd.WriteJZData = 0))
        f.NumericUpDown1.Value = 70000 : f.NumericUpDown2.Value = 30 : f.NumericUpDown3.Value = 12 : f.NumericUpDown4.Value = 5000
        f.Button3.PerformClick()
        Assert.True(Link.Cycle(Function() SmartGen.Common.ComCmd.WriteJZData = 0))
        ' Waits for a poll to bring back the 5000 written above, so the labels show the module's
        ' values and not the inputs.
        Assert.True(Link.Cycle(Function() RealTimeData(Monitor.累计电能低位) = 5000))
        Tick(f)
        Assert.StartsWith(Now.ToString("yyyy-MM-dd"), f.Label5.Text)
        Assert.Equal({"70000 h 30 min", "12", "5000 kWh"}, {f.Label6.Text, f.Label7.Text, f.Label8.Text})
        ' The year register holds the year minus 2000.
        Assert.Equal(CUShort(Now.Year - 2000), LinkHarness.Register(AddrAdjustDateTime + AdjustDateTime.控制器时间年))
    End Sub
End Class

''' <summary>The rules the monitoring pages rest on, with no module attached.</summary>
Public Class MonitorPagesRulesTests
    Implements IDisposable

    ''' <summary>
    ''' Only Fresh is used; these tests have no link and feed the pages through the shared arrays.
    ''' </summary>
    Private ReadOnly Model As HGM6100N = LinkHarness.Fresh()

    Public Sub New()
        SmartGen.Common.TopLable = New Label
        SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese
        Array.Clear(RealTimeData, 0, RealTimeData.Length)
        Array.Clear(RealTimeByteData, 0, RealTimeByteData.Length)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every open form is closed so that no page from one test is left for another.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    Private Function GenStatus() As Frm_GenStatus
        ' The page is shown directly, without the tree or a link.
        Dim f As New Frm_GenStatus()
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub SensorTypeChoosesUnitAndSourceAndEngineTypeTheFurtherValues()
        Dim sensor = Sub(n As Integer, type As UShort, programmable As UShort)
                         ' Each sensor owns 19 entries: sensor n's type is at (n − 1) × 19, and
                         ' the next entry holds its programmable value.
                         BigConfig_SensorAlarm_2800.ConfigList((n - 1) * 19).ModValue = type
                         BigConfig_SensorAlarm_2800.ConfigList((n - 1) * 19 + 1).ModValue = programmable
                     End Sub
        sensor(1, 0, 0) : sensor(2, 3, 0) : sensor(3, 5, 1) : sensor(4, 6, 0) : sensor(5, 10, 1) : sensor(6, 12, 0)
        RealTimeData(140 + 3) = 65526   ' by type 3: -10 ℃
        RealTimeData(126 + 2) = 35      ' programmable sensor 3
        RealTimeData(140 + 6) = 12
        RealTimeData(126 + 4) = 80
        BigConfig_2000.ConfigList(Config_2000.发动机类型).ModValue = 1
        RealTimeData(Monitor.冷却液位) = 85
        Dim f = GenStatus()
        ' Label129 is preset to "x" so the assert can show that the tick leaves it untouched.
        f.Label129.Text = "x"
        MonitorPagesTests.Tick(f)
        ' Sensor 1, at type 0, shows "- - -"; sensor 2, at type 3, shows 65526 as −10.
        Assert.Equal({"- - -", "-10 ℃", "3.5 Bar", "12 L/S", "80 L", "x"}, {f.Label124.Text, f.Label125.Text, f.Label126.Text, f.Label127.Text, f.Label128.Text, f.Label129.Text})
        Assert.False(f.Label27.Enabled)
        ' With 发动机类型 at 1 the reading 85 is shown; set to 0 below, it becomes "- - -".
        Assert.Equal("85 %", f.Label38.Text)
        BigConfig_2000.ConfigList(Config_2000.发动机类型).ModValue = 0
        MonitorPagesTests.Tick(f)
        Assert.Equal("- - -", f.Label38.Text)
    End Sub

    <Fact>
    Public Sub FlagBitsLightTheirLampsAndNameOnlyTheAlarms()
        ' Shifts are evaluated before Or, so each byte is the set of the named bits.
        RealTimeByteData(JianKong.JianKong6) = 1 << JianKong6.系统在自动模式 Or 1 << JianKong6.过功率停机报警
        RealTimeByteData(JianKong.JianKong7) = 1 << JianKong7.紧急停机输入 Or 1 << JianKong7.可编程输入口6
        RealTimeByteData(JianKong.JianKong9) = 1 << JianKong9.可编程输出口7
        RealTimeByteData(JianKong.JianKong10) = 1 << JianKong10.发电正常 Or 1 << JianKong10.ECU警告
        RealTimeByteData(JianKong.JianKong11) = 1 << JianKong11.传感器1开路停机
        Dim f = GenStatus()
        MonitorPagesTests.Tick(f)
        Assert.Same(Global.HGM8140S.My.Resources.LED亮, f.PictureBox2.Image)
        Assert.Same(Global.HGM8140S.My.Resources.Green_Ulight, f.PictureBox1.Image)
        Assert.Same(Global.HGM8140S.My.Resources.开关_合, f.PictureBox18.Image)
        Assert.Same(Global.HGM8140S.My.Resources.开关_合, f.PictureBox17.Image)
        Assert.Same(Global.HGM8140S.My.Resources.开关_断, f.PictureBox11.Image)
        Assert.Same(Global.HGM8140S.My.Resources.LED亮, f.PictureBox30.Image)
        Assert.Same(Global.HGM8140S.My.Resources.Green_Ulight, f.PictureBox29.Image)
        ' Of the bits set above, only these three are named in the list; the others only change
        ' images.
        Assert.Equal({"过功率停机报警", "ECU警告", "传感器1开路停机"}, f.ListBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub CurveWindowPlotsAtMostThreeReadingsAndRemembersThem()
        Global.HGM8140S.My.Settings.Series0 = -1 : Global.HGM8140S.My.Settings.Series1 = -1 : Global.HGM8140S.My.Settings.Series2 = -1
        ' 20 readings by 3 samples; reading 3 of sample 1 is 400.
        Dim data(19, 2) As Double
        data(3, 1) = 400
        Dim f As New Frm_ReadLog With {.Tag = data}
        f.Show()
        Assert.Equal("发电UA", f.ListView1.Items(0).Text)
        For i As Integer = 0 To 2
            ' Checking items 1 to 3 fills the three saved slots in order.
            f.ListView1.Items(i + 1).Checked = True
        Next
        Assert.Equal({1, 2, 3}, {Global.HGM8140S.My.Settings.Series0, Global.HGM8140S.My.Settings.Series1, Global.HGM8140S.My.Settings.Series2})
        ' Series 2 plots reading 3, whose sample 1 is 400.
        Assert.Equal(400, f.AxTChart1.Series(2).PointValue(1))
        Using d As New Dialogs()
            ' A fourth check is undone, and the message box text is recorded.
            f.ListView1.Items(5).Checked = True
            Assert.False(f.ListView1.Items(5).Checked)
            Assert.Contains("最多选择3项", d.Shown)
        End Using
        ' Unchecking item 2 frees Series1, which item 5 then takes; the other slots keep their
        ' readings.
        f.ListView1.Items(2).Checked = False
        f.ListView1.Items(5).Checked = True
        Assert.Equal({1, 5, 3}, {Global.HGM8140S.My.Settings.Series0, Global.HGM8140S.My.Settings.Series1, Global.HGM8140S.My.Settings.Series2})
        f.Close()
        ' Opened again, all three saved readings are plotted, and a negative one stays above the axis bottom.
        data(3, 0) = -100
        f = New Frm_ReadLog With {.Tag = data}
        f.Show()
        ' On reopening, the saved readings are checked in list order: 1, 3, 5.
        Assert.Equal({1, 3, 5}, f.ListView1.CheckedItems.Cast(Of ListViewItem).Select(Function(i) i.Index))
        ' Series2 still holds reading 3, so its sample 0 is the −100 set above.
        Assert.Equal(-100, f.AxTChart1.Series(2).PointValue(0))
        Assert.True(f.AxTChart1.Axis.Left.Minimum < -100)
        f.Close()
    End Sub
End Class
