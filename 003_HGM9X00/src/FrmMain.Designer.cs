namespace HGM9X00
{
    partial class FrmMain
    {
        private System.ComponentModel.IContainer components = null;

        public FrmMain()
        {
            InitializeComponent();
            foreach (System.Windows.Forms.Control c in this.Controls)
                if (c is System.Windows.Forms.MdiClient)
                    c.ControlAdded += new System.Windows.Forms.ControlEventHandler(this.MdiClient_ControlAdded);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmMain));
            this.MenuStrip1 = new System.Windows.Forms.MenuStrip();
            this.文件FToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.打开OToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.另存为AToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.转换配置文件ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.打开dat文件ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.打印PToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.通讯CToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.读取配置RToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.写入配置WToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.端口UToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.系统工具TToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.语言LToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.中文ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.繁体中文ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.英文ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.帮助HToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ContentsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ToolStripButton7 = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButton9 = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButton8 = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripLabel2 = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripSplitButton1 = new HGM9X00.LinkSelector();
            this.ToolStripLabel3 = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripTextBox3 = new System.Windows.Forms.ToolStripComboBox();
            this.ToolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripLabel4 = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripTextBox4 = new System.Windows.Forms.ToolStripTextBox();
            this.ToolStripDropDownButton1 = new System.Windows.Forms.ToolStripDropDownButton();
            this.简体中文ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.繁体中文ToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.英文EnglishToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusStrip1 = new System.Windows.Forms.StatusStrip();
            this.ToolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.ToolStripStatusLabel2 = new System.Windows.Forms.ToolStripStatusLabel();
            this.ToolStripProgressBar1 = new System.Windows.Forms.ToolStripProgressBar();
            this.TreeView1 = new System.Windows.Forms.TreeView();
            this.Label1 = new System.Windows.Forms.Label();
            this.IpAddr1 = new HGM9X00.IpAddrBox();
            this.TmrMain = new System.Windows.Forms.Timer(this.components);
            this.OpenFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.SaveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.OpenFileDialog2 = new System.Windows.Forms.OpenFileDialog();
            this.MenuStrip1.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.StatusStrip1.SuspendLayout();
            this.SuspendLayout();
            //
            // MenuStrip1
            //
            this.MenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.文件FToolStripMenuItem, this.通讯CToolStripMenuItem, this.系统工具TToolStripMenuItem, this.语言LToolStripMenuItem, this.帮助HToolStripMenuItem });
            this.MenuStrip1.Name = "MenuStrip1";
            //
            // 文件FToolStripMenuItem
            //
            this.文件FToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.打开OToolStripMenuItem, this.另存为AToolStripMenuItem, this.转换配置文件ToolStripMenuItem, this.打开dat文件ToolStripMenuItem, this.打印PToolStripMenuItem });
            this.文件FToolStripMenuItem.Name = "文件FToolStripMenuItem";
            resources.ApplyResources(this.文件FToolStripMenuItem, "文件FToolStripMenuItem");
            this.打开OToolStripMenuItem.Name = "打开OToolStripMenuItem";
            resources.ApplyResources(this.打开OToolStripMenuItem, "打开OToolStripMenuItem");
            this.打开OToolStripMenuItem.Click += new System.EventHandler(this.打开OToolStripMenuItem_Click);
            this.另存为AToolStripMenuItem.Name = "另存为AToolStripMenuItem";
            resources.ApplyResources(this.另存为AToolStripMenuItem, "另存为AToolStripMenuItem");
            this.另存为AToolStripMenuItem.Click += new System.EventHandler(this.另存为AToolStripMenuItem_Click);
            this.转换配置文件ToolStripMenuItem.Name = "转换配置文件ToolStripMenuItem";
            resources.ApplyResources(this.转换配置文件ToolStripMenuItem, "转换配置文件ToolStripMenuItem");
            this.转换配置文件ToolStripMenuItem.Click += new System.EventHandler(this.转换配置文件ToolStripMenuItem_Click);
            this.打开dat文件ToolStripMenuItem.Name = "打开dat文件ToolStripMenuItem";
            resources.ApplyResources(this.打开dat文件ToolStripMenuItem, "打开dat文件ToolStripMenuItem");
            this.打印PToolStripMenuItem.Name = "打印PToolStripMenuItem";
            resources.ApplyResources(this.打印PToolStripMenuItem, "打印PToolStripMenuItem");
            //
            // 通讯CToolStripMenuItem
            //
            this.通讯CToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.读取配置RToolStripMenuItem, this.写入配置WToolStripMenuItem, this.端口UToolStripMenuItem });
            this.通讯CToolStripMenuItem.Name = "通讯CToolStripMenuItem";
            resources.ApplyResources(this.通讯CToolStripMenuItem, "通讯CToolStripMenuItem");
            this.读取配置RToolStripMenuItem.Name = "读取配置RToolStripMenuItem";
            resources.ApplyResources(this.读取配置RToolStripMenuItem, "读取配置RToolStripMenuItem");
            this.读取配置RToolStripMenuItem.Enabled = false;
            this.读取配置RToolStripMenuItem.Click += new System.EventHandler(this.ToolStripButton9_Click);
            this.写入配置WToolStripMenuItem.Name = "写入配置WToolStripMenuItem";
            resources.ApplyResources(this.写入配置WToolStripMenuItem, "写入配置WToolStripMenuItem");
            this.写入配置WToolStripMenuItem.Enabled = false;
            this.写入配置WToolStripMenuItem.Click += new System.EventHandler(this.ToolStripButton8_Click);
            this.端口UToolStripMenuItem.Name = "端口UToolStripMenuItem";
            resources.ApplyResources(this.端口UToolStripMenuItem, "端口UToolStripMenuItem");
            this.端口UToolStripMenuItem.DropDownItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.端口UToolStripMenuItem_DropDownItemClicked_Click);
            this.端口UToolStripMenuItem.DropDownOpening += new System.EventHandler(this.端口UToolStripMenuItem_DropDownOpening);
            this.系统工具TToolStripMenuItem.Name = "系统工具TToolStripMenuItem";
            resources.ApplyResources(this.系统工具TToolStripMenuItem, "系统工具TToolStripMenuItem");
            //
            // 语言LToolStripMenuItem
            //
            this.语言LToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.中文ToolStripMenuItem, this.繁体中文ToolStripMenuItem, this.英文ToolStripMenuItem });
            this.语言LToolStripMenuItem.Name = "语言LToolStripMenuItem";
            resources.ApplyResources(this.语言LToolStripMenuItem, "语言LToolStripMenuItem");
            this.中文ToolStripMenuItem.Name = "中文ToolStripMenuItem";
            this.中文ToolStripMenuItem.Text = "简体中文";
            this.中文ToolStripMenuItem.Click += new System.EventHandler(this.中文ToolStripMenuItem_Click);
            this.繁体中文ToolStripMenuItem.Name = "繁体中文ToolStripMenuItem";
            this.繁体中文ToolStripMenuItem.Text = "繁體中文";
            this.繁体中文ToolStripMenuItem.Click += new System.EventHandler(this.繁体中文ToolStripMenuItem_Click);
            this.英文ToolStripMenuItem.Name = "英文ToolStripMenuItem";
            this.英文ToolStripMenuItem.Text = "English";
            this.英文ToolStripMenuItem.Click += new System.EventHandler(this.英文ToolStripMenuItem_Click);
            //
            // 帮助HToolStripMenuItem
            //
            this.帮助HToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.ContentsToolStripMenuItem });
            this.帮助HToolStripMenuItem.Name = "帮助HToolStripMenuItem";
            resources.ApplyResources(this.帮助HToolStripMenuItem, "帮助HToolStripMenuItem");
            this.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem";
            resources.ApplyResources(this.ContentsToolStripMenuItem, "ContentsToolStripMenuItem");
            this.ContentsToolStripMenuItem.Click += new System.EventHandler(this.ContentsToolStripMenuItem_Click);
            //
            // ToolStrip1
            //
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.ToolStripButton7, this.ToolStripButton9, this.ToolStripButton8, this.ToolStripSeparator1, this.ToolStripLabel2, this.ToolStripSplitButton1, this.ToolStripLabel3, this.ToolStripTextBox3, this.ToolStripLabel1, this.ToolStripLabel4, this.ToolStripTextBox4, this.ToolStripDropDownButton1 });
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStripButton7.Name = "ToolStripButton7";
            resources.ApplyResources(this.ToolStripButton7, "ToolStripButton7");
            this.ToolStripButton7.Click += new System.EventHandler(this.ToolStripButton7_Click);
            this.ToolStripButton9.Name = "ToolStripButton9";
            resources.ApplyResources(this.ToolStripButton9, "ToolStripButton9");
            this.ToolStripButton9.Enabled = false;
            this.ToolStripButton9.Click += new System.EventHandler(this.ToolStripButton9_Click);
            this.ToolStripButton8.Name = "ToolStripButton8";
            resources.ApplyResources(this.ToolStripButton8, "ToolStripButton8");
            this.ToolStripButton8.Enabled = false;
            this.ToolStripButton8.Click += new System.EventHandler(this.ToolStripButton8_Click);
            this.ToolStripSeparator1.Name = "ToolStripSeparator1";
            this.ToolStripLabel2.Name = "ToolStripLabel2";
            resources.ApplyResources(this.ToolStripLabel2, "ToolStripLabel2");
            this.ToolStripSplitButton1.Name = "ToolStripSplitButton1";
            this.ToolStripSplitButton1.SelectedIndexChanged += new System.EventHandler(this.ToolStripSplitButton1_SelectedIndexChanged);
            this.ToolStripLabel3.Name = "ToolStripLabel3";
            resources.ApplyResources(this.ToolStripLabel3, "ToolStripLabel3");
            this.ToolStripTextBox3.Name = "ToolStripTextBox3";
            this.ToolStripTextBox3.Size = new System.Drawing.Size(60, 25);
            this.ToolStripTextBox3.MaxDropDownItems = 16;
            this.ToolStripTextBox3.SelectedIndexChanged += new System.EventHandler(this.ToolStripTextBox3_SelectedIndexChanged);
            this.ToolStripTextBox3.TextChanged += new System.EventHandler(this.ToolStripTextBox3_TextChanged);
            this.ToolStripLabel1.Name = "ToolStripLabel1";
            this.ToolStripLabel1.Text = "IP:";
            this.ToolStripLabel1.AutoSize = false;
            this.ToolStripLabel1.Size = new System.Drawing.Size(24, 22);
            this.ToolStripLabel1.Visible = false;
            this.ToolStripLabel4.Name = "ToolStripLabel4";
            this.ToolStripLabel4.Visible = false;
            this.ToolStripTextBox4.Name = "ToolStripTextBox4";
            this.ToolStripTextBox4.Visible = false;
            this.ToolStripDropDownButton1.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.简体中文ToolStripMenuItem, this.繁体中文ToolStripMenuItem1, this.英文EnglishToolStripMenuItem });
            this.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1";
            this.ToolStripDropDownButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            resources.ApplyResources(this.ToolStripDropDownButton1, "ToolStripDropDownButton1");
            this.简体中文ToolStripMenuItem.Name = "简体中文ToolStripMenuItem";
            this.简体中文ToolStripMenuItem.Text = "简体中文";
            this.简体中文ToolStripMenuItem.Click += new System.EventHandler(this.中文ToolStripMenuItem_Click);
            this.繁体中文ToolStripMenuItem1.Name = "繁体中文ToolStripMenuItem1";
            this.繁体中文ToolStripMenuItem1.Text = "繁體中文";
            this.繁体中文ToolStripMenuItem1.Click += new System.EventHandler(this.繁体中文ToolStripMenuItem_Click);
            this.英文EnglishToolStripMenuItem.Name = "英文EnglishToolStripMenuItem";
            this.英文EnglishToolStripMenuItem.Text = "English";
            this.英文EnglishToolStripMenuItem.Click += new System.EventHandler(this.英文ToolStripMenuItem_Click);
            //
            // StatusStrip1
            //
            this.StatusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.ToolStripStatusLabel1, this.ToolStripStatusLabel2, this.ToolStripProgressBar1 });
            this.StatusStrip1.Name = "StatusStrip1";
            this.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1";
            this.ToolStripStatusLabel1.AutoSize = false;
            this.ToolStripStatusLabel1.Size = new System.Drawing.Size(120, 17);
            this.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2";
            resources.ApplyResources(this.ToolStripStatusLabel2, "ToolStripStatusLabel2");
            this.ToolStripStatusLabel2.AutoSize = false;
            this.ToolStripStatusLabel2.Size = new System.Drawing.Size(240, 17);
            this.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolStripStatusLabel2.Tag = 0;
            this.ToolStripProgressBar1.Name = "ToolStripProgressBar1";
            this.ToolStripProgressBar1.Size = new System.Drawing.Size(200, 16);
            this.ToolStripProgressBar1.Visible = false;
            //
            // TreeView1
            //
            this.TreeView1.Dock = System.Windows.Forms.DockStyle.Left;
            this.TreeView1.HideSelection = false;
            this.TreeView1.Name = "TreeView1";
            this.TreeView1.Width = 240;
            this.TreeView1.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.TreeView1_AfterSelect);
            //
            // Label1
            //
            this.Label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.Label1.Font = new System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont, System.Drawing.FontStyle.Bold);
            this.Label1.Name = "Label1";
            this.Label1.Height = 24;
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // IpAddr1
            //
            this.IpAddr1.Name = "IpAddr1";
            this.IpAddr1.Location = new System.Drawing.Point(360, 26);
            this.IpAddr1.Size = new System.Drawing.Size(110, 20);
            this.IpAddr1.Visible = false;
            this.IpAddr1.TextChanged += new System.EventHandler(this.IpAddr1_TextChanged);
            //
            // TmrMain
            //
            this.TmrMain.Interval = 500;
            this.TmrMain.Tick += new System.EventHandler(this.TmrMain_Tick);
            //
            // File dialogs
            //
            this.OpenFileDialog1.Filter = "*.hgm|*.hgm";
            this.SaveFileDialog1.Filter = "*.hgm|*.hgm";
            this.SaveFileDialog1.DefaultExt = "hgm";
            this.OpenFileDialog2.Filter = "*.txt|*.txt|*.*|*.*";
            //
            // FrmMain
            //
            this.ClientSize = new System.Drawing.Size(1024, 700);
            this.IsMdiContainer = true;
            this.KeyPreview = true;
            this.MainMenuStrip = this.MenuStrip1;
            this.Name = "FrmMain";
            this.Controls.Add(this.IpAddr1);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.TreeView1);
            this.Controls.Add(this.StatusStrip1);
            this.Controls.Add(this.ToolStrip1);
            this.Controls.Add(this.MenuStrip1);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FrmMain_FormClosing);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FrmMain_KeyDown);
            this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.FrmMain_KeyPress);
            this.Load += new System.EventHandler(this.FrmMain_Load);
            this.MenuStrip1.ResumeLayout(false);
            this.MenuStrip1.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.StatusStrip1.ResumeLayout(false);
            this.StatusStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.MenuStrip MenuStrip1;
        internal System.Windows.Forms.ToolStripMenuItem 文件FToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 打开OToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 另存为AToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 转换配置文件ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 打开dat文件ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 打印PToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 通讯CToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 读取配置RToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 写入配置WToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 端口UToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 系统工具TToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 语言LToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 中文ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 繁体中文ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 英文ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 帮助HToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem ContentsToolStripMenuItem;
        internal System.Windows.Forms.ToolStrip ToolStrip1;
        internal System.Windows.Forms.ToolStripButton ToolStripButton7;
        internal System.Windows.Forms.ToolStripButton ToolStripButton9;
        internal System.Windows.Forms.ToolStripButton ToolStripButton8;
        internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator1;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel2;
        internal HGM9X00.LinkSelector ToolStripSplitButton1;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel3;
        internal System.Windows.Forms.ToolStripComboBox ToolStripTextBox3;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel1;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel4;
        internal System.Windows.Forms.ToolStripTextBox ToolStripTextBox4;
        internal System.Windows.Forms.ToolStripDropDownButton ToolStripDropDownButton1;
        internal System.Windows.Forms.ToolStripMenuItem 简体中文ToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem 繁体中文ToolStripMenuItem1;
        internal System.Windows.Forms.ToolStripMenuItem 英文EnglishToolStripMenuItem;
        internal System.Windows.Forms.StatusStrip StatusStrip1;
        internal System.Windows.Forms.ToolStripStatusLabel ToolStripStatusLabel1;
        internal System.Windows.Forms.ToolStripStatusLabel ToolStripStatusLabel2;
        internal System.Windows.Forms.ToolStripProgressBar ToolStripProgressBar1;
        internal System.Windows.Forms.TreeView TreeView1;
        internal System.Windows.Forms.Label Label1;
        internal HGM9X00.IpAddrBox IpAddr1;
        internal System.Windows.Forms.Timer TmrMain;
        internal System.Windows.Forms.OpenFileDialog OpenFileDialog1;
        internal System.Windows.Forms.SaveFileDialog SaveFileDialog1;
        internal System.Windows.Forms.OpenFileDialog OpenFileDialog2;
    }
}
