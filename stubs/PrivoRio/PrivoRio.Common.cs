// Stand-in for PrivoRio.Common.dll (the vendor's helper library, not served by any package):
// only the members 035_PrivoRioSignatures calls - Utils.LOG, ProcessManager.SetProcessAlwaysTop,
// FileUtils.ReadFileToByte.
using System;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;

namespace PrivoRio.Common
{
    public static class Utils
    {
        /// <summary>Writes one log line: the place it comes from and the message.</summary>
        public static void LOG(string tag, string message)
        {
            Trace.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " [" + tag + "] " + message);
        }
    }

    public static class ProcessManager
    {
        [DllImport("user32.dll")]
        private static extern bool SetWindowPos(IntPtr hWnd, IntPtr hWndInsertAfter, int x, int y, int cx, int cy, uint flags);

        /// <summary>Puts the process's main window on top (so a dialog it opens is not hidden).
        /// Where there is no user32 (Mono on Linux) nothing is done.</summary>
        public static void SetProcessAlwaysTop(Process process)
        {
            try
            {
                IntPtr handle = process.MainWindowHandle;
                if (handle != IntPtr.Zero)
                    SetWindowPos(handle, new IntPtr(-1), 0, 0, 0, 0, 0x0001 | 0x0002 | 0x0040);
            }
            catch (Exception e)
            {
                Utils.LOG("SetProcessAlwaysTop", e.Message);
            }
        }
    }

    public static class FileUtils
    {
        public static byte[] ReadFileToByte(string path)
        {
            return File.ReadAllBytes(path);
        }
    }
}
