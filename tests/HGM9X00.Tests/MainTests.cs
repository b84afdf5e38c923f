/*
 * xUnit tests of the main window that share one App fixture, which holds the Controller.exe module
 * process and a UI thread. Each test opens a fresh FrmMain through app.Open, which writes the
 * settings file first. The test then drives menus, buttons and the tree on the UI thread with Do
 * or Post, and answers modal dialogs with Answer. Results are checked in the window, in static
 * state such as Define and SmartGen.Common, and in the module's registers, which Register reads
 * and writes over its own Modbus TCP connection. Tests that change the module's model register put
 * it back in finally, because the module process is shared.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;
using Cfg = HGM8140S.Mod_Enum_6100N.Config_1000;

namespace HGM9X00.Tests
{
    /// <summary>What the main window does, each through FrmMain's own handlers as its designer wires them.</summary>
    public class MainTests : IClassFixture<App>, IDisposable
    {
        /// <summary>
        /// xUnit builds one App for the whole class and hands it to each test's constructor, so the
        /// module process, the UI thread and static state outlive each test.
        /// </summary>
        readonly App app;
        /// <summary>An entry of the Module page, and its register in the stand-in.</summary>
        const int Entry = (int)Cfg.上电模式选择;
        /// <summary>
        /// Entries of Config_1000 sit in consecutive registers from Addr_Config_1000, so the
        /// entry's index added to that base gives the register that Register reads and writes.
        /// </summary>
        static readonly int Reg = HGM8140S.Mod_Enum_6100N.Addr_Config_1000 + Entry;
        /// <summary>
        /// Evaluated on each use, so after a read, open or convert it returns the program's current
        /// entry rather than an earlier one.
        /// </summary>
        static SmartGen.Config Value => HGM8140S.Define_6100N.BigConfig_1000.ConfigList[Entry];

        public MainTests(App app) { this.app = app; }

        /// <summary>
        /// xUnit disposes the test instance after each test, so every window a test opened is
        /// closed before the next test's Open.
        /// </summary>
        public void Dispose() { app.Close(); }

        [Fact]
        public void StartRestoresSavedLanguageLinkAndAddress()
        {
            // Language code "2" is traditional Chinese, as the 繁体中文 handler stores in
            // Define.InitValue[1]; address 17 shows whether the saved address is restored rather
            // than a default.
            var f = app.Open(language: "2", address: "17");
            app.Do(() =>
            {
                // Xvfb has no window manager to maximize windows: the state asked for is checked.
                Assert.Equal(FormWindowState.Maximized, typeof(Form).GetField("window_state", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                Assert.Equal(new[] { "模塊配置", "模塊監控", "數據校準" }, f.TreeView1.Nodes.Cast<TreeNode>().Select(n => n.Text));
                Assert.StartsWith("CHP150  V", f.Text);
                Assert.Equal(Enumerable.Range(1, 254), f.ToolStripTextBox3.Items.Cast<int>());
                Assert.Equal("17", f.ToolStripTextBox3.Text);
                Assert.Equal("TCP/IP", f.ToolStripSplitButton1.Text);
                Assert.True(f.繁体中文ToolStripMenuItem.Checked);
                Assert.Equal("檔案(&F)", f.文件FToolStripMenuItem.Text);
            });
        }

        [Fact]
        public void LanguageRelabelsMenusAndTreeAndKeepsAddress()
        {
            var f = app.Open(address: "17");
            // Clicks one language item, then expects the file menu and first tree node relabelled,
            // the address still 17 and InitValue[1] set to that language's code.
            Action<ToolStripItem, string, string, string> check = (item, menu, tree, code) => app.Do(() =>
            {
                item.PerformClick();
                Assert.Equal(menu, f.文件FToolStripMenuItem.Text);
                Assert.Equal(tree, f.TreeView1.Nodes[0].Text);
                Assert.Equal("17", f.ToolStripTextBox3.Text);
                Assert.Equal(code, Define.InitValue[1]);
            });
            // The codes run English "1", traditional Chinese "2", simplified Chinese "0".
            check(f.英文ToolStripMenuItem, "&File", "Module", "1");
            check(f.繁体中文ToolStripMenuItem1, "檔案(&F)", "模塊配置", "2");
            check(f.简体中文ToolStripMenuItem, "文件(&F)", "模块配置", "0");
        }

        [Fact]
        public void PortMenuChoosesAndReopensTheLink()
        {
            // A USB link opens no TCP connection, so TcpLink starts null and the port menu's click
            // must create it.
            var f = app.Open(link: "USB");
            app.Do(() =>
            {
                Assert.Null(SmartGen.Common.TcpLink);
                // Works adds "USB" and then "TCP/IP" after the serial ports, so the last port item
                // is TCP/IP.
                var item = f.端口UToolStripMenuItem.DropDownItems.Cast<ToolStripItem>().Last();
                item.Select();
                item.PerformClick();
                Assert.Equal("TCP/IP", f.ToolStripSplitButton1.Text);
                Assert.Equal("TCP/IP", Define.InitValue[2]);
                Assert.True(SmartGen.Common.TcpLink.Connected);
                Assert.True(f.IpAddr1.Visible);
            });
        }

        [Fact]
        public void LinkShowsItsBoxes()
        {
            var f = app.Open();
            Action<string, bool, bool, SmartGen.Common._ComType> check = (link, addr, ip, style) => app.Do(() =>
            {
                // FindIndex gives -1 for a missing name; serial ports are only tried when one
                // exists.
                f.ToolStripSplitButton1.SelectedIndex = f.ToolStripSplitButton1.DropDownItems.Cast<ToolStripItem>().ToList().FindIndex(i => i.Text == link);
                Assert.Equal(addr, f.ToolStripTextBox3.Available && f.ToolStripLabel3.Available);
                Assert.Equal(ip, f.IpAddr1.Visible && f.ToolStripLabel1.Available);
                Assert.Equal(style, SmartGen.Common.ComStyle);
            });
            // USB shows neither box, TCP/IP only the IP box, and a serial port only the address
            // box.
            check("USB", false, false, SmartGen.Common._ComType.USB);
            check("TCP/IP", false, true, SmartGen.Common._ComType.TCPIP);
            var serial = System.IO.Ports.SerialPort.GetPortNames().FirstOrDefault();
            if (serial != null)
                check(serial, true, false, SmartGen.Common._ComType.COM);
        }

        [Fact]
        public void AddressBoxClampsToOneTo254()
        {
            var f = app.Open();
            // Each pair is typed text and expected result: text that is not a number, 300 above
            // the range and 0 below it all fall back to "1", while 17 is kept and also reaches
            // Common.ModAddr.
            foreach (var t in new[] { Tuple.Create("abc", "1"), Tuple.Create("300", "1"), Tuple.Create("0", "1"), Tuple.Create("17", "17") })
                app.Do(() =>
                {
                    f.ToolStripTextBox3.Text = t.Item1;
                    Assert.Equal(t.Item2, f.ToolStripTextBox3.Text);
                    Assert.Equal(byte.Parse(t.Item2), SmartGen.Common.ModAddr);
                });
        }

        [Fact]
        public void FirstConnectionOffersToReadAndShowsTheModule()
        {
            // offer: true leaves FirstConnect false, so the first connection asks whether to read;
            // once that is declined, FirstConnect is expected to be true.
            var f = app.Open(offer: true);
            app.Answer("通讯已连接，是否读取配置？", "Cancel");
            Assert.True(app.Wait(() => f.ToolStripStatusLabel2.Text == "已连接 - CHP150" && f.ToolStripButton9.Enabled && Define.FirstConnect));
        }

        [Fact]
        public void StoppedModuleShowsNotConnected()
        {
            // A separate module process on its own port, so killing it leaves the shared one
            // running for later tests.
            int port = App.FreePort();
            var module = App.StartController(port);
            var f = app.Open(port: port);
            Assert.True(app.Wait(() => f.ToolStripStatusLabel2.Text == "已连接 - CHP150"));
            // The label's Tag must change as well as its text when the link is lost.
            var tag = app.Do(() => f.ToolStripStatusLabel2.Tag);
            module.Kill();
            Assert.True(app.Wait(() => f.ToolStripStatusLabel2.Text == "未连接" && !Equals(f.ToolStripStatusLabel2.Tag, tag)));
            Assert.False(app.Do(() => f.ToolStripButton9.Enabled || f.ToolStripButton8.Enabled));
        }

        [Fact]
        public void ReadConfigurationShowsTheModulesValues()
        {
            // Written before connecting, so 4242 can only reach the page through the read.
            app.Register(Reg, 4242);
            var f = app.Connected();
            app.Do(() =>
            {
                f.TreeView1.SelectedNode = f.TreeView1.Nodes[0].Nodes["Module"];
                f.ToolStripButton9.PerformClick();
                // Checked in the same UI call as the click, while the read is still under way.
                Assert.True(f.ToolStripProgressBar1.Visible);
            });
            app.Answer("读取配置完成", "OK");
            Assert.Equal(4242, Value.IndataValue);
            Assert.Contains(App.All(SmartGen.Common.fr).OfType<NumericUpDown>(), b => b.Value == 4242);
        }

        [Fact]
        public void ReadAndWriteRefuseTheWrongModel()
        {
            var f = app.Connected();
            // A module whose model is not CHP150 or HGM6120N is not read.
            app.Register(HGM8140S.Mod_Enum_6100N.Addr_Monitor + (int)HGM8140S.Mod_Enum_6100N.Monitor.控制器型号, 12);
            try
            {
                // Makes the poll read the module's model again instead of keeping the one found on
                // connecting.
                app.Do(() => SmartGen.Common.ReadContrName = true);
                Assert.True(app.Wait(() => Define.CurrentMonitorModuleName == "Unknown 12"));
                // A second press is refused the same way: the selected model stays.
                for (int press = 0; press < 2; press++)
                {
                    app.Post(() => f.ToolStripButton9.PerformClick());
                    app.Answer("请选择正确的控制器型号", "OK");
                    Assert.False(SmartGen.Common.ComCmd.RConfig);
                }
                Assert.Equal("CHP150", Define.InitValue[0]);
            }
            finally
            {
                // Puts back 11 so the shared module reports the model that later tests expect.
                app.Register(HGM8140S.Mod_Enum_6100N.Addr_Monitor + (int)HGM8140S.Mod_Enum_6100N.Monitor.控制器型号, 11);
            }
            // A write needs the chosen model to be the module's.
            f = app.Connected();
            // The chosen model now differs from the one the module reports.
            app.Do(() => Define.InitValue[0] = "HGM6120N");
            app.Post(() => f.ToolStripButton8.PerformClick());
            app.Answer("请选择正确的控制器型号", "OK");
            Assert.False(SmartGen.Common.ComCmd.WConfig);
        }

        [Fact]
        public void AnHGM6120NModuleIsPolledThroughTheMonitorController()
        {
            int model = HGM8140S.Mod_Enum_6100N.Addr_Monitor + (int)HGM8140S.Mod_Enum_6100N.Monitor.控制器型号;
            // Model 10 is shown as HGM6120N, whose pages are served by the monitor controller.
            app.Register(model, 10);
            try
            {
                var f = app.Open();
                Assert.True(app.Wait(() => f.ToolStripStatusLabel2.Text == "已连接 - HGM6120N"));
                app.Do(() => f.TreeView1.SelectedNode = f.TreeView1.Nodes[1].Nodes["Electricity Display"]);
                // Phase A generator voltage of 250 appears as "250 V" in the second column of the
                // monitor list's first row.
                app.Register(HGM8140S.Mod_Enum_6100N.Addr_Monitor + (int)HGM8140S.Mod_Enum_6100N.Monitor.发电UA, 250);
                Assert.True(app.Wait(() => App.All(SmartGen.Common.fr).OfType<ListView>().Single().Items[0].SubItems[1].Text == "250 V"));
            }
            finally
            {
                app.Register(model, 11);
            }
        }

        [Fact]
        public void WriteConfigurationAsksAndChecksThePassword()
        {
            // The module holds 5 while the program holds 321, so the register shows whether a
            // write got through.
            app.Register(Reg, 5);
            var f = app.Connected();
            app.Do(() => Value.IndataValue = 321);
            app.Post(() => f.ToolStripButton8.PerformClick());
            // 取消 closes FrmWarning without OK, so IfWriteConfig stays false and no write is
            // started.
            app.Answer("写入配置将改写", "取消");
            Assert.False(SmartGen.Common.ComCmd.WConfig);
            app.Post(() => f.ToolStripButton8.PerformClick());
            app.Answer("写入配置将改写", "确定");
            // Open set ModPassword to 0, so the write asks for the password; "1" is refused and
            // the register keeps 5.
            app.Answer("请输入密码", "OK", "1");
            app.Answer("密码错误", "OK");
            Assert.Equal(5, app.Register(Reg));
            app.Post(() => f.ToolStripButton8.PerformClick());
            app.Answer("写入配置将改写", "确定");
            // "1234" is accepted, and the register then holds the program's 321.
            app.Answer("请输入密码", "OK", "1234");
            app.Answer("模块配置写入完成", "OK");
            Assert.Equal(321, app.Register(Reg));
        }

        [Fact]
        public void FilesSaveOpenAndConvert()
        {
            var f = app.Open();
            string dir = Path.Combine(Path.GetTempPath(), "hgm" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            app.Do(() => Value.IndataValue = 111);
            // Saving 111 and then zeroing the entry shows that opening the file restores the value
            // from disk.
            app.Choose(f.另存为AToolStripMenuItem, f.SaveFileDialog1, Path.Combine(dir, "a.hgm"));
            Assert.True(File.Exists(Path.Combine(dir, "a.hgm")));
            app.Do(() => Value.IndataValue = 0);
            app.Choose(f.打开OToolStripMenuItem, f.OpenFileDialog1, Path.Combine(dir, "a.hgm"));
            Assert.Equal(111, Value.IndataValue);
            // A text parameter file: fixed fields of five characters from character 11.
            File.WriteAllText(Path.Combine(dir, "p.txt"), new string(' ', 10) + string.Concat(Enumerable.Range(0, 106).Select(i => (i == Entry ? 222 : 0).ToString().PadLeft(5))));
            app.Choose(f.转换配置文件ToolStripMenuItem, f.OpenFileDialog2, Path.Combine(dir, "p.txt"));
            // The converted file takes the text file's name with "_1" and the .hgm extension, in
            // the same folder.
            Assert.True(File.Exists(Path.Combine(dir, "p_1.hgm")));
            Assert.Equal(222, Value.IndataValue);
            Directory.Delete(dir, true);
        }

        [Fact]
        public void EveryNodeOpensItsPageAlone()
        {
            var f = app.Open();
            // Lists every node depth-first: each top node followed by all its descendants.
            var nodes = app.Do(() => f.TreeView1.Nodes.Cast<TreeNode>().SelectMany(n => new[] { n }.Concat(Flat(n))).ToList());
            foreach (var node in nodes)
                app.Do(() =>
                {
                    f.TreeView1.SelectedNode = node;
                    // Each page opens in the main window's MDI area, its title label shows the
                    // node's text, and the previous page is gone.
                    Assert.Same(f, SmartGen.Common.fr.MdiParent);
                    Assert.Equal(node.Text, f.Label1.Text);
                    Assert.Single(f.MdiChildren);
                });
        }

        static System.Collections.Generic.IEnumerable<TreeNode> Flat(TreeNode n)
        {
            return n.Nodes.Cast<TreeNode>().SelectMany(c => new[] { c }.Concat(Flat(c)));
        }

        [Fact]
        public void CtrlJThenCtrlZTogglesTheCalibrationEntry()
        {
            var f = app.Open();
            // OnKeyPress is protected, so it is called by reflection to feed characters straight
            // to the form.
            var press = typeof(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic | BindingFlags.Instance);
            Action<string> keys = s => app.Do(() => { foreach (var c in s) press.Invoke(f, new object[] { new KeyPressEventArgs(c) }); });
            keys("\nx\u001ax");
            Assert.Equal(1, app.Do(() => f.TreeView1.Nodes[2].Nodes.Count));
            // Ctrl+J then Ctrl+Z adds the DataAdjust entry, selects it and opens the voltage and
            // current calibration page.
            keys("\n\u001a");
            app.Do(() =>
            {
                Assert.Equal("DataAdjust", f.TreeView1.SelectedNode.Name);
                Assert.IsType<HGM8140S.Frm_Calibrate_VoltCurrent>(SmartGen.Common.fr);
            });
            // The same pair again removes the entry and moves the selection to the second top
            // node.
            keys("\n\u001a");
            app.Do(() =>
            {
                Assert.Equal(1, f.TreeView1.Nodes[2].Nodes.Count);
                Assert.Same(f.TreeView1.Nodes[1], f.TreeView1.SelectedNode);
            });
        }

        [Fact]
        public void CancelAtExitKeepsTheWindowAndSavesTheSettings()
        {
            var f = app.Open(address: "17");
            // The settings file is deleted, so its return proves that the exit path saved it.
            File.Delete(Define.IniFile);
            app.Post(() => f.Close());
            app.Answer("确定要退出吗？", "Cancel");
            Assert.True(app.Do(() => f.Visible));
            Assert.Contains("Address=17", File.ReadAllLines(Define.IniFile));
        }

        [Fact]
        public void OkAtExitEndsTheProgram()
        {
            // Nothing listens on a fresh free port, so the program runs without a module; 23 marks
            // the saved address.
            File.WriteAllLines(Define.IniFile, new[] { "Link=TCP/IP", "Port=" + App.FreePort(), "Address=23" });
            // The real program runs as its own process, so pressing OK at exit ends that process
            // and not the test host.
            var p = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("mono", "\"" + Path.Combine(App.Dir, "HGM9X00.exe") + "\"") { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true });
            try
            {
                IntPtr main = IntPtr.Zero, ok = IntPtr.Zero;
                // Waits up to 30 s for a top-level X window holding a child titled CHP150.
                Assert.True(app.Wait(() => (main = X11.TopLevels().Select(w => X11.Find(w, "CHP150")).FirstOrDefault(w => w != IntPtr.Zero)) != IntPtr.Zero, 30000));
                File.Delete(Define.IniFile);
                // Windows that exist before closing are set aside, so the OK button is looked for
                // only in the new confirmation window.
                var before = X11.TopLevels();
                X11.Close(main);
                Assert.True(app.Wait(() => (ok = X11.TopLevels().Except(before).Select(w => X11.Find(w, "OK")).FirstOrDefault(w => w != IntPtr.Zero)) != IntPtr.Zero));
                X11.Click(ok);
                // The program must end within 10 s and write the settings again with address 23.
                Assert.True(p.WaitForExit(10000));
                Assert.Contains("Address=23", File.ReadAllLines(Define.IniFile));
            }
            finally
            {
                if (!p.HasExited)
                    p.Kill();
            }
        }

        [Fact]
        public void HelpOpensTheCurrentLanguagesFile()
        {
            string viewer = Path.Combine(App.Dir, "viewer.sh"), seen = Path.Combine(App.Dir, "viewer.out");
            // The script appends each file it is asked to show as a new line of viewer.out.
            File.WriteAllText(viewer, "#!/bin/sh\necho \"$1\" >> \"" + seen + "\"\n");
            System.Diagnostics.Process.Start("chmod", "+x \"" + viewer + "\"").WaitForExit();
            File.Delete(seen);
            // The test relies on help opening through the program named by MONO_HELP_VIEWER, so
            // the script records each request.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer);
            var f = app.Open();
            app.Do(() => f.ContentsToolStripMenuItem.PerformClick());
            app.Do(() => f.英文ToolStripMenuItem.PerformClick());
            app.Do(() => f.ContentsToolStripMenuItem.PerformClick());
            // Open's default language "0" is simplified Chinese, so the first request names
            // Help_CN.chm, and after English is chosen the second names Help_US.chm.
            Assert.True(app.Wait(() => File.Exists(seen) && File.ReadAllLines(seen).Length == 2));
            var lines = File.ReadAllLines(seen);
            Assert.EndsWith("Help_CN.chm", lines[0]);
            Assert.EndsWith("Help_US.chm", lines[1]);
        }
    }
}
