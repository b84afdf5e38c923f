using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace HGM9X00.Tests
{
    /// <summary>
    /// Drives another program's windows on the X display, as a user would without a window
    /// manager: asks a window to close (WM_DELETE_WINDOW) and clicks a button.
    /// </summary>
    static class X11
    {
        const string Lib = "libX11.so.6";
        [DllImport(Lib)] static extern IntPtr XOpenDisplay(string name);
        [DllImport(Lib)] static extern IntPtr XDefaultRootWindow(IntPtr d);
        [DllImport(Lib)] static extern int XQueryTree(IntPtr d, IntPtr w, out IntPtr root, out IntPtr parent, out IntPtr children, out int n);
        [DllImport(Lib)] static extern int XFetchName(IntPtr d, IntPtr w, out IntPtr name);
        [DllImport(Lib)] static extern IntPtr XInternAtom(IntPtr d, string name, bool onlyIfExists);
        [DllImport(Lib)] static extern int XSendEvent(IntPtr d, IntPtr w, bool propagate, IntPtr mask, long[] ev);
        [DllImport(Lib)] static extern int XFlush(IntPtr d);
        [DllImport(Lib)] static extern int XFree(IntPtr p);

        static readonly IntPtr D = XOpenDisplay(null);

        public static IntPtr[] Children(IntPtr w)
        {
            IntPtr r, p, c;
            int n;
            XQueryTree(D, w, out r, out p, out c, out n);
            var a = new IntPtr[n];
            if (n > 0)
            {
                Marshal.Copy(c, a, 0, n);
                XFree(c);
            }
            return a;
        }

        public static IntPtr[] TopLevels() { return Children(XDefaultRootWindow(D)); }

        static string Name(IntPtr w)
        {
            IntPtr p;
            if (XFetchName(D, w, out p) == 0 || p == IntPtr.Zero)
                return "";
            var s = Marshal.PtrToStringAnsi(p);
            XFree(p);
            return s;
        }

        /// <summary>The first window under w, w included, whose name starts with name.</summary>
        public static IntPtr Find(IntPtr w, string name)
        {
            if (Name(w).StartsWith(name))
                return w;
            return Children(w).Select(c => Find(c, name)).FirstOrDefault(c => c != IntPtr.Zero);
        }

        /// <summary>Sends the event to the program that made the window.</summary>
        static void Send(IntPtr w, long[] ev)
        {
            ev[4] = (long)w;
            XSendEvent(D, w, false, IntPtr.Zero, ev);
            XFlush(D);
        }

        /// <summary>Asks the window to close, as the close box of a window manager does.</summary>
        public static void Close(IntPtr w)
        {
            var ev = new long[24];
            ev[0] = 33; // ClientMessage
            ev[5] = (long)XInternAtom(D, "WM_PROTOCOLS", false);
            ev[6] = 32;
            ev[7] = (long)XInternAtom(D, "WM_DELETE_WINDOW", false);
            Send(w, ev);
        }

        /// <summary>Presses and releases the left button inside the control whose window is w (on its inner, client window).</summary>
        public static void Click(IntPtr w)
        {
            w = Children(w)[0];
            foreach (var up in new[] { false, true })
            {
                var ev = new long[24];
                ev[0] = up ? 5 : 4; // ButtonRelease, ButtonPress
                ev[5] = (long)XDefaultRootWindow(D);
                ev[8] = 5 | (5L << 32);
                ev[10] = (up ? 0x100 : 0) | (1L << 32);
                ev[11] = 1;
                Send(w, ev);
            }
        }
    }
}
