namespace HGM9X00
{
    /// <summary>Keys of the program's own messages; Common.Info gives their text.</summary>
    class ParaSet
    {
        public enum info_Text
        {
            退出,
            警告,
            提示,
            请选择正确的控制器型号,
            未连接,
            已连接,
            通讯已连接是否读取配置,
            写入配置确认,
            确定,
            取消,
        }
    }
}
