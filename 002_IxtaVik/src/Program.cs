/*
 * Static helpers shared across the application. On start the app runs the main form.
 * CheckConfigFiles writes default definition files into a Defs folder that is shared by all
 * versions. AddExternalApps registers viewer programs for common export formats. Other members
 * open files with the shell's Open With dialog, build session URLs and service proxies for the
 * online help service, and pick fallback directories. EncryptString and DecryptString reverse each
 * other and must be used as a pair. GetNewSessionURL reads SAQLicense, and ShowFeatureOptions uses
 * SAQFeatures, so both must be assigned before those helpers are called.
 */
using System;
using System.Windows.Forms;
using System.Text;
using System.IO;
using System.Drawing;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Net;
using System.Net.NetworkInformation;
using System.Web;

using IxtaVik.SAQWS;
using IxtaVik.Defs;

namespace IxtaVik
{
	/// <summary>
	/// Summary description for Program.
	/// </summary>
	internal static class Program
	{
        #region win32 commands
        public const UInt32 SW_NORMAL = 1;
        /// <summary>
        /// SetLastError lets the parameterless Win32Exception in ShowOpenWith report the shell's
        /// error code.
        /// </summary>
        [DllImport("shell32.dll", SetLastError = true)]
        public extern static bool ShellExecuteEx(ref ShellExecuteInfo lpExecInfo);
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        #endregion
        [STAThread]
		static void Main()
		{
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new frmMain());
        }

        public const string BUILDTYPE = "Professional";
        
        public static License SAQLicense;
        public static Features SAQFeatures;

        public static string VersionString
        {
            get
            {
                return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString();
            }
        }
        public static Bitmap GetImageFromFile (string File)
        {
            using (Icon myIcon = System.Drawing.Icon.ExtractAssociatedIcon (File))
                return  myIcon.ToBitmap ();
        }
        public static void ShowOpenWith(string File)
        {
            ShellExecuteInfo info = new ShellExecuteInfo ();
            // ShellExecuteEx requires the structure's size to be filled in before the call.
            info.Size = Marshal.SizeOf(info);
            // The "openas" verb makes the shell show its Open With chooser for the file.
            info.Verb = "openas";
            info.File = File;
            info.Show = SW_NORMAL;
            if (!Program.ShellExecuteEx (ref info))
            {
                throw new Win32Exception ();
            }
        }        
        public static void InitExternalApps (ref ConfiguredApps apps)
        {
            AddExternalApps ("html", ref apps);
            AddExternalApps ("xls", ref apps);
            AddExternalApps ("pdf", ref apps);
            AddExternalApps ("txt", ref apps);
            AddExternalApps ("csv", ref apps);
            AddExternalApps ("rtf", ref apps);
        }
        private static void AddExternalApps (string Extension, ref ConfiguredApps apps)
        {
            // Create External Apps:
            ExternalApp ea = Reg.GetAppBasedOnExtension (Extension);
            if (ea != null)
            {
                // Single quotes are doubled for the DataTable filter, so a name like O'Brien
                // becomes Name='O''Brien'. A row is added only when no application of that name
                // exists yet, so repeated calls add no duplicates.
                if (apps.Application.Select ("Name='" + (ea.Name == null ? null : ea.Name.Replace ("'", "''")) + "'").Length == 0)
                {
                    apps.Application.AddApplicationRow (ea.Name, ea.Executable);
                }
            }
        }

        public static string GetByteString (byte [] ar)
        {
            StringBuilder sb = new StringBuilder (ar.Length);
            foreach (byte b in ar)
            {
                // The "X" format does not pad, so bytes 0x0A and 0xFF give "AFF". The result
                // therefore has no fixed width per byte.
                sb.Append (b.ToString ("X"));
            }
            return sb.ToString ();
        }
        private static void AssertDir (ref string Dir)
        {
            // CreateDirectory also creates any missing parent folders.
            if (!Directory.Exists(Dir))Directory.CreateDirectory (Dir);
        }
        private static void AssertConfigFile (string FolderName,string FileName,string Content)
        {
            string Dir = ConfigPath + "\\" + FolderName;
            AssertDir (ref Dir);
            string Path = Dir + "\\" + FileName;
            // Existing files are never overwritten, so any changes made to a definition file
            // survive later checks.
            if(!File.Exists(Path))
            {
                StreamWriter sw = new StreamWriter (Path);
                sw.Write (Content);
                sw.Close();
            }
        }
        public static void CheckConfigFiles()
        {
            // Make sure it is there:
            string Dir = Path.GetDirectoryName(Application.UserAppDataPath);
            AssertDir (ref Dir);
            // Draw application settings from the AppData folder:
            Dir = ConfigPath;
            AssertDir (ref Dir);
            // Each definition type gets its own subfolder under ConfigPath, seeded from a Config
            // default only if the file is absent.
            AssertConfigFile ("APPSDefinitions","defaultAPPS.xml",Config.defaultAPPS);
            AssertConfigFile ("CONNDefinitions","defaultCONN.xml",Config.defaultCONN);
            AssertConfigFile ("CSSDefinitions","defaultCSS.xml",Config.defaultCSS);
            AssertConfigFile ("CSVDefinitions","defaultCSV.xml",Config.defaultCSV);
            AssertConfigFile ("DOCDefinitions","defaultDOC.xml",Config.defaultDOC);
            AssertConfigFile ("PDFDefinitions","defaultPDF.xml",Config.defaultPDF);
            AssertConfigFile ("TEXTDefinitions","defaultTEXT.xml",Config.defaultTEXT);
            AssertConfigFile ("XLSDefinitions","defaultXLS.xml",Config.defaultXLS);
            AssertConfigFile ("EDITORDefinitions","defaultEDITOR.xml",Config.defaultEDITOR);
        }
        public static string ConfigPath
        {
            get
            {
                return Path.GetDirectoryName(Application.UserAppDataPath) + "\\Defs";
            }
        }
        public static bool ShowFeatureOptions (String Code)
        {
            frmBrowserFeature brws = new frmBrowserFeature (Code);
            if (brws.ShowDialog () == DialogResult.OK)
            {
                // The feature is unlocked only when the dialog closes with OK.
                SAQFeatures.UnlockFeature (Code);
                return true;
            }
            return false;
        }
        public static IxtaVik.SAQWS.saq GetWebServiceInstance()
        {
            // Both checks throw a plain Exception with a user-readable message, so callers can
            // show Message directly.
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                throw new Exception("Operation cannot be performed while offline.");
            }
            if (!Web.IsPeldeLiaOnline)
            {
                throw new Exception("PeldeLia.com is not available online.");
            }
            IxtaVik.SAQWS.saq svc = new saq();
            // When proxy authentication is enabled, the logged-on user's network credentials are
            // sent to the service and to the proxy. If the service has no proxy set, the system
            // default is used.
            if(IxtaVik.Properties.Settings.Default.ProxyAuthentication)
            {
                svc.Credentials = CredentialCache.DefaultNetworkCredentials;
                if (svc.Proxy == null)
                {
                    svc.Proxy = WebProxy.GetDefaultProxy();
                }
                svc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials;

            }


            return svc;
        }
        public static string DoFileCopy (string FilePath)
        {
            DirectoryInfo dir = new DirectoryInfo (Path.GetDirectoryName (FilePath));
            string FileName = Path.GetFileNameWithoutExtension (FilePath);
            string FileExt = Path.GetExtension (FilePath);

            // For example, C:\d\q.sql is copied to C:\d\q_1.sql, or to q_2.sql if that name is
            // taken, up to q_999.sql. The method throws if every name is already used.
            for (int i = 1; i< 1000;i++)
            {
                string testname = string.Format ("{0}\\{1}_{2}{3}", dir.FullName, FileName, i,FileExt);
                if (!File.Exists (testname))
                {
                    File.Copy (FilePath, testname);
                    return testname;
                }
            }
            throw new Exception ("Unable to copy file");
        }
        /// <summary>
        /// Null entries and directories that do not exist are skipped. After the list come the
        /// configured default directory, the local user app-data folder and the startup folder, and
        /// "" is returned if none of them exists.
        /// </summary>
        public static string GetDefaultDir(object [] TryFirst)
        {
            if (TryFirst != null)
            {
                foreach (object o in TryFirst)
                {
                    if (o != null)
                    {
                        if (Directory.Exists (o.ToString ()))
                        {
                            return o.ToString ();
                        }
                    }
                }
            }
            if (Directory.Exists (Properties.Settings.Default.DefaultDir))
            {
                return Properties.Settings.Default.DefaultDir;
            }
            if (Directory.Exists (Application.LocalUserAppDataPath))
            {
                return Application.LocalUserAppDataPath;
            }
            if (Directory.Exists (Application.StartupPath))
            {
                return Application.StartupPath;
            }
            return "";
        }
        public static void GoToURL (string URL)
        {
            Process.Start ("iexplore", URL);
        }
        public static string GetNewSessionURL (string Page)
        {
            return GetNewSessionURL (Page, "");
        }
        public static string GetNewSessionURL (string Page, string QueryString)
        {
            // With Page "Help.aspx" and QueryString "a=1" this gives
            // "{base}/Help.aspx?key=…&ver=…&s=…&a=1". The key and version are URL-encoded, the
            // contact ID is not, and an empty QueryString adds nothing.
            return string.Format ("{0}/{1}?key={2}&ver={3}&s={4}{5}",
                Properties.Settings.Default.PeldeLiaCom,
                Page,
                HttpUtility.UrlEncode ( Program.SAQLicense.Key.KeyStringEnc )   ,
                HttpUtility.UrlEncode ( System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString () ),
                Reg.MITARIXContactID,
                QueryString==""?"":"&" + QueryString);
        }
        public static void GoToLinksURL (string Code)
        {
            GoToURL (Properties.Settings.Default.PeldeLiaCom + "/LinkManager.aspx?cat=" + Code);
        }
        public static string GetDefaultDir()
        {
            return GetDefaultDir (new object [0]);
        }
        public static string GetDefaultDir(string Dir)
        {
            return GetDefaultDir (new object [] {Dir});
        }
        public static void ShowError (string Error)
        {
            MessageBox.Show (
                "An error occured in your application.\n\n" + Error,
                "Error",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error);
        }
        public static void ShowSuccess (string Success)
        {
            MessageBox.Show (
                "The action completed successfully.\n\n" + Success,
                "Success",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information);
        }
        public static void StartWait()
        {
            // Sets the cursor for the current UI thread; EndWait restores the default cursor.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
        }
        public static void EndWait()
        {
            System.Windows.Forms.Cursor.Current = Cursors.Default;
        }
        #region encryption functions
        /// <summary>
        /// A reversible string obfuscator.
        /// This does not provide secure encryption.
        /// </summary>
        /// <param name="Text"></param>
        /// <returns></returns>
        internal static string EncryptString( string Text )
        {
            byte[] bytes = Encoding.Unicode.GetBytes(Text);
            // For "AB" the UTF-16 bytes 41 00 42 00 encode to "QQBCAA==". After the swap below
            // that becomes "==AACBQQ".
            string result = Convert.ToBase64String(bytes);
            // swap all the bytes around to obfuscate the base64 characters
            byte[] resultAr = Encoding.Default.GetBytes(result);
            // Swaps byte i with its mirror until the middle, which reverses the base64 text; on
            // odd lengths the middle byte stays put. Base64 is plain ASCII, so the round trip
            // through Encoding.Default loses nothing.
            for(int i=0;i < resultAr.Length / 2; i++)
            {
                byte temp = resultAr[resultAr.Length - i - 1];
                resultAr[resultAr.Length - i - 1] = resultAr[i];
                resultAr[i] = temp;
            }
            return Encoding.Default.GetString(resultAr);
        }
        /// <summary>
        /// Decrypt a string encrypted with Program.EncryptString
        /// </summary>
        /// <param name="Text"></param>
        /// <returns></returns>
        internal static string DecryptString( string Text )
        {
            byte[] resultAr = Encoding.Default.GetBytes(Text);
            // unswap bytes
            for(int i = 0;i < resultAr.Length / 2; i++)
            {
                // The same mirror swap undoes EncryptString's reversal, because reversing twice
                // restores the order.
                byte temp = resultAr[resultAr.Length - 1 - i];
                resultAr[resultAr.Length - 1 - i] = resultAr[i];
                resultAr[i] = temp;
            }
            string base64Text = Encoding.Default.GetString(resultAr);
            // This throws FormatException if the input was not produced by EncryptString and the
            // reversed text is not valid base64.
            byte[] bytes = Convert.FromBase64String(base64Text);
            return Encoding.Unicode.GetString(bytes);
        }
        #endregion
    }
}
