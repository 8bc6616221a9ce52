// Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library, which Mono does not
// have), not the real library: only VB6.Support.TwipsPerPixelY.
using System;
using System.Drawing;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public static class Support
    {
        /// <summary>
        /// Twips in one vertical pixel of the screen: 1440 twips per inch over the screen's vertical DPI.
        /// </summary>
        public static float TwipsPerPixelY()
        {
            using (Graphics screen = Graphics.FromHwnd(IntPtr.Zero))
                return 1440f / screen.DpiY;
        }
    }
}
