/*
 * Win32 values: the CS_DROPSHADOW window class style, the WM_NCHITTEST message id, and the
 * hit-test codes for a window's edges and corners.
 */
namespace Win32Api
{
    /// <summary>
    /// Win32 message, class-style and hit-test values used by FormBase.
    /// </summary>
    internal static class NativeConstants
    {
        public const int CS_DROPSHADOW = 0x00020000;
        public const int WM_NCHITTEST = 0x0084;
        /// <summary>
        /// The eight edge and corner codes are consecutive, from 10 to 17.
        /// </summary>
        public const int HTLEFT = 10;
        public const int HTRIGHT = 11;
        public const int HTTOP = 12;
        public const int HTTOPLEFT = 13;
        public const int HTTOPRIGHT = 14;
        public const int HTBOTTOM = 15;
        public const int HTBOTTOMLEFT = 16;
        public const int HTBOTTOMRIGHT = 17;
    }
}
