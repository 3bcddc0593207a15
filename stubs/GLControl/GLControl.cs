// Stand-in for OpenTK.GLControl (the GL control package is not served for OpenTK 2.0).
using System.Windows.Forms;

namespace OpenTK
{
    public class GLControl : UserControl
    {
        public bool VSync { get; set; }
        public float AspectRatio { get { return ClientSize.Height == 0 ? 1f : (float)ClientSize.Width / ClientSize.Height; } }
        public void MakeCurrent() { }
        public void SwapBuffers() { }
    }
}
