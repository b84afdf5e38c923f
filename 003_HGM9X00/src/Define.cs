namespace HGM9X00
{
    /// <summary>The main program's shared state: the settings, the link, the controllers and the flags of FrmMain.</summary>
    static class Define
    {
        /// <summary>The settings file beside the program.</summary>
        public static string IniFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(typeof(Define).Assembly.Location), "HGM9X00.ini");

        /// <summary>{model, language code (0 simplified Chinese, 1 English, 2 traditional Chinese), link name}.</summary>
        public static string[] InitValue = { "CHP150", "0", "" };
        /// <summary>The module's address, and the copy kept across a language switch.</summary>
        public static byte ModAddr = 1;
        public static byte SavedModAddr = 1;
        /// <summary>The IP box's address, the TCP port and the USB serial device of the link.</summary>
        public static string IP = "127.0.0.1";
        public static int Port = 502;
        public static string UsbPort = "/dev/ttyACM0";
        public static System.IO.Ports.SerialPort COM = new System.IO.Ports.SerialPort();

        /// <summary>The model chosen for configuration, and the one built for the module when that differs
        /// (an empty one at first, whose empty ContrMonitorName makes the timer build it).</summary>
        public static SmartGen.Common CurrentContr;
        public static SmartGen.Common CurrentMonitorContr = new SmartGen.Common();
        /// <summary>The name of the module found on the link (ReadMoudleInfo).</summary>
        public static string CurrentMonitorModuleName = "";

        /// <summary>True while the module answers, so the timer runs its cycle.</summary>
        public static bool OtherContr;
        /// <summary>Set once the first connection has offered to read the configuration.</summary>
        public static bool FirstConnect;
        /// <summary>Set by FrmWarning when the user confirms a write.</summary>
        public static bool IfWriteConfig;
        public static bool WriteZiKuFlag;
        /// <summary>The commands the model's cycle reads (SmartGen.Common.ComCmd itself).</summary>
        public static ref SmartGen.Common._ComCmd ComCmd => ref SmartGen.Common.ComCmd;
        /// <summary>The keys typed so far of the Ctrl+J, Ctrl+Z sequence.</summary>
        public static string KeyName = "";

        /// <summary>The open page (SmartGen.Common.fr).</summary>
        public static System.Windows.Forms.Form fr
        {
            get { return SmartGen.Common.fr; }
        }

        /// <summary>The module's live readings.</summary>
        public static ushort[] RealTimeData
        {
            get { return HGM8140S.Define_6100N.RealTimeData; }
        }

        /// <summary>The step of the model's cycle.</summary>
        public static byte WorkNum
        {
            get { return HGM8140S.Define_6100N.WorkNum; }
            set { HGM8140S.Define_6100N.WorkNum = value; }
        }
    }
}
