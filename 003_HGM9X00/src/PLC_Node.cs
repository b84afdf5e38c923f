namespace HGM9X00
{
    /// <summary>A condition node of the PLC ladder page; the selected one is removed with the Delete key.</summary>
    class PLC_Condition_Node : System.Windows.Forms.Control
    {
        public static PLC_Condition_Node CurrentNode;

        /// <summary>Removes the node from its page.</summary>
        public void DeleteMyself()
        {
            if (Parent != null)
                Parent.Controls.Remove(this);
            Dispose();
        }
    }

    /// <summary>An output node of the PLC ladder page; the selected one is removed with the Delete key.</summary>
    class PLC_OUT_Node : System.Windows.Forms.Control
    {
        public static PLC_OUT_Node CurrentOUT;

        /// <summary>Removes the node from its page.</summary>
        public void DeleteMyself()
        {
            if (Parent != null)
                Parent.Controls.Remove(this);
            Dispose();
        }
    }
}
