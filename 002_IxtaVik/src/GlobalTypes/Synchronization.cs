/*
 * Tells the open windows that the saved options changed. The options dialog calls OptionsChanged
 * with the pane that saved; the query windows listen to Changed and read the saved definitions
 * for their next output.
 */
using System;

namespace IxtaVik.GlobalTypes
{
    internal static class Synchronization
    {
        /// <summary>
        /// Raised after an option pane has written its definitions; sender is that pane.
        /// </summary>
        public static event EventHandler Changed;

        /// <summary>
        /// Raises Changed for the pane that saved.
        /// </summary>
        public static void OptionsChanged(object sender)
        {
            if (Changed != null)
            {
                Changed(sender, EventArgs.Empty);
            }
        }
    }
}
