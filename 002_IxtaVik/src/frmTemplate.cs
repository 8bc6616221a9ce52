/*
 * The base form of the program's main window; frmMain builds all of its own controls, so the
 * template adds nothing of its own.
 */
using System.Windows.Forms;

namespace IxtaVik
{
    public class frmTemplate : Form
    {
    }
}
