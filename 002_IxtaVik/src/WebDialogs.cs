/*
 * Builds a modal web dialog with a prompt, title and buttons, fills it with ready web content or
 * with XML transformed by XSL, and returns the user's button choice.
 */
using System.Windows.Forms;

namespace IxtaVik
{
    internal static class WebDialogs
    {
        internal static DialogResult Show(string Prompt, string Title, MessageBoxButtons Buttons, string WebContent)
        {
            // Content is loaded before ShowDialog, which blocks until the dialog closes.
            frmWebDialog form = new frmWebDialog(Prompt, Title, Buttons);
            form.LoadWebContent(WebContent);
            return form.ShowDialog();
        }

        internal static DialogResult Show(string Prompt, string Title, MessageBoxButtons Buttons, string XML, string XSL)
        {
            frmWebDialog form = new frmWebDialog(Prompt, Title, Buttons);
            form.LoadWebContent(XML, XSL);
            return form.ShowDialog();
        }
    }
}
