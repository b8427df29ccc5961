namespace IxmeVia
{
    /// <summary>
    /// The DIB pointer is passed as IntPtr, so DIB_Line and DIB_Clear hold in 32-bit and 64-bit
    /// processes; BitBlt's device-context handles are still 32-bit int.
    /// </summary>
    internal static class LORVARA_APIs
    {
        /// <summary>
        /// DIB_ScanLength is the byte stride of one row, which may exceed width times bytes per
        /// pixel.
        /// </summary>
        [System.Runtime.InteropServices.DllImportAttribute("LORVARA_Library.dll", EntryPoint = "DIB_Line", ExactSpelling = true, CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
        public static extern void DIB_Line(System.IntPtr DIB_BitmapDataPtr, int DIB_Width, int DIB_Height, int DIB_ScanLength, int X1, int Y1, int X2, int Y2, byte Color_Red, byte Color_Green, byte Color_Blue);

        [System.Runtime.InteropServices.DllImportAttribute("LORVARA_Library.dll", EntryPoint = "DIB_Clear", ExactSpelling = true, CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
        public static extern void DIB_Clear(System.IntPtr DIB_BitmapDataPtr, int DIB_Width, int DIB_Height, int DIB_ScanLength, byte Color_Red, byte Color_Green, byte Color_Blue);

        /// <summary>
        /// BitBlt returns zero on failure; SetLastError lets Marshal.GetLastWin32Error report why.
        /// dwRop selects the raster operation combining source and destination pixels.
        /// </summary>
        [System.Runtime.InteropServices.DllImportAttribute("gdi32", EntryPoint = "BitBlt", ExactSpelling = true, CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
        public static extern int BitBlt(int hDestDC, int X, int Y, int nWidth, int nHeight, int hSrcDC, int xSrc, int ySrc, int dwRop);
    }
}
