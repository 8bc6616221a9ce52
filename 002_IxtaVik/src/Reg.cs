/*
 * The program's place in the registry. OpenSAQKey opens (creating it when missing) the writable
 * key under HKEY_CURRENT_USER where the license (val2), the feature unlocks (val1) and the contact
 * id are kept; callers dispose it. GetAppBasedOnExtension reads the file associations of
 * HKEY_CLASSES_ROOT to find the program that opens a file type.
 */
using System;
using System.IO;
using System.Diagnostics;
using Microsoft.Win32;

using IxtaVik.Defs;

namespace IxtaVik
{
    internal static class Reg
    {
        const string SAQKEY = @"Software\PeldeLia\SAQ";

        /// <summary>
        /// The program's key under HKEY_CURRENT_USER, opened for writing.
        /// </summary>
        internal static RegistryKey OpenSAQKey()
        {
            return Registry.CurrentUser.CreateSubKey(SAQKEY);
        }

        /// <summary>
        /// The contact id the registration page gives back; 0 until it has given one.
        /// </summary>
        internal static int MITARIXContactID
        {
            get
            {
                using (RegistryKey key = OpenSAQKey())
                {
                    return Convert.ToInt32(key.GetValue("MITARIXContactID", 0));
                }
            }
            set
            {
                using (RegistryKey key = OpenSAQKey())
                {
                    key.SetValue("MITARIXContactID", value);
                }
            }
        }

        /// <summary>
        /// Follows .ext to its file type and the type's shell\open\command, e.g. .pdf to AcroExch.Document
        /// to "C:\...\AcroRd32.exe" "%1"; the application is named after the file description of its
        /// executable. Returns null when the type has no open command.
        /// </summary>
        internal static ExternalApp GetAppBasedOnExtension(string Extension)
        {
            using (RegistryKey extKey = Registry.ClassesRoot.OpenSubKey("." + Extension))
            {
                if (extKey == null || extKey.GetValue("") == null)
                    return null;
                using (RegistryKey cmdKey = Registry.ClassesRoot.OpenSubKey(extKey.GetValue("").ToString() + @"\shell\open\command"))
                {
                    if (cmdKey == null || cmdKey.GetValue("") == null)
                        return null;
                    // The executable is the quoted first part of the command, or all before the first
                    // space when it is not quoted.
                    string command = cmdKey.GetValue("").ToString().Trim();
                    string exe;
                    if (command.StartsWith("\""))
                        exe = command.Substring(1, command.IndexOf('"', 1) - 1);
                    else
                        exe = command.Split(' ')[0];
                    string name = Path.GetFileNameWithoutExtension(exe);
                    if (File.Exists(exe))
                    {
                        FileVersionInfo info = FileVersionInfo.GetVersionInfo(exe);
                        if (!string.IsNullOrEmpty(info.FileDescription))
                            name = info.FileDescription;
                    }
                    return new ExternalApp(name, exe);
                }
            }
        }
    }
}
