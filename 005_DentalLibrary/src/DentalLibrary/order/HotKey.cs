/*
 * Declares the user32 calls that register and unregister system-wide hot keys for a window handle,
 * together with the modifier bits they take.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace DentalLibrary.order
{
    public class HotKey
    {
        [DllImport("user32.dll", SetLastError = true)]
        public static extern bool RegisterHotKey(IntPtr hWnd, int id, uint fsModifiers, Keys vk);
        [DllImport("user32.dll", SetLastError = true)]
        public static extern bool UnregisterHotKey(IntPtr hWnd, int id);
        /// <summary>
        /// Values combine with bitwise OR and are passed as fsModifiers, for example Ctrl | Shift
        /// gives 0x6.
        /// </summary>
        [Flags()]
        public enum KeyModifiers
        {
            None = 0,
            Alt = 0x1,
            Ctrl = 0x2,
            Shift = 0x4,
            WindowsKey = 0x8
        }
    }
}
