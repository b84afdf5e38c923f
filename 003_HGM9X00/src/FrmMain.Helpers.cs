namespace HGM9X00
{
    /// <summary>The main window's helpers that FrmMain.cs calls (link check, model name in the status bar, building the controller), and its tree, MDI area, IP box, traditional Chinese and file menu handlers.</summary>
    public partial class FrmMain
    {
        /// <summary>The tree node last opened by the calibration keys: child ChildIndex of top node PNodeIndex.</summary>
        private int ChildIndex;
        private int PNodeIndex;
        /// <summary>The write confirmation of modules other than the HGM9xxx family.</summary>
        private readonly FrmWarning tempWarnfr = new FrmWarning();

        /// <summary>The toolbar's link check: opens the link, identifies the module and starts polling.</summary>
        private void ComCheck()
        {
            Common.OpenCom();
            Define.OtherContr = Common.ReadMoudleInfo();
            TmrMain.Start();
        }

        /// <summary>Shows the model being configured in the status bar.</summary>
        private void Display_MenuTypeName(string name)
        {
            ToolStripStatusLabel1.Text = name;
        }

        /// <summary>Builds the controller for the module found on the link; ifSetContrName makes it the configured model.</summary>
        private void SetContrClass(ref SmartGen.Common contr, bool ifSetContrName)
        {
            contr = new HGM8140S.HGM6100N(Define.CurrentMonitorModuleName, ifSetContrName);
        }

        private void TreeView1_AfterSelect(object sender, System.Windows.Forms.TreeViewEventArgs e)
        {
            Define.CurrentContr.TreeViewEvents(e);
        }

        /// <summary>
        /// A page opens maximized in the MDI area, so it need not size itself: Mono lays out a
        /// maximized child that also sizes itself (AutoSize) again and again without end.
        /// </summary>
        private void MdiClient_ControlAdded(object sender, System.Windows.Forms.ControlEventArgs e)
        {
            e.Control.AutoSize = false;
        }

        private void IpAddr1_TextChanged(object sender, System.EventArgs e)
        {
            Define.IP = IpAddr1.Text;
        }

        private void 繁体中文ToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            英文ToolStripMenuItem.Checked = false;
            中文ToolStripMenuItem.Checked = false;
            英文EnglishToolStripMenuItem.Checked = false;
            简体中文ToolStripMenuItem.Checked = false;
            繁体中文ToolStripMenuItem.Checked = true;
            繁体中文ToolStripMenuItem1.Checked = true;
            Define.InitValue[1] = "2";
            SmartGen.Common.Language = SmartGen.Common._Language.Trad_Chinese;
            Define.SavedModAddr = Microsoft.VisualBasic.CompilerServices.Conversions.ToByte(ToolStripTextBox3.Text);
            Common.changeLanguage("zh-TW", this);
            Text = "CHP150  V" + System.Windows.Forms.Application.ProductVersion;
            System.Windows.Forms.TreeView tree = TreeView1;
            Define.CurrentContr.LoadTree(ref tree);
            TreeView1 = tree;
            ToolStripTextBox3.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Define.SavedModAddr);
            IpAddr1.Left = 360;
        }

        private void 打开OToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            if (OpenFileDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
                Define.CurrentContr.LoadFile(OpenFileDialog1.FileName);
        }

        private void 另存为AToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            if (SaveFileDialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
                Define.CurrentContr.SaveFile(SaveFileDialog1.FileName);
        }

        /// <summary>Turns a text parameter file into a new .hgm file beside it.</summary>
        private void 转换配置文件ToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            if (OpenFileDialog2.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
                Define.CurrentContr.ConvertConfigFile(OpenFileDialog2.FileName, System.IO.File.ReadAllText(OpenFileDialog2.FileName));
        }
    }
}
