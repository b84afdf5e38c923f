/*
 * All three link-state images return one shared, empty 16-by-16 bitmap, created once for the
 * class, so every link state draws the same image.
 */
namespace HGM9X00.My.Resources
{
    /// <summary>The status bar's link images: blank placeholders.</summary>
    static class Resources
    {
        static readonly System.Drawing.Bitmap Blank = new System.Drawing.Bitmap(16, 16);

        internal static System.Drawing.Bitmap 通讯正常 { get { return Blank; } }
        internal static System.Drawing.Bitmap 通讯连接 { get { return Blank; } }
        internal static System.Drawing.Bitmap 通讯故障 { get { return Blank; } }
    }
}
