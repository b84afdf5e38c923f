namespace HGM9X00
{
    /// <summary>Start-up work of the main window that nothing else does.</summary>
    static class HGM7200MainF
    {
        /// <summary>
        /// Fills the link selector and the 端口 menu with the serial ports found, USB and TCP/IP,
        /// puts the saved address and IP into their boxes and selects the saved link (the first
        /// one when it is gone), which opens it.
        /// </summary>
        public static void Works()
        {
            var frm = (FrmMain)SmartGen.Common.Frm_MDI;
            var names = new System.Collections.Generic.List<string>(System.IO.Ports.SerialPort.GetPortNames());
            names.Add("USB");
            names.Add("TCP/IP");
            frm.ToolStripSplitButton1.SetItems(names);
            frm.端口UToolStripMenuItem.DropDownItems.Clear();
            foreach (var name in names)
                frm.端口UToolStripMenuItem.DropDownItems.Add(name);
            frm.ToolStripTextBox3.Text = Define.ModAddr.ToString();
            frm.IpAddr1.Text = Define.IP;
            frm.ToolStripSplitButton1.SelectedIndex = System.Math.Max(0, names.IndexOf(Define.InitValue[2]));
        }
    }
}
