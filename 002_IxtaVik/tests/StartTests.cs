/*
 * The start of the program: the licence splash with no key, the main window behind the
 * licence, and the rules these rest on (License.ParseKey, IsExpired, Features, the refusal of the
 * key service, recent files, Program.EncryptString). The licence check stays in force: no key is
 * made; tests that need a licensed state set Program.SAQLicense in test code. The stand-in web site
 * runs on a free loopback port, and the site settings point at it. Registry values the tests
 * change are put back afterwards.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

namespace IxtaVik.Tests
{
    /// <summary>
    /// xUnit builds a new instance for each test and disposes it afterwards. The constructor and
    /// Dispose therefore wrap every test with a fresh web site, fresh site settings, an emptied
    /// licence key and no licence.
    /// </summary>
    public class StartTests : IDisposable
    {
        private WebSite.Site m_Site;
        /// <summary>
        /// The registry values found before the test; null where the value did not exist, so
        /// Dispose knows to leave it absent.
        /// </summary>
        private object m_Val1, m_Val2;

        public StartTests()
        {
            // Binding to port 0 lets the system pick an unused loopback port. The listener is
            // stopped at once, so the site can bind that port itself.
            TcpListener free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            int port = ((IPEndPoint)free.LocalEndpoint).Port;
            free.Stop();
            m_Site = new WebSite.Site(port);
            m_Site.Start();
            // All three site settings point at the loopback site, so the registration pages and
            // the service calls reach it rather than any outside host.
            Properties.Settings.Default["PeldeLiaCom"] = "http://127.0.0.1:" + port;
            Properties.Settings.Default["PeldeLiaComOrg"] = "http://127.0.0.1:" + port;
            Properties.Settings.Default["IxtaVik_SAQWS_saq"] = "http://127.0.0.1:" + port + "/Services/saq.asmx";
            // Saves val1 and val2 and then deletes them, so every test starts with no stored key.
            // DeleteValue with false does not throw when a value is absent.
            using (RegistryKey key = Reg.OpenSAQKey())
            {
                m_Val1 = key.GetValue("val1");
                m_Val2 = key.GetValue("val2");
                key.DeleteValue("val1", false);
                key.DeleteValue("val2", false);
            }
            // Clears any licence left by an earlier test in this process, since SAQLicense is
            // static.
            Program.SAQLicense = null;
        }

        public void Dispose()
        {
            // Deletes whatever the test wrote, then restores only the values that existed before.
            // A key that was absent at the start stays absent.
            m_Site.Stop();
            using (RegistryKey key = Reg.OpenSAQKey())
            {
                key.DeleteValue("val1", false);
                key.DeleteValue("val2", false);
                if (m_Val1 != null) key.SetValue("val1", m_Val1);
                if (m_Val2 != null) key.SetValue("val2", m_Val2);
            }
        }

        /// <summary>
        /// Steps that a timer runs in turn while modal windows are up: each waits for its condition,
        /// then acts (an act may open a modal window, whose steps follow).
        /// </summary>
        private class Steps : List<KeyValuePair<Func<bool>, Action>>
        {
            /// <summary>
            /// Collection initializers call Add with the elements in each pair of braces. This
            /// overload lets a Steps initializer list plain { condition, action } pairs.
            /// </summary>
            public void Add(Func<bool> When, Action Act)
            {
                Add(new KeyValuePair<Func<bool>, Action>(When, Act));
            }

            /// <summary>
            /// Uses a WinForms timer, so ticks only arrive while a message loop runs. Start is
            /// called before Application.Run, and the steps then run inside that loop and inside
            /// any modal loop opened later.
            /// </summary>
            public void Start()
            {
                int next = 0;
                bool busy = false;
                Timer timer = new Timer { Interval = 100 };
                timer.Tick += delegate
                {
                    // Once the last step has acted, polling stops. That last act must itself end
                    // the run, for example by clicking Exit.
                    if (next == Count) { timer.Stop(); return; }
                    // Only the current step's condition is tested. While an act is still
                    // scheduled, no later step is looked at.
                    if (busy || !this[next].Key()) return;
                    // The act runs from a timer of its own: a modal window it opens blocks that
                    // timer's ticks only.
                    Action act = this[next++].Value;
                    // Example: step 0 opens a modal dialog from inside this one-shot timer's tick.
                    // The one-shot has already stopped itself and busy is cleared before act runs,
                    // so the polling timer keeps ticking in the dialog's loop and step 1 can close
                    // the dialog.
                    Timer once = new Timer { Interval = 1 };
                    once.Tick += delegate { once.Stop(); busy = false; act(); };
                    busy = true;
                    once.Start();
                };
                timer.Start();
            }
        }

        private static T Open<T>() where T : Form
        {
            // The most recently opened form of that type, or null when none is open. Conditions
            // rely on the null to wait for a window to open or close.
            return Application.OpenForms.OfType<T>().LastOrDefault();
        }

        private static T Find<T>(Control Parent, string Name) where T : Control
        {
            // Searches all descendants, not just direct children. Throws when no control has that
            // name, which makes a renamed control fail the test loudly.
            return (T)Parent.Controls.Find(Name, true)[0];
        }

        private static Form MessageBox()
        {
            // Message boxes are found by their form's type name, since that type is not public.
            // Only the first one open is returned.
            return Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm");
        }

        /// <summary>A message box's caption and the last line of its text.</summary>
        private static string Message(Form Box)
        {
            // Reads the box's text from a private field by reflection. Only the part after the
            // last newline is kept; with no newline, LastIndexOf gives -1 and the whole text is
            // used. Example: caption "Error" and text "...\nInvalid key." give "Error: Invalid
            // key."
            string text = (string)Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Box);
            return Box.Text + ": " + text.Substring(text.LastIndexOf("\n") + 1);
        }

        private static void Click(Control Box, string Button)
        {
            // Removes '&' mnemonic markers, so "&Yes" matches "Yes". First throws when no button
            // has that text.
            Box.Controls.OfType<Button>().First(b => b.Text.Replace("&", "") == Button).PerformClick();
        }

        private static object Call(object Target, string Method, params object[] Args)
        {
            // Invokes a non-public instance method by name, so event handlers can be driven
            // directly. An exception inside it reaches the test wrapped in a
            // TargetInvocationException.
            return Target.GetType().GetMethod(Method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(Target, Args);
        }

        private static T Field<T>(object Target, string Name)
        {
            return (T)Target.GetType().GetField(Name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Target);
        }

        /// <summary>A license in the given state, as a key of that type would leave it.</summary>
        private static License Licensed(string Type)
        {
            // End date 30 days ahead keeps IsExpired false, as IsExpired_ComparesEndDateWithNow
            // shows. Only the type changes between callers.
            License license = new License("SAQ");
            license.Key.LicenseType = Type;
            license.Key.EndDate = DateTime.Now.AddDays(30);
            return license;
        }

        [Fact]
        public void StartWithoutKey_SplashRefusesKeysAndEndsOnExit()
        {
            // Deletes the configuration folder, so the assertion on defaultCSV.xml proves that
            // startup creates it again.
            if (Directory.Exists(Program.ConfigPath)) Directory.Delete(Program.ConfigPath, true);
            List<string> texts = new List<string>();
            // Reads the splash's licence label at the moment it is called, not when the lambda is
            // made.
            Func<string> status = () => Find<Label>(Open<frmSplash>(), "lblLicense").Text;
            new Steps {
                // No key: the registration page is asked, gives none, and its window is closed.
                { () => Open<frmBrowserAppKey>() != null, () => Open<frmBrowserAppKey>().Close() },
                { () => Open<frmBrowserAppKey>() == null, () => texts.Add(status()) },
                // A typed key is checked by ParseKey and refused.
                { () => true, () => Find<Button>(Open<frmSplash>(), "btnEnterKey").PerformClick() },
                { () => true, () => {
                    // A key that fails ParseKey's format checks, as
                    // ParseKey_RefusesMalformedAndForeignKeys shows, so the splash reports "Error:
                    // Invalid key."
                    Find<TextBox>(Open<frmSplash>(), "txtKey").Text = "00S02F0130000000";
                    Find<Button>(Open<frmSplash>(), "btnSave").PerformClick();
                    texts.Add(status()); } },
                // F10 lists the features; Yes asks the registration page for a Community key: none.
                { () => true, () => Call(Open<frmSplash>(), "frmSplash_KeyUp", Open<frmSplash>(), new KeyEventArgs(Keys.F10)) },
                { () => Open<frmWebDialog>() != null, () => Click(Find<FlowLayoutPanel>(Open<frmWebDialog>(), "pnlButtons"), "Yes") },
                { () => Open<frmBrowserAppKey>() != null, () => Open<frmBrowserAppKey>().Close() },
                { () => Open<frmBrowserAppKey>() == null, () => {
                    texts.Add(status());
                    texts.Add(Find<Button>(Open<frmSplash>(), "btnAction").Text);
                    // With no key, the action button reads Exit. Clicking it ends the splash and
                    // with it the main window's run.
                    Find<Button>(Open<frmSplash>(), "btnAction").PerformClick(); } },
            }.Start();

            frmMain main = new frmMain();
            // Blocks until the main window closes; every step above runs inside this loop.
            Application.Run(main);

            // Disposed rather than merely hidden shows that Exit closed the main window.
            Assert.True(main.IsDisposed);
            Assert.True(File.Exists(Program.ConfigPath + "\\CSVDefinitions\\defaultCSV.xml"));
            // Entries follow the order of the steps that added them. The cancel text appears twice
            // because the registration page was closed twice without a key.
            Assert.Equal(new string[] {
                "License generation process was cancelled.\nPress F5 to restart the process.",
                "Error: Invalid key.",
                "License generation process was cancelled.\nPress F5 to restart the process.",
                "Exit" }, texts);
            // No key was written to the registry by any refused step.
            Assert.True(new License("SAQ").IsBrandNew);
        }

        [Fact]
        public void BehindTheLicense_MainWindowMenusAndWindows()
        {
            Program.SAQLicense = Licensed("Community");
            Program.SAQFeatures = new Features("SAQ");
            // Starts false so that resetting the dialogs later can be seen setting it to True.
            Properties.Messages.Default.WordEmbed = false;
            frmMain main = new frmMain();
            // The licence splash of Load is left out: the test starts behind the licence.
            main.Load -= (EventHandler)Delegate.CreateDelegate(typeof(EventHandler), main, "frmMain_Load");
            // Menu items are private fields, read by reflection each time so the current state is
            // seen.
            Func<string, ToolStripMenuItem> menu = name => Field<ToolStripMenuItem>(main, name);
            Func<Form> box = () => MessageBox();
            List<string> seen = new List<string>();
            Action<string> note = text => seen.Add(text);
            // The top panel the tests expect child windows' toolbars to be merged into; checked
            // with Contains below.
            ToolStripPanel bars = main.toolStripContainer1.TopToolStripPanel;
            new Steps {
                { () => main.Visible, () => { Call(main, "UpdateFormsState"); note("feature menu " + menu("mnuFeature").Available); } },
                // Only a Professional license may hide the web panel.
                { () => true, () => { menu("mnuWebPanel").Checked = false; Call(main, "mnuWebPanel_Click", null, null); } },
                { () => box() != null, () => { note(Message(box())); Click(box(), "OK"); } },
                { () => box() == null, () => { note("panel " + menu("mnuWebPanel").Checked); Call(main, "mnuReportABug_Click", null, null); } },
                { () => main.ActiveMdiChild is frmBrowser, () => { note("bug bar " + bars.Controls.Contains(((frmBrowser)main.ActiveMdiChild).barBrowser)); Call(main, "mnuFeatures_Click", null, null); } },
                // A locked feature opens its unlock page; the service refuses the unlock.
                { () => main.ActiveMdiChild is frmFeature, () => {
                    // Four items are expected on the feature toolbar. The first opens the unlock
                    // page for a locked feature.
                    ToolStrip bar = ((frmFeature)main.ActiveMdiChild).barFeature;
                    note("feature bar " + bars.Controls.Contains(bar) + " " + bar.Items.Count);
                    bar.Items[0].PerformClick(); } },
                { () => Open<frmBrowserFeature>() != null, () => Find<Button>(Open<frmBrowserFeature>(), "btnAction").PerformClick() },
                { () => box() != null, () => { note(Message(box())); Click(box(), "OK"); } },
                { () => box() == null, () => {
                    // Two children are expected here: the bug report browser and the feature
                    // window. Close then leaves one, and Close All leaves none and hides the
                    // Window menu.
                    note("window menu " + menu("mnuWindow").Available + " " + main.MdiChildren.Length);
                    Call(main, "mnuTileVertically_Click", null, null);
                    Call(main, "mnuFileClose_Click", null, null);
                    note("after close " + main.MdiChildren.Length);
                    Call(main, "mnuCloseAllWindows_Click", null, null);
                    note("after close all " + main.MdiChildren.Length + " " + menu("mnuWindow").Available);
                    Call(main, "aboutToolStripMenuItem_Click", null, null); } },
                { () => Open<frmAbout>() != null, () => { note(Find<Label>(Open<frmAbout>(), "lblLicense").Text); Open<frmAbout>().Close(); } },
                { () => Open<frmAbout>() == null, () => Call(main, "mnuResetDialogs_Click", null, null) },
                { () => box() != null, () => { note(box().Text); Click(box(), "Yes"); } },
                { () => box() != null && box().Text == "Success", () => { note(Message(box())); Click(box(), "OK"); } },
                // Licensing shows the splash again: still no key, so it ends on Exit.
                { () => box() == null, () => { note("word embed " + Properties.Messages.Default.WordEmbed); Call(main, "mnuLicensing_Click", null, null); } },
                { () => Open<frmBrowserAppKey>() != null, () => Open<frmBrowserAppKey>().Close() },
                { () => Open<frmBrowserAppKey>() == null, () => Find<Button>(Open<frmSplash>(), "btnAction").PerformClick() },
                // With recent files the startup dialog lists them; Cancel opens nothing.
                { () => Open<frmSplash>() == null, () => {
                    // Adds a recent file so the startup dialog has one to list. The timer handler
                    // is called directly instead of waiting for its tick.
                    Call(main, "AddToRecentFiles", "/q/a.sql");
                    Call(main, "RefreshRecentFiles");
                    Call(main, "tmNewFile_Tick", null, null); } },
                { () => Open<frmStartup>() != null, () => {
                    // The newest recent file is expected to be selected.
                    note("startup " + Open<frmStartup>().lstRecentFiles.SelectedItem);
                    Find<Button>(Open<frmStartup>(), "btnCancel").PerformClick(); } },
                // File > New asks for the connection; cancelled, it opens nothing.
                { () => Open<frmStartup>() == null, () => Call(main, "mnuFileNew_Click", null, null) },
                { () => Open<frmConnect>() != null, () => Find<Button>(Open<frmConnect>(), "btnCancel").PerformClick() },
                { () => Open<frmConnect>() == null, () => {
                    // With no child window open, Save and Save As are expected to be disabled.
                    note("save " + menu("mnuFileSave").Enabled + " " + menu("mnuFileSaveAs").Enabled + " " + main.MdiChildren.Length);
                    // Exit closes the main window, which ends Application.Run and leaves the last
                    // step done.
                    Call(main, "mnuFileExit_Click", null, null); } },
            }.Start();

            // Recent files live in user settings, so the list is saved here and put back in
            // finally. Save persists the restored list, so /q/a.sql does not remain even if the
            // run fails.
            StringCollection saved = Properties.Settings.Default.RecentFiles;
            try
            {
                Application.Run(main);
            }
            finally
            {
                Properties.Settings.Default.RecentFiles = saved;
                Properties.Settings.Default.Save();
            }

            // The service's refusal reaches the message box inside the server fault text, with the
            // refusal reason after the arrow.
            Assert.Equal(new string[] {
                "feature menu True", "Error: The web panel can only be hidden in a fully-licensed application.",
                "panel True", "bug bar True", "feature bar True 4",
                "Error: Server was unable to process request. ---> System.Exception: The request was refused: no license key or feature is issued by this site.",
                "window menu True 2", "after close 1", "after close all 0 False", "Community License",
                "Confirm Reset", "Success: All dialogs have been reset", "word embed True", "startup /q/a.sql", "save False False 0" }, seen);
            Assert.True(main.IsDisposed);
        }

        [Fact]
        public void ParseKey_RefusesMalformedAndForeignKeys()
        {
            License license = new License("SAQ");
            // The first four keys fail format checks and return false without throwing.
            Assert.False(license.ParseKey("00S01F013"));            // not 16 characters
            Assert.False(license.ParseKey("AAS01F0130000000"));     // first two not a number
            Assert.False(license.ParseKey("00S02F0130000000"));     // fifth an even digit
            Assert.False(license.ParseKey("00S01F0120000000"));     // ninth an even digit
            // A key that passes every format check reaches the machine check, which throws instead
            // of returning false.
            Exception ex = Assert.Throws<Exception>(() => license.ParseKey("00S01F0130000000"));
            Assert.Equal("The license key cannot be used on this machine", ex.Message);
            // A refused key leaves the licence type unset.
            Assert.Null(license.Key.LicenseType);
        }

        [Fact]
        public void IsExpired_ComparesEndDateWithNow()
        {
            License license = new License("SAQ");
            // One minute either side of Now is enough, because IsExpired compares EndDate with the
            // current time.
            license.Key.EndDate = DateTime.Now.AddMinutes(-1);
            Assert.True(license.IsExpired);
            license.Key.EndDate = DateTime.Now.AddMinutes(1);
            Assert.False(license.IsExpired);
        }

        [Fact]
        public void RecordNewKey_RefusedByTheServiceSavesNoKey()
        {
            License license = new License("SAQ");
            // The loopback site refuses to issue keys, so RecordNewKey throws that refusal.
            Exception ex = Assert.Throws<Exception>(() => license.RecordNewKey("Community"));
            Assert.Contains("The request was refused", ex.Message);
            // Still brand new: the refused request stored no key.
            Assert.True(license.IsBrandNew);
        }

        [Fact]
        public void HasAccess_ByLicenseTypeAndUnlockWindow()
        {
            Program.SAQLicense = Licensed("Professional");
            Features features = new Features("SAQ");
            // A Professional licence has the feature without any unlock record.
            Assert.True(features.HasAccess("PDF"));

            Program.SAQLicense = Licensed("Community");
            Assert.False(features.HasAccess("PDF"));
            string now = DateTime.Now.ToString();
            // Record layout as used here: name, time issued, start, end, option letter, code. The
            // PDF window spans now, so it grants access; the XLS window ended yesterday, so it
            // does not.
            features.RecordFeature(new string[] { "PDF output", now, DateTime.Now.AddDays(-1).ToString(), DateTime.Now.AddDays(1).ToString(), "W", "PDF" });
            features.RecordFeature(new string[] { "Excel output", now, DateTime.Now.AddDays(-2).ToString(), DateTime.Now.AddDays(-1).ToString(), "D", "XLS" });
            Assert.True(features.HasAccess("PDF"));
            Assert.False(features.HasAccess("XLS"));
            // A reply of the code alone withdraws the unlock.
            features.RecordFeature(new string[] { "PDF" });
            // The earlier PDF unlock no longer grants access.
            Assert.False(features.HasAccess("PDF"));
        }

        [Fact]
        public void RecordFeature_SavedAndLoadedBack()
        {
            Program.SAQLicense = Licensed("Community");
            Features features = new Features("SAQ");
            // Both records share the code PDF, and the later one wins. It is loaded back with
            // option "Month" from "M", and its end time of 11:00 PM is read as hour 23.
            features.RecordFeature(new string[] { "PDF output", "1/2/2026 10:00:00 AM", "1/3/2026 10:00:00 AM", "12/31/2099 11:00:00 PM", "Y", "PDF" });
            features.RecordFeature(new string[] { "PDF output", "1/2/2026 10:00:00 AM", "1/3/2026 10:00:00 AM", "12/31/2099 11:00:00 PM", "M", "PDF" });
            features.SaveFeatures();

            // A new Features object reads what SaveFeatures stored, not the in-memory list.
            Features.Feature loaded = new Features("SAQ").FindFeature("PDF");
            Assert.Equal(new object[] { Environment.MachineName, "", "PDF output", new DateTime(2026, 1, 3, 10, 0, 0), new DateTime(2099, 12, 31, 23, 0, 0), "Month" },
                new object[] { loaded.Machine, loaded.Username, loaded.Name, loaded.DateStarted, loaded.DateEnded, loaded.Option });
            // The saved window ends in 2099, so the stored unlock grants access on a Community
            // licence.
            Assert.True(new Features("SAQ").HasAccess("PDF"));
        }

        [Fact]
        public void RecentFiles_NewestFirstWithoutDuplicates()
        {
            StringCollection saved = Properties.Settings.Default.RecentFiles;
            // Starting from null checks that AddToRecentFiles copes with no list at all.
            Properties.Settings.Default.RecentFiles = null;
            try
            {
                using (frmMain main = new frmMain())
                {
                    Call(main, "AddToRecentFiles", "/q/a.sql");
                    Call(main, "AddToRecentFiles", "/q/b.sql");
                    // Adding a.sql again moves it to the front instead of listing it twice, so a,
                    // b, a gives [a, b].
                    Call(main, "AddToRecentFiles", "/q/a.sql");
                    Call(main, "RefreshRecentFiles");
                    ToolStripMenuItem recent = Field<ToolStripMenuItem>(main, "menuRecentFiles");
                    Assert.Equal(new string[] { "/q/a.sql", "/q/b.sql" }, recent.DropDownItems.Cast<ToolStripItem>().Select(i => i.Text));
                    Assert.True(recent.Enabled);
                }
            }
            finally
            {
                Properties.Settings.Default.RecentFiles = saved;
                Properties.Settings.Default.Save();
            }
        }

        [Fact]
        public void EncryptString_ReversesBase64AndDecryptsBack()
        {
            // "==AACBQQ" is the Base64 of the UTF-16LE bytes of "AB" ("QQBCAA==") read backwards.
            Assert.Equal("==AACBQQ", Program.EncryptString("AB"));
            Assert.Equal("AB", Program.DecryptString("==AACBQQ"));
            // A round trip keeps non-ASCII characters and symbols.
            Assert.Equal("PeldeLia ä#1", Program.DecryptString(Program.EncryptString("PeldeLia ä#1")));
            // A string that is not Base64 fails with FormatException and is not returned as is.
            Assert.Throws<FormatException>(() => Program.DecryptString("not base64!"));
        }
    }
}
