using System.Windows.Forms;

namespace HGM9X00
{
    /// <summary>Asks before the configuration is written to the module: OK sets Define.IfWriteConfig.</summary>
    class FrmWarning : Form
    {
        internal Label Label1 = new Label();
        internal Button Button1 = new Button();
        internal Button Button2 = new Button();

        public FrmWarning()
        {
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            ClientSize = new System.Drawing.Size(360, 120);
            Label1.SetBounds(12, 12, 336, 50);
            Button1.SetBounds(180, 80, 80, 26);
            Button1.DialogResult = DialogResult.OK;
            Button2.SetBounds(268, 80, 80, 26);
            Button2.DialogResult = DialogResult.Cancel;
            Controls.AddRange(new Control[] { Label1, Button1, Button2 });
            AcceptButton = Button1;
            CancelButton = Button2;
        }

        /// <summary>The texts follow the language in use when the window is shown.</summary>
        protected override void OnVisibleChanged(System.EventArgs e)
        {
            if (Visible)
            {
                Text = Common.Info(ParaSet.info_Text.警告);
                Label1.Text = Common.Info(ParaSet.info_Text.写入配置确认);
                Button1.Text = Common.Info(ParaSet.info_Text.确定);
                Button2.Text = Common.Info(ParaSet.info_Text.取消);
            }
            base.OnVisibleChanged(e);
        }

        /// <summary>Only OK confirms; Cancel or closing the window does not.</summary>
        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            Define.IfWriteConfig = DialogResult == DialogResult.OK;
            base.OnFormClosed(e);
        }
    }
}
