using System;
using System.Windows.Forms;

namespace HGM9X00
{
    /// <summary>The toolbar's link selector: its drop-down lists the links, the chosen one is its Text.</summary>
    class LinkSelector : ToolStripSplitButton
    {
        int _SelectedIndex = -1;

        public event EventHandler SelectedIndexChanged;

        /// <summary>The chosen link's index in the list, -1 for none; a change raises SelectedIndexChanged.</summary>
        public int SelectedIndex
        {
            get { return _SelectedIndex; }
            set
            {
                if (value == _SelectedIndex)
                    return;
                _SelectedIndex = value;
                Text = value < 0 ? "" : DropDownItems[value].Text;
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        /// <summary>Lists the links, with none chosen.</summary>
        public void SetItems(System.Collections.Generic.IEnumerable<string> names)
        {
            _SelectedIndex = -1;
            DropDownItems.Clear();
            foreach (var name in names)
                DropDownItems.Add(name);
        }

        protected override void OnDropDownItemClicked(ToolStripItemClickedEventArgs e)
        {
            base.OnDropDownItemClicked(e);
            SelectedIndex = DropDownItems.IndexOf(e.ClickedItem);
        }

        protected override void OnButtonClick(EventArgs e)
        {
            base.OnButtonClick(e);
            ShowDropDown();
        }
    }

    /// <summary>A box for an IPv4 address: it takes digits and dots only.</summary>
    class IpAddrBox : TextBox
    {
        public IpAddrBox()
        {
            MaxLength = 15;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar) && e.KeyChar != '.')
                e.Handled = true;
            base.OnKeyPress(e);
        }
    }
}
