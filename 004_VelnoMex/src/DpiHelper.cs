/*
 * Reads the screen's horizontal and vertical DPI through Win32, with no caching. Each getter first
 * marks the process DPI aware when the OS major version is 6 or higher, then gets the screen
 * device context and asks it for pixels per logical inch.
 */
using System;
using System.Runtime.InteropServices;

namespace VelnoMex
{
    internal class DpiHelper
    {
        private const int LOGPIXELSX = 88;
        private const int LOGPIXELSY = 90;

        [DllImport("user32.dll")]
        static extern bool SetProcessDPIAware();
        [DllImport("user32.dll")]
        static extern IntPtr GetDC(HandleRef hWnd);
        [DllImport("gdi32.dll")]
        static extern int GetDeviceCaps(IntPtr hdc, int nIndex);
        [DllImport("user32.dll")]
        static extern int ReleaseDC(IntPtr hWnd, IntPtr hDC);

        public static int DpiX
        {
            get
            {
                // The process must be DPI aware before the query; otherwise scaled displays can
                // report a virtualized 96.
                if (Environment.OSVersion.Version.Major >= 6)
                {
                    SetProcessDPIAware();
                }
                // A zero window handle gives the device context for the whole screen.
                IntPtr hdc = GetDC(new HandleRef(null, IntPtr.Zero));
                int dpi = GetDeviceCaps(hdc, LOGPIXELSX);
                // Pairs with GetDC so no device context leaks on repeated reads.
                ReleaseDC(IntPtr.Zero, hdc);
                return dpi;
            }
        }

        public static int DpiY
        {
            get
            {
                if (Environment.OSVersion.Version.Major >= 6)
                {
                    SetProcessDPIAware();
                }
                IntPtr hdc = GetDC(new HandleRef(null, IntPtr.Zero));
                int dpi = GetDeviceCaps(hdc, LOGPIXELSY);
                ReleaseDC(IntPtr.Zero, hdc);
                return dpi;
            }
        }
    }
}
