using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace IxmeVia
{
    /// <summary>
    /// The data window: Canvas draws into a 24-bit bottom-up DIB the size of the control, and
    /// LORVARA_Render shows that DIB on the control.
    /// </summary>
    public class IxmeVia : Control
    {
        private Bitmap shown;

        public IxmeVia()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.Opaque, true);
            Canvas = new Canvas(Width, Height);
        }

        public Canvas Canvas { get; private set; }

        /// <summary>
        /// Copies the DIB, bottom row last, into the bitmap the control paints, and paints it now.
        /// </summary>
        public void LORVARA_Render()
        {
            if (Canvas.Width < 1 || Canvas.Height < 1) return;
            Bitmap frame = new Bitmap(Canvas.Width, Canvas.Height, PixelFormat.Format24bppRgb);
            BitmapData data = frame.LockBits(new Rectangle(0, 0, Canvas.Width, Canvas.Height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb);
            for (int row = 0; row < Canvas.Height; row++)
                Marshal.Copy(Canvas.Bits, (Canvas.Height - 1 - row) * Canvas.ScanLength, data.Scan0 + row * data.Stride, Canvas.Width * 3);
            frame.UnlockBits(data);
            if (shown != null) shown.Dispose();
            shown = frame;
            Invalidate();
            Update();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (shown != null) e.Graphics.DrawImageUnscaled(shown, 0, 0);
            else e.Graphics.Clear(Color.Black);
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            Canvas.Dispose();
            Canvas = new Canvas(Width, Height);
            base.OnSizeChanged(e);
        }
    }

    /// <summary>
    /// A 24-bit DIB in blue, green, red byte order whose rows run from the bottom edge up, so y
    /// counts up from the bottom.
    /// </summary>
    public class Canvas : IDisposable
    {
        private GCHandle pin;

        public Canvas(int width, int height)
        {
            Width = Math.Max(width, 0);
            Height = Math.Max(height, 0);
            ScanLength = (Width * 3 + 3) / 4 * 4;
            Bits = new byte[ScanLength * Height];
            pin = GCHandle.Alloc(Bits, GCHandleType.Pinned);
        }

        public int Width { get; private set; }
        public int Height { get; private set; }
        internal int ScanLength { get; private set; }
        internal byte[] Bits { get; private set; }

        public void Line(int x1, int y1, int x2, int y2, byte r, byte g, byte b)
        {
            LORVARA_APIs.DIB_Line(pin.AddrOfPinnedObject(), Width, Height, ScanLength, x1, y1, x2, y2, r, g, b);
        }

        public void Clear(byte r, byte g, byte b)
        {
            LORVARA_APIs.DIB_Clear(pin.AddrOfPinnedObject(), Width, Height, ScanLength, r, g, b);
        }

        public void Dispose()
        {
            if (pin.IsAllocated) pin.Free();
        }
    }
}
