''' <summary>The settings pages as HGM6100N.TreeViewEvents opens them from the tree.</summary>
Public Class SettingsPagesTests
    Implements IDisposable

    ''' <summary>
    ''' The model is built for "HGM6120N"; LoadTree fills Tree, and the node names in Tree are the
    ''' keys that Open, Box and Captions look up.
    ''' </summary>
    Private ReadOnly Model As New HGM6100N("HGM6120N")
    Private ReadOnly Tree As New TreeView

    Public Sub New()
        ' xUnit creates a new instance of the class for each test, so each test gets its own
        ' label, model and tree.
        SmartGen.Common.TopLable = New Label
        Model.LoadTree(Tree)
    End Sub

    ''' <summary>
    ''' Dispose runs after each test and clears the shared state that the test left behind: it
    ''' closes the last page opened, drops the reference to it and puts ReadValueFlag back to False.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If SmartGen.Common.fr IsNot Nothing Then SmartGen.Common.fr.Close()
        SmartGen.Common.fr = Nothing
        ReadValueFlag = False
    End Sub

    Private Function Open(ByVal key As String) As Form
        ' Find with searchAll True matches a node at any depth, and (0) throws if no node has that
        ' name, so a wrong key fails the test. The page that the event opens is read back from
        ' SmartGen.Common.fr.
        Model.TreeViewEvents(New TreeViewEventArgs(Tree.Nodes.Find(key, True)(0)))
        Return SmartGen.Common.fr
    End Function

    Private Function Box(ByVal key As String, ByVal block As BigConfig, ByVal index As Integer) As NumericUpDown
        ' The row must belong to the same BigConfig object (Is compares references) and have the
        ' given Index. If no row matches, Find returns Nothing and .Box throws.
        Return DirectCast(Open(key), Frm_ConfigPage).Rows.Find(Function(r) r.Block Is block AndAlso r.Index = index).Box
    End Function

    Private Function Captions(ByVal key As String) As List(Of String)
        ' The captions come back in the order of the page's rows.
        Return DirectCast(Open(key), Frm_ConfigPage).Rows.ConvertAll(Function(r) r.Caption.Text)
    End Function

    <Fact>
    Public Sub EverySettingsNodeOpensItsPageAndEveryMemberIsOnOne()
        ' This value is set before the walk so that the Mains page, opened at the end, has a known
        ' value to show.
        RealTimeData(Monitor.市电状态) = 3
        Dim shown As New HashSet(Of String)
        ' Find with False looks only at top-level nodes. The walk covers each child of "Config"
        ' and that child's own children (two levels), so any node deeper than that is not opened.
        For Each node As TreeNode In Tree.Nodes.Find("Config", False)(0).Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode)))
            Dim f As Form = Open(node.Name)
            Assert.True(f.Visible, node.Name)
            ' A page of any other form type only has to be visible. Only Frm_ConfigPage rows count
            ' toward coverage.
            If TypeOf f Is Frm_ConfigPage Then
                Assert.NotEmpty(DirectCast(f, Frm_ConfigPage).Rows)
                For Each r In DirectCast(f, Frm_ConfigPage).Rows
                    shown.Add(r.Block.Name & ":" & r.Index)
                Next
            End If
        Next
        ' Range(82, 6) gives 82 to 87 and Range(92, 6) gives 92 to 97, twelve indexes in all,
        ' keyed in the same "Name:index" form as the rows.
        For Each k In Enumerable.Range(82, 6).Concat(Enumerable.Range(92, 6)) ' Frm_Valve's entries
            shown.Add(BigConfig_UserOutput_2650.Name & ":" & k)
        Next
        For Each b In {New With {.Block = BigConfig_1000, .Members = GetType(Config_1000)}, New With {.Block = BigConfig_2000, .Members = GetType(Config_2000)},
                       New With {.Block = BigConfig_Display_2200, .Members = GetType(Config_Display_2200)}, New With {.Block = BigConfig_IP_2500, .Members = GetType(Config_IP_2500)},
                       New With {.Block = BigConfig_UserInput_2600, .Members = GetType(Config_UserInput_2600)}, New With {.Block = BigConfig_UserOutput_2650, .Members = GetType(Config_UserOutput_2650)},
                       New With {.Block = BigConfig_SensorAlarm_2800, .Members = GetType(Config_SensorAlarm_2800)}}
            ' Every index of each block is checked against the enum whose member values equal the
            ' index.
            For i As Integer = 0 To b.Block.ConfigList.Count - 1
                ' GetName returns Nothing when the enum has no member with value i, and StartsWith
                ' then throws. So each index needs a member, and only names starting with "保留" are
                ' exempt.
                Dim name As String = [Enum].GetName(b.Members, i)
                If Not name.StartsWith("保留") Then Assert.True(shown.Contains(b.Block.Name & ":" & i), name)
            Next
        Next

        Dim mains As Frm_Mains = DirectCast(Open("Mains"), Frm_Mains)
        ' This shows the value 3 that was set before the walk.
        Assert.Equal("3", mains.Values(0).Text)
        ' Opening Mains turns ReadMonitorData on, and opening any other page (here Timer) turns it
        ' off again.
        Assert.True(SmartGen.Common.ComCmd.ReadMonitorData)
        Open("Timer")
        Assert.False(SmartGen.Common.ComCmd.ReadMonitorData)
    End Sub

    <Fact>
    Public Sub SensorNumberAndTagPickTheirOwnEntries()
        For n As Integer = 1 To 7
            Dim c = Captions("FlexibleSensor" & n)
            ' Each of the seven sensor pages has 35 rows, all captioned with that sensor's number;
            ' the last (index 34) is its eighth point's Y.
            Assert.Equal(35, c.Count)
            Assert.All(c, Sub(s) Assert.StartsWith("传感器" & n, s))
            Assert.Equal("传感器" & n & "第8个点Y", c(34))
        Next
        For n As Integer = 1 To 6
            ' Select appends the output number to each of the five captions, for example "有效时间段1"
            ' for output 1.
            Assert.Equal({"有效时间段", "延时输出时间", "输出时间", "与输出有效类型", "与输出内容"}.Select(Function(s) s & n), Captions("UserOutput" & n))
        Next
        For Each pair In {"1_2", "3_4", "5_6"}
            Dim c = Captions("UserOutput" & pair)
            Assert.Equal(12, c.Count)
            ' pair(0) and pair(2) are the characters on either side of "_". For "3_4" they are '3'
            ' and '4', so the first six rows belong to the first output and the last six to the
            ' second.
            Assert.All(c.Take(6), Sub(s) Assert.StartsWith("自定义组合输出" & pair(0), s))
            Assert.All(c.Skip(6), Sub(s) Assert.StartsWith("自定义组合输出" & pair(2), s))
        Next
    End Sub

    <Fact>
    Public Sub AnEditSurvivesAnotherPageAndReachesTheModuleAndTheFile()
        Using h As New LinkHarness(), d As New Dialogs("1234")
            h.UseTcp()
            h.Model.Main_Cycle()
            ' The value is set on the Timer page; opening Engine and then Timer again must show 77
            ' again, so an edit outlives a page change.
            Box("Timer", BigConfig_1000, Config_1000.开机延时).Value = 77
            Open("Engine")
            Dim b = Box("Timer", BigConfig_1000, Config_1000.开机延时)
            Assert.Equal(77D, b.Value)
            b.Value = 78 ' still only on the open page when the write starts
            ' Setting WConfig asks for a write. The harness is cycled until the flag drops, and
            ' Cycle must report that this happened.
            SmartGen.Common.ComCmd.WConfig = True
            Assert.True(h.Cycle(Function() Not SmartGen.Common.ComCmd.WConfig))
            ' The module register holds 78, the value that was only on the open page, so the write
            ' takes its values from the page.
            Assert.Equal(78US, LinkHarness.Register(Addr_Config_1000 + Config_1000.开机延时))
            b.Value = 79
            ' GUID format "N" is 32 hex digits without hyphens, so each run writes a file name of
            ' its own.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings_" & Guid.NewGuid.ToString("N") & ".hgm")
            Assert.True(Model.SaveFile(file))
            Dim doc As New Xml.XmlDocument
            doc.Load(file)
            IO.File.Delete(file)
            ' The element name is the index plus 1, padded to four digits. For example, index 5
            ' gives "N0006".
            Assert.Equal("79", doc.SelectSingleNode("//Config_1000/N" & Format(Config_1000.开机延时 + 1, "0000")).Attributes("Value").Value)
        End Using
    End Sub

    <Fact>
    Public Sub ReadingTheConfigurationOrOpeningAFileRefreshesTheOpenPage()
        Using h As New LinkHarness(), d As New Dialogs()
            h.UseTcp()
            h.Model.Main_Cycle()
            Dim b = Box("Timer", BigConfig_1000, Config_1000.开机延时)
            b.Value = 99
            ' The read replaces the unsaved 99 on the open page with the module's value.
            SmartGen.Common.ComCmd.RConfig = True
            Assert.True(h.Cycle(Function() Not SmartGen.Common.ComCmd.RConfig))
            Assert.Equal(7D, b.Value) ' the module's value (stubs/Controller/Controller.txt)
        End Using
        ' This part runs after the Using block, with no link: it checks only a file save and a
        ' file load.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings_" & Guid.NewGuid.ToString("N") & ".hgm")
        Dim s = Box("FlexibleSensor2", BigConfig_SensorAlarm_2800, Config_SensorAlarm_2800.传感器2上限警告值延时值)
        s.Value = 41
        Assert.True(Model.SaveFile(file))
        s.Value = 42
        ' The load puts the saved 41 back on the open page, over the unsaved 42.
        Assert.True(Model.LoadFile(file))
        IO.File.Delete(file)
        Assert.Equal(41D, s.Value)
    End Sub

    <Fact>
    Public Sub ReadValueFlagSetsTheDirectionWhenThePageIsReEnabled()
        Dim f As Form = Open("Maintenance")
        Dim b = Box("Maintenance", BigConfig_2000, Config_2000.维护密码)
        Dim entry = BigConfig_2000.ConfigList(Config_2000.维护密码)
        ' The box and the entry are given different values, so the result shows which way the copy
        ' went.
        b.Value = 1234
        entry.IndataValue = 5
        ReadValueFlag = False ' as before a write to the module or a file save: page → configuration
        ' Turning the page off and on again triggers the copy. ReadValueFlag decides whether the
        ' page's values go to the entries or the entries' values go to the page.
        SmartGen.Common.fr.Enabled = False
        SmartGen.Common.fr.Enabled = True
        Assert.Equal(1234US, entry.IndataValue)
        entry.IndataValue = 6
        ReadValueFlag = True ' as after reading the configuration: configuration → page
        SmartGen.Common.fr.Enabled = False
        SmartGen.Common.fr.Enabled = True
        Assert.Equal(6D, b.Value)
    End Sub

    <Fact>
    Public Sub PagesClosedWithoutEditsLeaveTheConfigurationAsItWas()
        Dim blocks = {BigConfig_1000, BigConfig_1106, BigConfig_2000, BigConfig_Display_2200, BigConfig_IP_2500, BigConfig_UserInput_2600, BigConfig_UserOutput_2650, BigConfig_SensorAlarm_2800}
        For Each blk In blocks
            For i As Integer = 0 To blk.ConfigList.Count - 1
                ' Each entry gets a distinct value derived from its index and its block's Address.
                ' For example, index 2 in a block at address 1000 gives 2 × 37 + 1000 = 1074.
                blk.ConfigList(i).IndataValue = CUShort((i * 37 + blk.Address) Mod 65536)
            Next
        Next
        ' ToList takes a snapshot of the values now, before any page is opened.
        Dim before = blocks.SelectMany(Function(blk) blk.ConfigList.Select(Function(c) c.IndataValue)).ToList()
        ' Every child of the "Sensor" node under "Config" is opened in turn.
        For Each node As TreeNode In Tree.Nodes.Find("Config", True)(0).Nodes.Find("Sensor", False)(0).Nodes
            Open(node.Name)
        Next
        For Each key In {"Module", "Gens", "Timer", "Engine", "Load", "Switch", "Input", "Output", "UserOutput4", "UserOutput3_4", "Frm_4_20mA", "Scheduled Run", "Scheduled Not Run", "MasterSlave", "Maintenance", "Mains"}
            Open(key)
        Next
        ' Closing the last page is part of the check: opening and closing pages without edits must
        ' leave every entry equal to the snapshot.
        SmartGen.Common.fr.Close()
        SmartGen.Common.fr = Nothing
        Assert.Equal(before, blocks.SelectMany(Function(blk) blk.ConfigList.Select(Function(c) c.IndataValue)).ToList())
    End Sub

    <Fact>
    Public Sub ChoosingAPresetCurveFillsTheSensorsEightPoints()
        Dim page As Frm_Sensor = DirectCast(Open("FlexibleSensor5"), Frm_Sensor)
        ' A WinForms Timer ticks on the UI thread, so its ticks keep arriving while the curve
        ' dialog runs its own message loop. The timer polls until the dialog is visible and then
        ' stops itself before acting.
        Dim chooser As New Timer With {.Interval = 50}
        AddHandler chooser.Tick, Sub()
                                     Dim dlg = Application.OpenForms.OfType(Of SmartGen.frm_SelectCurve).FirstOrDefault(Function(d) d.Visible)
                                     If dlg Is Nothing Then Exit Sub
                                     chooser.Stop()
                                     dlg.Controls.OfType(Of ListBox).First().SelectedIndex = 10 ' 油压 1, after the ten temperature curves
                                     DirectCast(dlg.AcceptButton, Button).PerformClick()
                                 End Sub
        chooser.Start()
        ' The timer is started before this click because the click opens the dialog that the timer
        ' completes.
        page.Button_Curve.PerformClick()
        chooser.Dispose()
        Dim points = page.Rows.FindAll(Function(r) r.Block Is BigConfig_1106)
        Assert.Equal(Config_1106.传感器5第1个点X, DirectCast(points(0).Index, Config_1106))
        ' Sixteen rows in page order, starting at the first point's X, carry the chosen curve's
        ' values.
        Assert.Equal({25, 35, 59, 98, 134, 162, 192, 200, 0, 0, 200, 400, 600, 800, 1000, 1000}, points.Select(Function(r) CInt(r.Box.Value)))
    End Sub
End Class
