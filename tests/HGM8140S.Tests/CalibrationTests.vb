Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports HGM8140S
Imports Xunit

''' <summary>
''' The calibration page as the tree's DataAdjust node opens it, fed by the cycle from the
''' controller stand-in: live readings from register 0, coefficients from register 1081.
''' </summary>
Public Class CalibrationTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own harness and tree, and
    ''' Dispose releases the harness after it.
    ''' </summary>
    Private ReadOnly Link As New LinkHarness()
    Private ReadOnly Tree As New TreeView
    Private Page As Frm_Calibrate_VoltCurrent

    ''' <summary>
    ''' Shared state in SmartGen.Common and the data arrays outlives a test instance, so it is reset
    ''' here; English is needed because the tests compare English texts such as "Gen Voltage".
    ''' </summary>
    Public Sub New()
        SmartGen.Common.TopLable = New Label
        SmartGen.Common.Language = SmartGen.Common._Language.English
        SmartGen.Common.ModAddr = 1
        SmartGen.Common.ComData_Err = False
        Array.Clear(RealTimeData, 0, RealTimeData.Length)
        Array.Clear(JZSJData, 0, JZSJData.Length)
        Link.Model.LoadTree(Tree)
        Link.UseTcp()
        ' With 1000 in each slot the formulas in the tests reduce to reference over reading, e.g.
        ' 240 × 1000 / 230 = 1043 for slot 6.
        For k As Integer = 0 To 24                      ' every coefficient 1000
            Put(Addr_Adjust_1081 + k, 1000)
        Next
    End Sub

    ''' <summary>
    ''' Every test calls Open, so fr is the page that test opened; it is closed before the harness
    ''' is released.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SmartGen.Common.fr.Close()
        Link.Dispose()
    End Sub

    ''' <summary>
    ''' Raising TreeViewEvents for a node keyed DataAdjust opens the page as the tree's node does;
    ''' the page is then taken from SmartGen.Common.fr, and DirectCast throws if another form is
    ''' there.
    ''' </summary>
    Private Sub Open()
        Dim node As TreeNode = Tree.Nodes.Add("DataAdjust", "Data Calibrate")
        Link.Model.TreeViewEvents(New TreeViewEventArgs(node))
        Page = DirectCast(SmartGen.Common.fr, Frm_Calibrate_VoltCurrent)
    End Sub

    ''' <summary>
    ''' Fails the test if Common_6100N.ReadWriteData reports failure; values put this way are what
    ''' the page later reads back through the cycle.
    ''' </summary>
    Private Shared Sub Put(ByVal register As Integer, ByVal value As Integer)
        Assert.True(Common_6100N.ReadWriteData(1, 6, register, value, 0, -1))
    End Sub

    ''' <summary>
    ''' Timer1_Tick is private, so reflection calls it; the page then refreshes exactly when a test
    ''' asks rather than on the timer's clock.
    ''' </summary>
    Private Sub Tick()
        Page.GetType().GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Page, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Runs the cycle until done() holds, then one tick of the page.</summary>
    Private Sub Feed(ByVal done As Func(Of Boolean))
        ' Cycle gives False when done() never holds, which fails the test here; the tick
        ' afterwards lets the page show what the cycle just read.
        Assert.True(Link.Cycle(done))
        Tick()
    End Sub

    ''' <summary>Runs the cycle until the queued write is sent.</summary>
    Private Sub Send()
        ' Buttons queue a write in WriteJZData; the tests read LinkHarness.Register only after
        ' Send has let the cycle deliver it.
        Assert.True(Link.Cycle(Function() SmartGen.Common.ComCmd.WriteJZData = 0))
    End Sub

    ''' <summary>Sensor n's type and curve (ConfigList entries n×19 and n×19+1) in the module.</summary>
    Private Shared Sub Sensor(ByVal n As Integer, ByVal type As Integer, ByVal curve As Integer)
        ' For n = 1 the entries are 19 and 20, the ConfigList items the tests wait on for sensor
        ' 2's type and curve.
        Put(Addr_Config_SensorAlarm_2800 + n * 19, type)
        Put(Addr_Config_SensorAlarm_2800 + n * 19 + 1, curve)
    End Sub

    <Fact>
    Public Sub OpeningFillsTheBoxesAndStartsReading()
        ' The settings are set before Open because the page fills NumericUpDown16 and 17 from them
        ' while opening, as the next assert checks.
        Global.HGM8140S.My.Settings.GenVolts = 7.5D
        Global.HGM8140S.My.Settings.BatVolts = 0.5D
        Open()
        Assert.Equal({7.5D, 0.5D}, {Page.NumericUpDown16.Value, Page.NumericUpDown17.Value})
        Assert.Equal({"HGM6110N/NC/CAN", "HGM6120N/NC/CAN"}, Page.ComboBox5.Items.Cast(Of String))
        Assert.Equal(0, Page.ComboBox5.SelectedIndex)
        Assert.Equal({"Gen Voltage", "Sensor COM Calibrate(GND)"}, {Page.GroupBox3.Text, Page.Button49.Text})
        Assert.True(SmartGen.Common.ComCmd.ReadMonitorData AndAlso SmartGen.Common.ComCmd.ReadJZData)
        Assert.True(Page.Timer1.Enabled)
        Assert.Equal(12D, Page.NumericUpDown10.Value)   ' sensor 2 kept as type 2, curve 9
        ' Entry 20 is sensor 2's curve (1 × 19 + 1); once the module's 0 has arrived and the page
        ' has ticked, NumericUpDown10 moves from 12 to 300.
        Feed(Function() BigConfig_SensorAlarm_2800.ConfigList(20).ModValue = 0)
        Assert.Equal(300D, Page.NumericUpDown10.Value)  ' the module's curve 0
        Assert.False(Page.GroupBox2.Enabled)            ' no mains on the CHP150
        Assert.True(Page.GroupBox3.Enabled)
    End Sub

    <Fact>
    Public Sub LiveViewShowsReadingsInColourAndMarkersAndLocksWithTheLinkDown()
        ' Raw registers for the live view; the Feed below waits until register 135 and sensor 1's
        ' configuration have arrived before the page is ticked.
        Put(133, 32767) : Put(134, 65535) : Put(135, 253) : Put(Monitor.传感器公共端, 20000)
        Open()
        Feed(Function() RealTimeData(135) = 253 AndAlso BigConfig_SensorAlarm_2800.ConfigList(0).ModValue = 0)
        ' References are set after the feed, so the next tick colours and marks the readings
        ' against them.
        Page.NumericUpDown6.Value = 230 : Page.NumericUpDown5.Value = 220 : Page.NumericUpDown16.Value = 5
        Page.NumericUpDown11.Value = 25 : Page.NumericUpDown14.Value = 1
        Tick()
        Assert.Equal({"230", "231", "229"}, {Page.Label11.Text, Page.Label9.Text, Page.Label7.Text})
        Assert.Equal(Color.Purple, Page.Label11.ForeColor)
        Assert.Equal(Color.Red, Page.Label9.ForeColor)    ' 231 is 11 from 220
        Assert.Equal({"10.5", "9.8", "10.1"}, {Page.Label17.Text, Page.Label15.Text, Page.Label13.Text})
        Assert.Equal({"+ + +", "x x x", "25.3"}, {Page.Label24.Text, Page.Label19.Text, Page.Label21.Text})
        Assert.Equal(Color.Purple, Page.Label21.ForeColor)
        Assert.Equal({"24.3", "20000", "1000"}, {Page.Label29.Text, Page.Label27.Text, Page.Label28.Text})
        Assert.True(Page.Panel1.Enabled)

        ' Closing the TCP link makes the cycle raise ComData_Err; Cycle's result is not asserted,
        ' since only Panel1 being locked after the next tick is checked.
        SmartGen.Common.TcpLink.Close()
        Link.Cycle(Function() SmartGen.Common.ComData_Err, 20)
        Tick()
        Assert.False(Page.Panel1.Enabled)
    End Sub

    <Fact>
    Public Sub SetComputesTheCoefficientWritesItBehindThePasswordAndRefusesOneOutOfBand()
        Open()
        ' Waits for slot 6's 1000 from the constructor to reach JZSJData, so the formula below
        ' divides with it.
        Feed(Function() JZSJData(6) = 1000)
        ' d.Shown collects the messages shown inside this block, and the password asked for is
        ' answered with 1234, which ModPassword holds afterwards.
        Using d As New Dialogs("1234")
            Page.NumericUpDown6.Value = 400                 ' 400 × 1000 / 230 = 1739: refused
            Page.Button6.PerformClick()
            Assert.Contains(Info(info_Text.误差太大_不能写入), d.Shown)
            ' A refused value queues nothing, so WriteJZData stays 0.
            Assert.Equal(0UL, SmartGen.Common.ComCmd.WriteJZData)

            Page.NumericUpDown6.Value = 240                 ' 240 × 1000 / 230 = 1043
            Page.Button6.PerformClick()
            ' The queued item is the address of slot 6 itself.
            Assert.Equal(CULng(Addr_Adjust_1081 + 6), SmartGen.Common.ComCmd.WriteJZData)
            Send()
        End Using
        Assert.Equal(1234US, ModPassword)
        Assert.Equal(1043US, LinkHarness.Register(Addr_Adjust_1081 + 6))
        ' The written 1043 comes back through the cycle into JZSJData.
        Feed(Function() JZSJData(6) = 1043)
    End Sub

    <Fact>
    Public Sub ResetModelCommonEndAndDefaultButtonsWriteTheirValues()
        ModPassword = 1234
        Put(Addr_Adjust_1081 + 6, 900) : Put(Addr_Adjust_1081 + 7, 900) : Put(Monitor.传感器公共端, 20100)
        ' Sensor 1 gets type 1 with curve 9, sensor 2 type 1 with curve 0; the Feed waits for
        ' entry 19, sensor 2's type.
        Sensor(0, 1, 9) : Sensor(1, 1, 0)
        Open()
        Feed(Function() RealTimeData(Monitor.传感器公共端) = 20100 AndAlso BigConfig_SensorAlarm_2800.ConfigList(19).ModValue = 1)

        Page.Button33.PerformClick() : Send()               ' ratio 1000, offset 0; slot 6 left alone
        Assert.Equal({1000US, 0US, 900US}, {LinkHarness.Register(Addr_Adjust_1081), LinkHarness.Register(Addr_Adjust_1081 + 1), LinkHarness.Register(Addr_Adjust_1081 + 6)})

        Page.Button29.PerformClick() : Send()
        Assert.Equal({1000US, 1000US}, {LinkHarness.Register(Addr_Adjust_1081 + 6), LinkHarness.Register(Addr_Adjust_1081 + 7)})

        Page.ComboBox5.SelectedIndex = 1
        SmartGen.Common.ReadContrName = False
        ' ReadContrName is cleared first so the assert shows the button sets it again; model index
        ' 1 writes 10 into slot 18.
        Page.Button16.PerformClick() : Send()
        Assert.Equal(10US, LinkHarness.Register(Addr_Adjust_1081 + 18))
        Assert.True(SmartGen.Common.ReadContrName)

        Using d As New Dialogs()
            ' The button first shows the grounding question, then writes the present common-end
            ' reading, 20100, to slot 19.
            Page.Button49.PerformClick() : Send()
            Assert.Contains(Info(info_Text.传感器公共端是否已接地), d.Shown)
        End Using
        Assert.Equal(20100US, LinkHarness.Register(Addr_Adjust_1081 + 19))

        Page.NumericUpDown6.Value = 235 : Page.NumericUpDown15.Value = 30
        ' Button50 puts back the defaults, 220 and 27.6, over whatever the boxes held.
        Page.Button50.PerformClick()
        Assert.Equal({220D, 27.6D}, {Page.NumericUpDown6.Value, Page.NumericUpDown15.Value})
    End Sub

    <Fact>
    Public Sub ClosingStopsReadingAndKeepsTheReferencesForTheNextOpening()
        Open()
        Page.NumericUpDown13.Value = 3.5D : Page.NumericUpDown9.Value = 12.5D
        ' Closing must clear both read requests and store the references; LoadVolts is the setting
        ' that keeps NumericUpDown13's value.
        Page.Close()
        Assert.False(SmartGen.Common.ComCmd.ReadMonitorData OrElse SmartGen.Common.ComCmd.ReadJZData)
        Assert.Equal(3.5D, Global.HGM8140S.My.Settings.LoadVolts)
        ' Opening again makes a new page, whose boxes take the values kept at closing.
        Open()
        Assert.Equal({3.5D, 12.5D}, {Page.NumericUpDown13.Value, Page.NumericUpDown9.Value})
    End Sub

    ''' <summary>Each formula from reference, reading (from the stand-in) and current coefficient.</summary>
    <Fact>
    Public Sub FormulasGiveCoefficientsAndSignedOffsets()
        Put(Addr_Adjust_1081 + 1, 2) : Put(134, 260)    ' sensor 2: offset 2, reading 26.0
        Sensor(0, 1, 9) : Sensor(1, 1, 0) : Put(133, 290)
        Open()
        Feed(Function() RealTimeData(134) = 260 AndAlso BigConfig_SensorAlarm_2800.ConfigList(19).ModValue = 1)
        ' WriteJZData is cleared before each click because a pending write leaves a later click
        ' without effect, as the last test shows; JZDataBuf(0) holds the computed value.
        Dim check = Sub(b As Button, register As Integer, expected As Long)
                        SmartGen.Common.ComCmd.WriteJZData = 0
                        b.PerformClick()
                        Assert.Equal(CULng(Addr_Adjust_1081 + register), SmartGen.Common.ComCmd.WriteJZData)
                        Assert.Equal(expected, JZDataBuf(0))
                    End Sub
        Page.NumericUpDown9.Value = 10                      ' amperes; reading 105 tenths
        check(Page.Button9, 9, 952)                         ' 10 × 1000 × 10 / 105
        Page.NumericUpDown15.Value = 24                     ' volts; reading 243 tenths
        check(Page.Button15, 15, 988)                       ' 24 × 10 × 1000 / 243
        Page.NumericUpDown18.Value = 30                     ' curve 9: ratio
        check(Page.Button12, 0, 1034)                       ' 300 × 1000 / 290
        Page.NumericUpDown10.Value = 25                     ' curve 0: offset
        check(Page.Button10, 1, 65528)                      ' 250 − 260 + 2 = −8 as a word
        ' Leaves no write queued when the test ends.
        SmartGen.Common.ComCmd.WriteJZData = 0
    End Sub

    ''' <summary>Voltage and current take 600 to 1300, DC 700 to 1300, offsets ±200, the common end 19000 to 21000.</summary>
    <Fact>
    Public Sub OutOfBandValuesAreRefusedWithTheMessage()
        ' Each value sits just outside its band: common end 18999 below 19000, slot 0 at 0 with
        ' reading 0 so an offset of 201 exceeds 200, and register 25 at 250 as the divisor of the
        ' DC formula.
        Put(Monitor.传感器公共端, 18999) : Put(Addr_Adjust_1081, 0) : Put(133, 0) : Put(25, 250)
        Sensor(0, 0, 0)
        Open()
        Feed(Function() RealTimeData(Monitor.传感器公共端) = 18999 AndAlso BigConfig_SensorAlarm_2800.ConfigList(0).ModValue = 0)
        Using d As New Dialogs()
            Page.NumericUpDown4.Value = 137 : Page.Button4.PerformClick()        ' 137 × 1000 / 229 = 598
            Page.NumericUpDown4.Value = 138 : Page.Button4.PerformClick()        ' 603: taken
            ' Only the 138 click queued a write, for slot 8.
            Assert.Equal(CULng(Addr_Adjust_1081 + 8), SmartGen.Common.ComCmd.WriteJZData)
            ' Cleared so the three later refusals can be shown to queue nothing.
            SmartGen.Common.ComCmd.WriteJZData = 0
            Page.NumericUpDown19.Value = 17.4D : Page.Button19.PerformClick()   ' 174 × 1000 / 250 = 696
            Page.NumericUpDown18.Value = 20.1D : Page.Button12.PerformClick()   ' offset 201 − 0 + 0
            Page.Button49.PerformClick()                                        ' 18999
            ' Four refusals: 137, 17.4, 20.1 and the common end; 138 was taken.
            Assert.Equal(4, d.Shown.Where(Function(s) s = Info(info_Text.误差太大_不能写入)).Count())
        End Using
        Assert.Equal(0UL, SmartGen.Common.ComCmd.WriteJZData)
    End Sub

    <Fact>
    Public Sub SetAllMarksARefusedPhase65535AndWritesOnlyTheOthers()
        ModPassword = 1234
        Put(Addr_Adjust_1081 + 7, 950)
        Open()
        Feed(Function() JZSJData(7) = 950)
        ' Only NumericUpDown5's 500 falls out of band, so its entry in JZDataBuf is 65535 while
        ' the other two carry 1000.
        Page.NumericUpDown6.Value = 230 : Page.NumericUpDown5.Value = 500 : Page.NumericUpDown4.Value = 229
        Page.Button21.PerformClick()
        Assert.Equal({1000L, 65535L, 1000L}, JZDataBuf)
        ' The refusal is marked on the box that caused it; a box whose value was taken has no
        ' error text.
        Assert.Equal(Info(info_Text.误差太大_不能写入), Page.ErrorProvider1.GetError(Page.NumericUpDown5))
        Assert.Equal("", Page.ErrorProvider1.GetError(Page.NumericUpDown6))

        Page.NumericUpDown6.Value = 240
        Page.Button6.PerformClick()                         ' a write is pending: nothing changes
        Assert.Equal({1000L, 65535L, 1000L}, JZDataBuf)
        Assert.Equal(CULng(Addr_Adjust_1081 + 6), SmartGen.Common.ComCmd.WriteJZData)
        Send()
        ' Slot 7 keeps 950 after Send, so the 65535 marker was not written to the refused phase.
        Assert.Equal(950US, LinkHarness.Register(Addr_Adjust_1081 + 7))
    End Sub
End Class
