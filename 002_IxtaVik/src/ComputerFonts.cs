/*
 * The fonts installed on this computer, for the font name combo boxes of the option panes. Each
 * item is a FontFamily, whose Name is what the panes display and store.
 */
using System.Drawing;
using System.Drawing.Text;

namespace IxtaVik
{
    /// <summary>
    /// Lists the installed font families once, when it is created.
    /// </summary>
    public class ComputerFonts
    {
        private FontFamily[] m_Fonts;

        public ComputerFonts()
        {
            m_Fonts = new InstalledFontCollection().Families;
        }

        /// <summary>
        /// The installed font families, each with its Name.
        /// </summary>
        public FontFamily[] InstalledFonts
        {
            get { return m_Fonts; }
        }
    }
}
