using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace HGM9X00.Tests
{
    /// <summary>
    /// Runs the controller stand-in and a UI thread, on which each test opens the main window as
    /// the program does: settings file first, then FrmMain shown.
    /// </summary>
    public sealed class App : IDisposable
    {
        public static readonly string Dir = Path.GetDirectoryName(typeof(App).Assembly.Location);
        public readonly int Port = FreePort();
        readonly Process Controller;
        readonly Control Ui;
        public FrmMain Main;

        public App()
        {
            Controller = StartController(Port);
            var ready = new ManualResetEvent(false);
            Control c = null;
            var t = new Thread(() => { c = new Control(); c.CreateControl(); ready.Set(); Application.Run(); }) { IsBackground = true };
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            ready.WaitOne();
            Ui = c;
        }

        public static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int p = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return p;
        }

        /// <summary>The stand-in serving Modbus TCP on port; it stops when its input closes.</summary>
        public static Process StartController(int port)
        {
            var p = Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(Dir, "Controller.exe") + "\" " + port + " " + FreePort())
            { UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true });
            p.StandardOutput.ReadLine();
            return p;
        }

        /// <summary>Runs f on the UI thread.</summary>
        public T Do<T>(Func<T> f)
        {
            var r = Ui.BeginInvoke(f);
            if (!r.AsyncWaitHandle.WaitOne(30000))
                throw new TimeoutException();
            return (T)Ui.EndInvoke(r);
        }

        public void Do(Action a) { Do(() => { a(); return 0; }); }

        /// <summary>Starts a on the UI thread without waiting, for actions that open a dialog.</summary>
        public void Post(Action a) { Ui.BeginInvoke(a); }

        /// <summary>Writes the settings file and opens the main window; offer lets the first connection offer to read.</summary>
        public FrmMain Open(string link = "TCP/IP", int port = 0, string language = "0", string address = "1", bool offer = false)
        {
            Close();
            File.WriteAllLines(Define.IniFile, new[] { "Language=" + language, "Link=" + link, "Address=" + address, "IP=127.0.0.1", "Port=" + (port == 0 ? Port : port) });
            Do(() =>
            {
                SmartGen.Common.ComCmd = default(SmartGen.Common._ComCmd);
                HGM8140S.Define_6100N.ModPassword = 0;
                Define.FirstConnect = !offer;
                Main = new FrmMain();
                Main.Show();
            });
            return Main;
        }

        /// <summary>Opens the main window and waits until it polls the module.</summary>
        public FrmMain Connected()
        {
            var f = Open();
            Assert(Wait(() => f.ToolStripButton8.Enabled && !SmartGen.Common.ComCmd.ReadUcode), "no connection");
            return f;
        }

        public void Close()
        {
            if (Main == null)
                return;
            Do(() =>
            {
                if (SmartGen.Common.fr != null)
                    SmartGen.Common.fr.Close();
                SmartGen.Common.fr = null;
                Main.Dispose();
            });
            Main = null;
        }

        public bool Wait(Func<bool> cond, int ms = 10000)
        {
            var end = DateTime.Now.AddMilliseconds(ms);
            while (!Do(cond))
            {
                if (DateTime.Now > end)
                    return false;
                Thread.Sleep(50);
            }
            return true;
        }

        static void Assert(bool ok, string what)
        {
            if (!ok)
                throw new Exception(what);
        }

        public static IEnumerable<Control> All(Control c)
        {
            foreach (Control x in c.Controls)
            {
                yield return x;
                foreach (var y in All(x))
                    yield return y;
            }
        }

        /// <summary>A message box's message, or a form's title and labels.</summary>
        public static string TextOf(Form f)
        {
            var textField = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
            return textField != null ? (string)textField.GetValue(f) : f.Text + " " + string.Join(" ", All(f).OfType<Label>().Select(l => l.Text));
        }

        /// <summary>Waits for a modal dialog whose text holds text.</summary>
        public Form Dialog(string text)
        {
            Form d = null;
            Assert(Wait(() => (d = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal && f.Visible && TextOf(f).Contains(text))) != null), "no dialog " + text);
            return d;
        }

        /// <summary>Answers the dialog whose text holds text: types input into its box, if given, and clicks button.</summary>
        public void Answer(string text, string button, string input = null)
        {
            var d = Dialog(text);
            Do(() =>
            {
                if (input != null)
                    All(d).OfType<TextBox>().First().Text = input;
                All(d).OfType<Button>().First(b => b.Text == button).PerformClick();
            });
            Assert(Wait(() => !d.Visible), "dialog stays " + text);
        }

        /// <summary>Clicks the menu item, names path in the file dialog it opens and waits for the item's work.</summary>
        public void Choose(ToolStripItem item, FileDialog dialog, string path)
        {
            bool done = false;
            Post(() => { item.PerformClick(); done = true; });
            Assert(Wait(() => Application.OpenForms.Cast<Form>().Any(f => f.Modal && f.Visible)), "no file dialog");
            Do(() =>
            {
                Func<string, object> field = n => typeof(FileDialog).GetField(n, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(dialog);
                ((ComboBox)field("fileNameComboBox")).Text = path;
                ((Button)field("openSaveButton")).PerformClick();
            });
            Assert(Wait(() => done), "file dialog stays");
        }

        /// <summary>Reads (value &lt; 0) or writes a holding register of the stand-in over Modbus TCP, apart from the program's link.</summary>
        public int Register(int reg, int value = -1)
        {
            using (var c = new TcpClient("127.0.0.1", Port))
            {
                var s = c.GetStream();
                byte f = (byte)(value < 0 ? 3 : 6);
                int v = value < 0 ? 1 : value;
                s.Write(new byte[] { 0, 1, 0, 0, 0, 6, 1, f, (byte)(reg >> 8), (byte)reg, (byte)(v >> 8), (byte)v }, 0, 12);
                var r = new byte[12];
                int n = 0;
                while (n < 11)
                    n += s.Read(r, n, r.Length - n);
                return value < 0 ? r[9] * 256 + r[10] : value;
            }
        }

        public void Dispose()
        {
            Close();
            Controller.StandardInput.Close();
            Controller.WaitForExit(5000);
        }
    }
}
