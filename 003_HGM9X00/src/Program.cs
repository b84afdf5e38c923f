namespace HGM9X00
{
    static class Program
    {
        /// <summary>Starts the configuration program with its main window.</summary>
        [System.STAThread]
        static void Main()
        {
            System.Windows.Forms.Application.EnableVisualStyles();
            System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(false);
            System.Windows.Forms.Application.Run(new FrmMain());
        }
    }
}
