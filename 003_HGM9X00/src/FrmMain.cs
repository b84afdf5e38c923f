namespace HGM9X00
{
    public partial class FrmMain : System.Windows.Forms.Form
    {
        public void FrmMain_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            // The configuration is saved before asking, so it is written even if the user cancels
            // the close.
            Common.SaveConfig();
            var res = Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.退出), Microsoft.VisualBasic.MsgBoxStyle.OkCancel | Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.警告));
            if (res == Microsoft.VisualBasic.MsgBoxResult.Ok)
            {
                e.Cancel = false;
                // EndApp ends the whole program, not just this form.
                Microsoft.VisualBasic.CompilerServices.ProjectData.EndApp();
            }
            else if (res == Microsoft.VisualBasic.MsgBoxResult.Cancel)
            {
                e.Cancel = true;
            }
        }

        private void FrmMain_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // The delete keys act only while the PLC form is the active page, so Delete typed
            // elsewhere never removes ladder nodes.
            if (Define.fr != HGM9X00.My.MyProject.Forms.m_Frm_PLC)
                return;
            // Delete or Backspace removes whichever condition node and output node are currently
            // selected.
            if (e.KeyCode == System.Windows.Forms.Keys.Delete | e.KeyCode == System.Windows.Forms.Keys.Back)
            {
                if (PLC_Condition_Node.CurrentNode != null)
                {
                    PLC_Condition_Node.CurrentNode.DeleteMyself();
                    PLC_Condition_Node.CurrentNode = null;
                }
                if (PLC_OUT_Node.CurrentOUT != null)
                {
                    PLC_OUT_Node.CurrentOUT.DeleteMyself();
                    PLC_OUT_Node.CurrentOUT = null;
                }
            }
        }

        private void FrmMain_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            // Ctrl+J arrives as character 10 and Ctrl+Z as character 26. Any other key clears the
            // buffer, so the sequence must be typed with nothing in between.
            if (e.KeyChar == System.Convert.ToChar(10))
                Define.KeyName = Define.KeyName + "J";
            else if (e.KeyChar == System.Convert.ToChar(26))
                Define.KeyName = Define.KeyName + "Z";
            else
                Define.KeyName = "";

            // Ctrl+J then Ctrl+Z toggles the calibration entries under the third top-level tree
            // node. The buffer is cleared afterwards so the next toggle needs the full sequence
            // again.
            if (Microsoft.VisualBasic.Strings.StrComp(Define.KeyName, "JZ", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
            {
                switch (Define.InitValue[0] ?? "")
                {
                    case "HGM9120":
                    case "HGM9210":
                    case "HGM9220":
                    case "HGM9310":
                    case "HGM9320":
                    case "HGM9310MPU(CAN)":
                    case "HGM9320MPU(CAN)":
                    case "HGM9410":
                    case "HGM9420":
                    case "HGM9510":
                    case "HGM9520":
                    case "HGM9560":
                    case "HGM9580":
                    case "HGM9610":
                    case "HGM9620":
                    case "HGM9530":
                    case "HGM9540":
                        {
                            // More than one child means the calibration entries are already shown,
                            // so this press hides them. Removing index 1 twice takes out both
                            // added entries, because the second shifts into index 1.
                            if (TreeView1.Nodes[2].Nodes.Count > 1)
                            {
                                TreeView1.Nodes[2].Nodes[1].Remove();
                                if (TreeView1.Nodes[2].Nodes.Count > 1)
                                    TreeView1.Nodes[2].Nodes[1].Remove();
                                TreeView1.SelectedNode = TreeView1.Nodes[1];
                            }
                            else
                            {
                                // The language code in InitValue[1] picks the caption: 0 is
                                // simplified Chinese, 2 is traditional Chinese, and anything else
                                // is English.
                                if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0)
                                {
                                    TreeView1.Nodes[2].Nodes.Add("数据校准");
                                    TreeView1.Nodes[2].Nodes.Add("AIN24校准");
                                }
                                else if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                                {
                                    TreeView1.Nodes[2].Nodes.Add("數據校準");
                                    TreeView1.Nodes[2].Nodes.Add("AIN24校準");
                                }
                                else
                                {
                                    TreeView1.Nodes[2].Nodes.Add("Data Calibrate");
                                    TreeView1.Nodes[2].Nodes.Add("AIN24 Calibrate");
                                }
                                // Selecting the new entry opens it straight away. ChildIndex and
                                // PNodeIndex record it as child 1 of parent node 2.
                                TreeView1.SelectedNode = TreeView1.Nodes[2].Nodes[1];
                                ChildIndex = 1;
                                PNodeIndex = 2;
                            }

                            break;
                        }

                    default:
                        {
                            // These models get a single calibration entry keyed "DataAdjust".
                            // Removal still checks twice, so a tree left with two entries is also
                            // cleared.
                            if (TreeView1.Nodes[2].Nodes.Count > 1)
                            {
                                TreeView1.Nodes[2].Nodes[1].Remove();
                                if (TreeView1.Nodes[2].Nodes.Count > 1)
                                    TreeView1.Nodes[2].Nodes[1].Remove();
                                TreeView1.SelectedNode = TreeView1.Nodes[1];
                            }
                            else
                            {
                                if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0)
                                    TreeView1.Nodes[2].Nodes.Add("DataAdjust", "数据校准");
                                else if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                                    TreeView1.Nodes[2].Nodes.Add("DataAdjust", "數據校準");
                                else
                                    TreeView1.Nodes[2].Nodes.Add("DataAdjust", "Data Calibrate");
                                TreeView1.SelectedNode = TreeView1.Nodes[2].Nodes[1];
                            }
                            break;
                        }
                }

                Define.KeyName = "";
            }
        }

        private void FrmMain_Load(System.Object sender, System.EventArgs e)
        {
            Common.ReadInitValue();
            // The model read from the config file is replaced here, so startup always begins as
            // CHP150 whatever was saved.
            Define.InitValue[0] = "CHP150";
            SmartGen.Common.COM = Define.COM;
            SmartGen.Common.FrmSelectCurve = new SmartGen.frm_SelectCurve();
            {
                int l = 0;
                // Fills the address list with 1 to 254, the same range the text handler clamps
                // typed values to.
                for (l = 1; l <= 254; l++)
                {
                    ToolStripTextBox3.BeginUpdate();
                    ToolStripTextBox3.Items.Add(l);
                    ToolStripTextBox3.EndUpdate();
                }
            }
            SmartGen.Common.Frm_MDI = this;
            SmartGen.Common.TopLable = Label1;
            SmartGen.Common.ProgressBar = ToolStripProgressBar1;
            打开dat文件ToolStripMenuItem.Visible = false;
            系统工具TToolStripMenuItem.Visible = false;
            打印PToolStripMenuItem.Visible = false;
            // Every branch builds the same controller class. The default branch also rewrites the
            // model name, so later code only sees a known name.
            switch (Define.InitValue[0] ?? "")
            {
                case "CHP150":
                    {
                        Define.CurrentContr = new HGM8140S.HGM6100N(Define.InitValue[0], true);
                        break;
                    }
                case "HGM6120N":
                    {
                        Define.CurrentContr = new HGM8140S.HGM6100N(Define.InitValue[0], true);
                        break;
                    }
                default:
                    {
                        Define.InitValue[0] = "CHP150";
                        Define.CurrentContr = new HGM8140S.HGM6100N(Define.InitValue[0], true);
                        break;
                    }
            }
            HGM7200MainF.Works();
            ComCheck();
            Display_MenuTypeName(Define.InitValue[0]);
            // The tree is cleared before the language click so that the language handler's
            // LoadTree rebuilds it from empty. The Expand and SelectedNode lines below rely on
            // that rebuild having produced nodes.
            TreeView1.Nodes.Clear();
            if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0)
                中文ToolStripMenuItem.PerformClick();
            else if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                繁体中文ToolStripMenuItem.PerformClick();
            else if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 1)
                英文ToolStripMenuItem.PerformClick();
            TreeView1.Nodes[0].Expand();
            TreeView1.SelectedNode = TreeView1.Nodes[1];
            WindowState = System.Windows.Forms.FormWindowState.Maximized;
            // The IP box is placed further left for the Chinese layouts (codes 0 and 2), at 360
            // rather than 400.
            if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0 | Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                IpAddr1.Left = 360;
            else
                IpAddr1.Left = 400;
            IpAddr1.Top = 26;
            SmartGen.Common.warnFrm = new SmartGen.Frm_DownLoadPic();
        }

        private void ToolStripTextBox3_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            // ToByte throws on text that is not a number from 0 to 255.
            Define.ModAddr = Microsoft.VisualBasic.CompilerServices.Conversions.ToByte(ToolStripTextBox3.Text);
            SmartGen.Common.ModAddr = Define.ModAddr;
        }

        private void ToolStripTextBox3_TextChanged(System.Object sender, System.EventArgs e)
        {
            // Out-of-range or non-numeric text falls back to address 1. For example "300" and
            // "abc" both give 1, and "17" gives 17.
            Define.ModAddr = Microsoft.VisualBasic.CompilerServices.Conversions.ToByte(Microsoft.VisualBasic.Interaction.IIf(Microsoft.VisualBasic.Conversion.Val(ToolStripTextBox3.Text) > 254 | Microsoft.VisualBasic.Conversion.Val(ToolStripTextBox3.Text) < 1, 1, Microsoft.VisualBasic.Conversion.Val(ToolStripTextBox3.Text)));
            // Str puts a leading space before positive numbers, so this comparison almost always
            // differs and the text is rewritten with the plain number. For example "17" is
            // compared with " 17" and then set back to "17".
            if (Microsoft.VisualBasic.Strings.StrComp(ToolStripTextBox3.Text, Microsoft.VisualBasic.Conversion.Str(Define.ModAddr), Microsoft.VisualBasic.CompareMethod.Binary) != 0)
                ToolStripTextBox3.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Define.ModAddr);
            SmartGen.Common.ModAddr = Define.ModAddr;
        }

        private void 端口UToolStripMenuItem_DropDownItemClicked_Click(System.Object sender, System.EventArgs e)
        {
            byte j = 0;
            // The index starts at 0 and is a byte, so the loop assumes fewer than 256 port items.
            // The first highlighted item becomes the selected port.
            for (j = 0; j < 端口UToolStripMenuItem.DropDownItems.Count; j++)
            {
                if (端口UToolStripMenuItem.DropDownItems[j].Selected)
                {
                    ToolStripSplitButton1.SelectedIndex = j;
                    break;
                }
            }
        }

        private void 端口UToolStripMenuItem_DropDownOpening(System.Object sender, System.EventArgs e)
        {
            // Highlights the menu item matching the split button's current port so that the two
            // controls stay in step.
            端口UToolStripMenuItem.DropDownItems[ToolStripSplitButton1.SelectedIndex].Select();
        }

        private void ToolStripSplitButton1_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            Define.InitValue[2] = ToolStripSplitButton1.Text;
            // USB hides both the address and the IP fields, TCP/IP shows only the IP box, and
            // every other port shows the device address box.
            switch (Define.InitValue[2] ?? "")
            {
                case "USB":
                    {
                        ToolStripLabel3.Visible = false;
                        ToolStripTextBox3.Visible = false;
                        ToolStripLabel1.Visible = false;
                        IpAddr1.Visible = false;
                        break;
                    }
                case "TCP/IP":
                    {
                        ToolStripLabel3.Visible = false;
                        ToolStripTextBox3.Visible = false;
                        if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0 | Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                            IpAddr1.Left = 360;
                        else
                            IpAddr1.Left = 400;
                        IpAddr1.Top = 26;
                        ToolStripLabel1.Visible = true;
                        IpAddr1.Visible = true;
                        break;
                    }

                default:
                    {
                        ToolStripLabel3.Visible = true;
                        ToolStripTextBox3.Visible = true;
                        ToolStripLabel1.Visible = false;
                        IpAddr1.Visible = false;
                        break;
                    }
            }
            // The port is reopened after every selection so that the new link type takes effect at
            // once.
            Common.OpenCom();
        }

        private void TmrMain_Tick(System.Object sender, System.EventArgs e)
        {
            try
            {
                // Returns while the download warning form is showing. The timer is not stopped
                // here, so it keeps ticking until the form closes.
                if (SmartGen.Common.warnFrmShow)
                    return;
                // The timer is stopped for the length of the work so that a slow cycle cannot
                // re-enter. The finally block restarts it on every path, including after an
                // exception.
                TmrMain.Stop();
                if (SmartGen.Common.Com_Refresh)
                {
                    SmartGen.Common.Com_Refresh = false;
                    Common.OpenCom();
                }

                // 如果有通讯报错, 检查模块
                if (SmartGen.Common.ComData_Err | SmartGen.Common.ReadContrName)
                {
                    // A failed data exchange, or a changed model code (ReadContrName), triggers a new module query. Whether that query
                    // succeeds decides if polling continues at all.
                    if (Common.ReadMoudleInfo())
                    {
                        // 其他模块
                        Define.OtherContr = true;
                    }
                    else
                    {
                        Define.OtherContr = false;
                    }
                }
                if (Define.OtherContr)
                {
                    TmrMain.Interval = 50;
                    // The configured controller runs its cycle only when the connected module's
                    // name equals the config name. Otherwise a monitor controller is used, and it
                    // is rebuilt when its name no longer matches the module.
                    if (object.ReferenceEquals(Define.CurrentContr, null))
                        SetContrClass(ref Define.CurrentContr, true);
                    else if (Microsoft.VisualBasic.Strings.StrComp(SmartGen.Common.ContrConfigName, Define.CurrentMonitorModuleName, Microsoft.VisualBasic.CompareMethod.Binary) != 0)
                    {
                        if (Microsoft.VisualBasic.Strings.StrComp(Define.CurrentMonitorContr.ContrMonitorName, Define.CurrentMonitorModuleName) != 0)
                            SetContrClass(ref Define.CurrentMonitorContr, false);
                        Define.CurrentMonitorContr.Main_Cycle();
                    }
                    else
                    {
                        Define.CurrentContr.Main_Cycle();
                    }

                    if (!SmartGen.Common.ComData_Err)
                    {
                        ToolStripStatusLabel2.Image = global::HGM9X00.My.Resources.Resources.通讯正常;
                        ToolStripStatusLabel2.Text = Common.Info(ParaSet.info_Text.已连接) + " - " + Define.CurrentMonitorModuleName;
                        ToolStripButton8.Enabled = true;
                        ToolStripButton9.Enabled = true;
                        写入配置WToolStripMenuItem.Enabled = true;
                        读取配置RToolStripMenuItem.Enabled = true;
                        // The offer to read the configuration appears once, on the first
                        // successful link. FirstConnect stays set after that.
                        if (Define.FirstConnect == false)
                        {
                            if (Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.通讯已连接是否读取配置), Microsoft.VisualBasic.MsgBoxStyle.OkCancel | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.Ok)
                            {
                                ToolStripButton9_Click(null, null);
                            }

                            Define.FirstConnect = true;
                        }
                    }
                    else
                    {
                        ToolStripStatusLabel2.Text = Common.Info(ParaSet.info_Text.未连接);
                        // The tag alternates between 0 and 1 on each failed tick, switching
                        // between two icons so that the status blinks while disconnected.
                        if (object.Equals(ToolStripStatusLabel2.Tag, 1))
                        {
                            ToolStripStatusLabel2.Image = global::HGM9X00.My.Resources.Resources.通讯连接;
                            ToolStripStatusLabel2.Tag = 0;
                        }
                        else
                        {
                            ToolStripStatusLabel2.Image = global::HGM9X00.My.Resources.Resources.通讯故障;
                            ToolStripStatusLabel2.Tag = 1;
                        }

                        ToolStripButton8.Enabled = false;
                        ToolStripButton9.Enabled = false;
                        写入配置WToolStripMenuItem.Enabled = false;
                        读取配置RToolStripMenuItem.Enabled = false;
                    }
                }
            }
            catch (System.Exception)
            {
            }
            finally
            {
                TmrMain.Start();
            }
        }

        private void ContentsToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            OpenHelp();
        }

        public void OpenHelp()
        {
            string var_path = "";
            if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0)
                var_path = System.Windows.Forms.Application.StartupPath + @"\Help_CN.chm";
            else if(Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                var_path = System.Windows.Forms.Application.StartupPath + @"\Help_CN.chm";
            else if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 1)
                var_path = System.Windows.Forms.Application.StartupPath + @"\Help_US.chm";
            else
                var_path = System.Windows.Forms.Application.StartupPath + @"\Help_US.chm";
            System.Windows.Forms.Help.ShowHelp(this, var_path);
        }

        private void ToolStripButton9_Click(System.Object sender, System.EventArgs e)
        {
            ToolStripLabel4.Visible = false;
            ToolStripTextBox4.Visible = false;
            ToolStripTextBox4.Text = "";
            系统工具TToolStripMenuItem.Visible = false;
            打印PToolStripMenuItem.Visible = false;
            打开dat文件ToolStripMenuItem.Visible = false;

            // For any model other than CHP150 the module is queried again before the names are
            // compared.
            if (Microsoft.VisualBasic.Strings.StrComp(Define.InitValue[0], "CHP150", Microsoft.VisualBasic.CompareMethod.Binary) != 0)
            {
                Common.ReadMoudleInfo();
            }

            // When the connected module differs from the selected model, the model is switched to
            // the module. Only CHP150 and HGM6120N can be loaded; any other module stops the read
            // and keeps the selected model.
            if (Microsoft.VisualBasic.Strings.StrComp(Define.InitValue[0], Define.CurrentMonitorModuleName) != 0)
            {
                switch (Define.CurrentMonitorModuleName ?? "")
                {
                    case "CHP150":
                    case "HGM6120N":
                        {
                            Define.InitValue[0] = Define.CurrentMonitorModuleName;
                            SmartGen.Common.Frm_MDI = this;
                            SmartGen.Common.TopLable = Label1;
                            SmartGen.Common.ProgressBar = ToolStripProgressBar1;
                            Define.CurrentContr = new HGM8140S.HGM6100N(Define.InitValue[0], true);
                            System.Windows.Forms.TreeView tree = TreeView1;
                            // LoadTree takes the tree by ref, so a local copy is passed and the
                            // result is assigned back to the field.
                            Define.CurrentContr.LoadTree(ref tree);
                            TreeView1 = tree;
                            break;
                        }
                    default:
                        {
                            Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.请选择正确的控制器型号), Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.提示));
                            return;
                        }
                }

            }

            // Setting the flag only requests the read; the timer cycle carries it out. The
            // progress bar starts at 10 to show the request is queued.
            SmartGen.Common.ComCmd.RConfig = true;
            ToolStripProgressBar1.Visible = true;
            ToolStripProgressBar1.Value = 10;
        }

        private void ToolStripButton8_Click(System.Object sender, System.EventArgs e)
        {
            switch (Define.CurrentMonitorModuleName)
            {
                case "HGM9120":
                case "HGM9210":
                case "HGM9220":
                case "HGM9310":
                case "HGM9320":
                case "HGM9310MPU(CAN)":
                case "HGM9320MPU(CAN)":
                case "HGM9410":
                case "HGM9420":
                case "HGM9510":
                case "HGM9520":
                case "HGM9560":
                case "HGM9580":
                case "HGM9610":
                case "HGM9620":
                case "HGM9530":
                case "HGM9540":
                    {
                        // Register 170 holds a model number. Above 9500, its first five
                        // characters, such as "HGM95", must match the first five of the selected
                        // model. The codes 9311 and 9321 map to the MPU(CAN) variants.
                        if (Define.RealTimeData[170] > 9500)
                        {
                            if (Microsoft.VisualBasic.Strings.StrComp(Microsoft.VisualBasic.Strings.Mid(Define.InitValue[0], 1, 5), Microsoft.VisualBasic.Strings.Mid("HGM" + Microsoft.VisualBasic.Conversion.Val(Define.RealTimeData[170]), 1, 5), Microsoft.VisualBasic.CompareMethod.Binary) != 0)
                            {
                                Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.请选择正确的控制器型号), Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.提示));
                                return;
                            }
                        }
                        else if (Define.RealTimeData[170] == 9311)
                        {
                            if (Microsoft.VisualBasic.Strings.StrComp(Define.InitValue[0], "HGM9310MPU(CAN)", Microsoft.VisualBasic.CompareMethod.Binary) != 0)
                            {
                                Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.请选择正确的控制器型号), Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.提示));
                                return;
                            }
                        }
                        else if (Define.RealTimeData[170] == 9321)
                        {
                            if (Microsoft.VisualBasic.Strings.StrComp(Define.InitValue[0], "HGM9320MPU(CAN)", Microsoft.VisualBasic.CompareMethod.Binary) != 0)
                            {
                                Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.请选择正确的控制器型号), Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.提示));
                                return;
                            }
                        }

                        using (var warnfr = new FrmWarning())
                            warnfr.ShowDialog();
                        // The warning dialog sets IfWriteConfig. The write is queued only when the
                        // user confirms it there.
                        if (!Define.IfWriteConfig)
                            return;
                        Define.WriteZiKuFlag = true;
                        Define.ComCmd.WConfig = true;
                        Define.WorkNum = 6;
                        break;
                    }

                default:
                    {
                        // For the other models, the selected model must equal the connected module
                        // name exactly before the write is confirmed.
                        if (Microsoft.VisualBasic.Strings.StrComp(Define.InitValue[0], Define.CurrentMonitorModuleName) != 0)
                        {
                            Microsoft.VisualBasic.Interaction.MsgBox(Common.Info(ParaSet.info_Text.请选择正确的控制器型号), Microsoft.VisualBasic.MsgBoxStyle.Information, Common.Info(ParaSet.info_Text.提示));
                            return;
                        }

                        if (tempWarnfr.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            SmartGen.Common.ComCmd.WConfig = true;
                        break;
                    }
            }
        }

        private void ToolStripButton7_Click(System.Object sender, System.EventArgs e)
        {
            ComCheck();
        }

        private void 中文ToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            英文ToolStripMenuItem.Checked = false;
            中文ToolStripMenuItem.Checked = true;
            英文EnglishToolStripMenuItem.Checked = false;
            简体中文ToolStripMenuItem.Checked = true;
            繁体中文ToolStripMenuItem.Checked = false;
            繁体中文ToolStripMenuItem1.Checked = false;
            Define.InitValue[1] = "0";
            SmartGen.Common.Language = SmartGen.Common._Language.Simp_Chinese;
            // The address is saved before the language change and restored afterwards, because
            // rebuilding the tree and controls can reset the address box. ToByte throws if the box
            // holds non-numeric text.
            Define.SavedModAddr = Microsoft.VisualBasic.CompilerServices.Conversions.ToByte(ToolStripTextBox3.Text);
            Common.changeLanguage("zh-CN", this);
            Text = "CHP150  V" + System.Windows.Forms.Application.ProductVersion;
            System.Windows.Forms.TreeView tree = TreeView1;
            Define.CurrentContr.LoadTree(ref tree);
            TreeView1 = tree;
            ToolStripTextBox3.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Define.SavedModAddr);
            if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0 | Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                IpAddr1.Left = 360;
            else
                IpAddr1.Left = 560;
        }

        private void 英文ToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                英文ToolStripMenuItem.Checked = true;
                中文ToolStripMenuItem.Checked = false;
                英文EnglishToolStripMenuItem.Checked = true;
                简体中文ToolStripMenuItem.Checked = false;
                繁体中文ToolStripMenuItem.Checked = false;
                繁体中文ToolStripMenuItem1.Checked = false;
                Define.InitValue[1] = "1";
                SmartGen.Common.Language = SmartGen.Common._Language.English;
                Define.SavedModAddr = Microsoft.VisualBasic.CompilerServices.Conversions.ToByte(ToolStripTextBox3.Text);
                Common.changeLanguage("en-US", this);
                Text = "CHP150  V" + System.Windows.Forms.Application.ProductVersion;
                System.Windows.Forms.TreeView tree = TreeView1;
                Define.CurrentContr.LoadTree(ref tree);
                TreeView1 = tree;
                ToolStripTextBox3.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Define.SavedModAddr);
            }
            catch (System.Exception ex)
            {
                // Errors from the language switch are shown to the user, and the finally block
                // still positions the IP box.
                Microsoft.VisualBasic.Interaction.MsgBox(ex.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly);
            }
            finally
            {
                if (Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 0 | Microsoft.VisualBasic.CompilerServices.Conversions.ToDouble(Define.InitValue[1]) == 2)
                    IpAddr1.Left = 360;
                else
                    IpAddr1.Left = 400;
            }
        }

    }
}
