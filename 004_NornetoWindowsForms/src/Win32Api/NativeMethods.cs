/*
 * Declares P/Invoke entry points for sending window messages, querying desktop composition and
 * releasing mouse capture. It also provides helpers that split a 32-bit value into 16-bit words or
 * pack two words into one, the layout Windows uses for many message parameters.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace Win32Api
{
    /// <summary>
    /// 封装对SendMessage方法的调用。
    /// </summary>
    internal static class NativeMethods
    {
        /// <summary>
        /// 该函数将指定的消息发送到一个或多个窗口。此函数为指定的窗口调用窗口程序，直到窗口程序处理完消息再返回。 Wnd：指向要接收消息的窗口的句柄。如果此参数为 HWND_BROADCAST，则消息将被发送到系统中所有顶层窗口，包括无效或不可见的非自身拥有的窗口，被覆盖的窗口和弹出式窗口，但消息不被发送到子窗口。Msg：指定被发送的消息。 wParam：指定附加的消息特定信息。 IParam：指定附加的消息特定信息。 返回值：返回值指定消息处理的结果，依赖于所发送的消息。
        /// </summary>
        [DllImport("User32.dll", CharSet = CharSet.Auto)]
        public static extern int SendMessage(
                                    IntPtr Wnd, // handle to destination window   
                                    Int32 Msg, // message   
                                    Int32 wParam, // first message parameter   
                                    Int32 lParam // second message parameter   
                                    );
        [DllImport("User32.dll", CharSet = CharSet.Auto)]
        public static extern int SendMessage(
                                    IntPtr Wnd, // handle to destination window   
                                    Int32 Msg, // message   
                                    IntPtr wParam, // first message parameter   
                                    IntPtr lParam // second message parameter   
                                    );
        /// <summary>
        /// Binds to the ANSI entry point and passes the Rectangle by reference, so the receiving
        /// window can read or fill the structure.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("User32.dll", EntryPoint = "SendMessageA")]
        public static extern int SendMessage(IntPtr hWnd, int wMsg, IntPtr wParam, ref Rectangle lParam);
        /// <summary>
        /// The result is an HRESULT; the composition flag comes back through enabled.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("dwmapi.dll")]
        public static extern int DwmIsCompositionEnabled(ref int enabled);
        /// <summary>
        /// 释放当前线程中窗口的鼠标捕获。
        /// </summary>
        [System.Runtime.InteropServices.DllImport("user32")]
        public static extern int ReleaseCapture();
        /// <summary>
        /// 返回值的高位字(WORD);
        /// </summary>
        public static int HiWord(int a)
        {
            // Masking removes sign extension: 0x00120034 gives 0x12, and -1 gives 65535 rather
            // than -1.
            return (a >> 16) & 0xffff;
        }
        /// <summary>
        /// 返回值的高位字(WORD);
        /// </summary>
        public static int HiWord(IntPtr a)
        {
            // Going through long keeps only the low 32 bits. A direct int cast of a 64-bit IntPtr
            // outside int range would throw OverflowException.
            return HiWord((int)(long)a);
        }
        /// <summary>
        /// 返回值的低位字(WORD);
        /// </summary>
        public static int LoWord(int a)
        {
            return a & 0xffff;
        }
        /// <summary>
        /// 返回值的低位字(WORD);
        /// </summary>
        public static int LoWord(IntPtr a)
        {
            return LoWord((int)(long)a);
        }
        public static int MakeLong(int a, int b)
        {
            // a becomes the low word and b the high word: MakeLong(0x34, 0x12) gives 0x00120034.
            // Bits of b above 16 are shifted out, and b of 0x8000 or more makes the result
            // negative.
            return (b << 16) | (a & 0xFFFF);
        }
    }
}
