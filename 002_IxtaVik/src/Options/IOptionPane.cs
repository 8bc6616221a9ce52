/*
 * Contract for an options page that saves, tracks and announces changes.
 */
using System;

namespace IxtaVik.Options
{
    interface IOptionPane
    {
        void SaveOptions();
        bool HasChanges();
        string CfgFile {set;}
        event EventHandler OptionsChanged;
    }
    
}
