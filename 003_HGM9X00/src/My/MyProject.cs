namespace HGM9X00.My
{
    /// <summary>The forms' default instances, as Visual Basic names them.</summary>
    static class MyProject
    {
        internal static class Forms
        {
            /// <summary>The PLC ladder page's instance; this program has no PLC page, so it stays null.</summary>
            public static System.Windows.Forms.Form m_Frm_PLC;
        }
    }
}
