using System;
using System.IO;
using System.IO.Ports;
using System.Net.Sockets;

namespace HGM9X00
{
    /// <summary>The main program's own work: its settings file, the link, identifying the module, the language and its messages.</summary>
    static class Common
    {
        /// <summary>Texts of ParaSet.info_Text in its order: simplified Chinese, English, traditional Chinese.</summary>
        static readonly string[][] Texts =
        {
            new[] { "确定要退出吗？", "Are you sure you want to exit?", "確定要退出嗎？" },
            new[] { "警告", "Warning", "警告" },
            new[] { "提示", "Prompt", "提示" },
            new[] { "请选择正确的控制器型号！", "Please select the right controller model!", "請選擇正確的控制器型號！" },
            new[] { "未连接", "Not connected", "未連接" },
            new[] { "已连接", "Connected", "已連接" },
            new[] { "通讯已连接，是否读取配置？", "Connected. Read the configuration from the module?", "通訊已連接，是否讀取配置？" },
            new[] { "写入配置将改写控制器中的参数，是否继续？", "Writing replaces the parameters in the controller. Continue?", "寫入配置將改寫控制器中的參數，是否繼續？" },
            new[] { "确定", "OK", "確定" },
            new[] { "取消", "Cancel", "取消" },
        };

        /// <summary>The message for the key in the current language.</summary>
        public static string Info(ParaSet.info_Text key)
        {
            return Texts[(int)key][(int)SmartGen.Common.Language];
        }

        /// <summary>Reads the settings file: model, language code, link, address, IP, TCP port and USB device; a missing file or entry keeps the default.</summary>
        public static void ReadInitValue()
        {
            if (!File.Exists(Define.IniFile))
                return;
            foreach (var line in File.ReadAllLines(Define.IniFile))
            {
                int p = line.IndexOf('=');
                if (p < 0)
                    continue;
                string v = line.Substring(p + 1).Trim();
                switch (line.Substring(0, p).Trim())
                {
                    case "Model": Define.InitValue[0] = v; break;
                    case "Language": Define.InitValue[1] = v; break;
                    case "Link": Define.InitValue[2] = v; break;
                    case "Address": byte.TryParse(v, out Define.ModAddr); break;
                    case "IP": Define.IP = v; break;
                    case "Port": int.TryParse(v, out Define.Port); break;
                    case "USB": Define.UsbPort = v; break;
                }
            }
        }

        /// <summary>Writes the settings file; a file that cannot be written is left as it is.</summary>
        public static void SaveConfig()
        {
            try
            {
                File.WriteAllLines(Define.IniFile, new[]
                {
                    "Model=" + Define.InitValue[0],
                    "Language=" + Define.InitValue[1],
                    "Link=" + Define.InitValue[2],
                    "Address=" + Define.ModAddr,
                    "IP=" + Define.IP,
                    "Port=" + Define.Port,
                    "USB=" + Define.UsbPort,
                });
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
        }

        /// <summary>
        /// Closes the link and opens the one chosen in InitValue[2]: a TCP connection to the IP for
        /// "TCP/IP", the module's USB serial device for "USB", the named serial port otherwise. A
        /// link that cannot be opened stays closed, and the next exchange fails.
        /// </summary>
        public static void OpenCom()
        {
            if (SmartGen.Common.TcpLink != null)
                SmartGen.Common.TcpLink.Close();
            SmartGen.Common.TcpLink = null;
            if (SmartGen.Common.COM != null && SmartGen.Common.COM.IsOpen)
                SmartGen.Common.COM.Close();
            switch (Define.InitValue[2] ?? "")
            {
                case "TCP/IP":
                    SmartGen.Common.ComStyle = SmartGen.Common._ComType.TCPIP;
                    HGM8140S.Common_6100N.USB_Com = false;
                    var client = new TcpClient();
                    try
                    {
                        if (client.ConnectAsync(Define.IP, Define.Port).Wait(1000))
                            SmartGen.Common.TcpLink = client;
                    }
                    catch (Exception) { }
                    if (SmartGen.Common.TcpLink == null)
                        client.Close();
                    break;
                case "USB":
                    SmartGen.Common.ComStyle = SmartGen.Common._ComType.USB;
                    HGM8140S.Common_6100N.USB_Com = true;
                    OpenSerial(Define.UsbPort);
                    break;
                default:
                    SmartGen.Common.ComStyle = SmartGen.Common._ComType.COM;
                    HGM8140S.Common_6100N.USB_Com = false;
                    OpenSerial(Define.InitValue[2]);
                    break;
            }
        }

        static void OpenSerial(string name)
        {
            Define.COM = new SerialPort { BaudRate = 9600, DataBits = 8, Parity = Parity.None, StopBits = StopBits.One, ReadTimeout = 500, WriteTimeout = 500 };
            SmartGen.Common.COM = Define.COM;
            try
            {
                Define.COM.PortName = name;
                Define.COM.Open();
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Identifies the module by its Monitor 控制器型号 code: 11 the CHP150, 10 the HGM6120N,
        /// any other code an unknown module. Gives whether the module answered.
        /// </summary>
        public static bool ReadMoudleInfo()
        {
            SmartGen.Common.ReadContrName = false;
            if (!HGM8140S.Common_6100N.ReadWriteData(SmartGen.Common.ModAddr, 3, HGM8140S.Mod_Enum_6100N.Addr_Monitor + (int)HGM8140S.Mod_Enum_6100N.Monitor.控制器型号, 1, 0, -1))
                return false;
            switch (HGM8140S.Define_6100N.InData[0])
            {
                case 11: Define.CurrentMonitorModuleName = "CHP150"; break;
                case 10: Define.CurrentMonitorModuleName = "HGM6120N"; break;
                default: Define.CurrentMonitorModuleName = "Unknown " + HGM8140S.Define_6100N.InData[0]; break;
            }
            return true;
        }

        /// <summary>Shows the form in the language of the culture ("zh-CN", "zh-TW", "en-US").</summary>
        public static void changeLanguage(string culture, System.Windows.Forms.Form frm)
        {
            SmartGen.UserControl_LanguageSwitch.LanguageHelper.changeLanguage(culture, frm);
        }
    }
}
