// Stand-in for OpenTK.GLControl (the GL control package is not served for OpenTK 2.0).
// Each control owns a real OpenTK 2.0 GL context, made on a hidden OpenTK.NativeWindow of the
// control's size. SwapBuffers reads the rendered frame back into a bitmap, and OnPaint draws
// that bitmap, so what the program drew shows in the window (and in a screenshot).
// Only the members the program calls are here; everything else is UserControl's.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using OpenTK.Graphics;
using OpenTK.Graphics.OpenGL;

namespace OpenTK
{
    public class GLControl : UserControl
    {
        NativeWindow window;     // hidden; only carries the drawable of the context
        GraphicsContext context;
        Bitmap frame;            // last frame read back at SwapBuffers

        public bool VSync { get; set; }

        public float AspectRatio
        {
            get { return ClientSize.Height == 0 ? 1f : (float)ClientSize.Width / ClientSize.Height; }
        }

        // Makes this control's context current; GL calls that follow act on it.
        public void MakeCurrent()
        {
            if (context == null)
                throw new InvalidOperationException("GLControl: no GL context yet (the control's handle has not been created).");
            context.MakeCurrent(window.WindowInfo);
        }

        // Ends a frame: reads the back buffer into the bitmap that OnPaint shows.
        public void SwapBuffers()
        {
            MakeCurrent();
            int w = Math.Max(ClientSize.Width, 1), h = Math.Max(ClientSize.Height, 1);
            byte[] pixels = new byte[w * h * 4];
            GL.PixelStore(PixelStoreParameter.PackAlignment, 4);
            GL.ReadBuffer(ReadBufferMode.Back);
            GL.ReadPixels(0, 0, w, h, OpenTK.Graphics.OpenGL.PixelFormat.Bgra, PixelType.UnsignedByte, pixels);

            if (frame == null || frame.Width != w || frame.Height != h)
            {
                if (frame != null) frame.Dispose();
                frame = new Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format32bppRgb);
            }
            // GL rows run bottom-up, bitmap rows top-down: copy them flipped.
            BitmapData data = frame.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, frame.PixelFormat);
            for (int y = 0; y < h; y++)
                Marshal.Copy(pixels, (h - 1 - y) * w * 4, data.Scan0 + y * data.Stride, w * 4);
            frame.UnlockBits(data);

            // The hidden window is never shown, so the swap itself shows nothing; it lets Mesa
            // pick up the drawable's new size after a resize.
            context.SwapBuffers();
        }

        // The context is made here, so the Load handler and later GL calls have one.
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            int w = Math.Max(ClientSize.Width, 1), h = Math.Max(ClientSize.Height, 1);
            GraphicsMode mode = new GraphicsMode(32, 24);
            window = new NativeWindow(w, h, Name, GameWindowFlags.Default, mode, DisplayDevice.Default);
            context = new GraphicsContext(mode, window.WindowInfo);
            context.MakeCurrent(window.WindowInfo);
            context.LoadAll();
            // Resize was held back until now (see OnResize): raise it once the context exists.
            OnResize(EventArgs.Empty);
        }

        protected override void OnHandleDestroyed(EventArgs e)
        {
            if (context != null) { context.Dispose(); context = null; }
            if (window != null) { window.Dispose(); window = null; }
            if (frame != null) { frame.Dispose(); frame = null; }
            base.OnHandleDestroyed(e);
        }

        // Resize handlers call GL, so Resize is raised only once the context exists. The hidden
        // window follows the control's size, so the drawable and the read-back match it.
        protected override void OnResize(EventArgs e)
        {
            if (context == null)
                return;
            window.ClientSize = new Size(Math.Max(ClientSize.Width, 1), Math.Max(ClientSize.Height, 1));
            window.ProcessEvents();
            base.OnResize(e);
        }

        // Once a frame exists it covers the whole control, so the background is not painted
        // under it (that would flicker on every repaint).
        protected override void OnPaintBackground(PaintEventArgs e)
        {
            if (frame == null)
                base.OnPaintBackground(e);
        }

        // Paint is raised first (the program's handler renders and calls SwapBuffers), then the
        // frame read back is drawn over the control.
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (frame != null)
                e.Graphics.DrawImageUnscaled(frame, 0, 0);
        }
    }
}
