/*
 * The query window: connect through the connection dialog, run SQL on MariaDB, see the
 * results, save and reopen, and output in each type; then the rules these rest on. A window reports
 * back through BeginInvoke, so the tests pump messages until it has done.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using IxtaVik.Defs;
using Xunit;

namespace IxtaVik.Tests
{
    public class QueryTests
    {
        public const string MySqlString = "Server=127.0.0.1;Port=3306;Database=ixtavik_test;Uid=ixtavik;Pwd=ixtavik";

        public QueryTests()
        {
            Program.CheckConfigFiles();
        }

        /// <summary>Pumps messages until Done is true or the seconds have passed, and returns Done.</summary>
        public static bool Pump(Func<bool> Done, int Seconds = 30)
        {
            // Done is checked before each round, and Application.DoEvents runs queued messages,
            // including BeginInvoke callbacks. The 5 ms sleep keeps the loop from spinning.
            DateTime until = DateTime.Now.AddSeconds(Seconds);
            while (!Done() && DateTime.Now < until)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(5);
            }
            // One last pump after the deadline, followed by a fresh check, counts a callback that
            // was queued at the very end. Pump(() => false, 1) simply pumps for one second.
            Application.DoEvents();
            return Done();
        }

        public static T Find<T>(Control Parent, string Name) where T : Control
        {
            // Controls.Find with true also searches nested containers. The first match is taken,
            // and an unknown name throws IndexOutOfRangeException.
            return (T)Parent.Controls.Find(Name, true)[0];
        }

        /// <summary>The connection dialog's answer when the type is picked and the string typed.</summary>
        public static MITARIXConnection Connect(string Type, string ConnectionString)
        {
            using (frmConnect dialog = new frmConnect())
            {
                // The dialog is shown so that its controls are live before they are set.
                // Connection is read before the using block disposes the dialog.
                dialog.Show();
                Find<ComboBox>(dialog, "cbbType").SelectedItem = Type;
                Find<TextBox>(dialog, "txtConnectionString").Text = ConnectionString;
                Find<Button>(dialog, "btnOK").PerformClick();
                return dialog.Connection;
            }
        }

        /// <summary>Shows the window and waits until its connection attempt has ended.</summary>
        public static T Open<T>(T Query) where T : frmQuery
        {
            // If IsBusy is still true after the default 30 seconds, the assert fails the test.
            Query.Show();
            Assert.True(Pump(() => !Query.mitarix.IsBusy));
            return Query;
        }

        /// <summary>Runs the editor's text as F5 does and waits for the run to end.</summary>
        public static void Run(frmQuery Query, string SQL)
        {
            Query.editor.Text = SQL;
            // The pump below waits until IsBusy clears after DoRunCommand.
            Query.DoRunCommand();
            Assert.True(Pump(() => !Query.mitarix.IsBusy));
        }

        /// <summary>The Open in item with the text given.</summary>
        public static ToolStripItem Item(frmQuery Query, string Text)
        {
            // First throws if no item has that text.
            return Query.ddOpenIn.DropDownItems.Cast<ToolStripItem>().First(i => i.Text == Text);
        }

        [Fact]
        public void MySqlWindowRunsBatchesReportsErrorsAndCancels()
        {
            using (frmQuery query = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString))))
            {
                // If the assert fails, the window's output text is the message, so a connection
                // error shows in the test report.
                Assert.True(query.mitarix.IsConnected, query.txtText.Text);
                Assert.Equal("SQL", query.editor.Document.LanguageKey);

                // GO splits the script into three batches, and the failing middle batch does not
                // stop the third. The error text and Status "Error" report the failure, while
                // pnlGrid holds only the two grids of the batches that returned rows.
                Run(query, "select 1 as n union select 2\nGO\nselect * from no_such_table\nGO\nselect 'x' as s");
                Assert.Equal(2, query.pnlGrid.Controls.Count);
                Assert.Equal(2, ((DataGridView)query.pnlGrid.Controls[1]).Rows.Count);
                Assert.Contains("2 row(s) returned", query.txtText.Text);
                Assert.Contains("1 row(s) returned", query.txtText.Text);
                Assert.Contains("no_such_table", query.txtText.Text);
                Assert.Equal("Error", query.mitarix.Status);

                // Cancelled during the first batch, the run ends before the second.
                query.editor.Text = "select sleep(2) as s\nGO\nselect 'later' as t";
                query.DoRunCommand();
                // Pumping for one second without a condition lets the two-second first batch
                // start, so Cancel lands while it runs.
                Pump(() => false, 1);
                query.barQuery.Items["btnCancel"].PerformClick();
                Assert.True(Pump(() => !query.mitarix.IsBusy));
                Assert.Equal("Cancelled", query.mitarix.Status);
                // The "later" batch never runs, so one grid remains instead of two.
                Assert.Equal(1, query.pnlGrid.Controls.Count);
                Assert.True(query.barQuery.Items["btnRun"].Enabled);

                // A run in a window whose connection failed reports the provider's error.
                using (frmQuery failed = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString + "x"))))
                {
                    Run(failed, "select 1");
                    Assert.Equal("Error", failed.mitarix.Status);
                    Assert.Contains("Connection must be valid and open", failed.txtText.Text);
                }
                // A good run after an error, and after another window's failure, sets Status back
                // to "Idle".
                Run(query, "select 'next' as n");
                Assert.Equal("Idle", query.mitarix.Status);
            }
        }

        [Fact]
        public void TitlesTypedInTheTitlesWindowReachTheOutput()
        {
            using (frmQuery query = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString))))
            {
                // Each row is a query number, title, comments and footnote. The HTML asserts show
                // the third value as the comments paragraph and the fourth as the Footnote.
                string[,] typed = { { "1", "People", "All people", "End of people" }, { "2", "Codes", "The codes", "End of codes" } };
                DataGridView grid = Find<DataGridView>(query.m_MetaForm, "grdMeta");
                // Each cell is typed and left for the next, as Tab does; the last is still being
                // edited when the window closes.
                Action<bool> showTitles = Type =>
                {
                    // The work sits on a timer started before the click, so it runs from the
                    // message loop once btnMeta has shown the titles window. Close ends that
                    // window before the run below.
                    Timer timer = new Timer { Interval = 50 };
                    timer.Tick += delegate
                    {
                        timer.Stop();
                        // Cell index n maps to grid[n % 4, n / 4], column then row. For example, n
                        // = 5 is column 1 of row 1, so typed[1,1] is "Codes". When Type is false
                        // the loop does nothing, and the window is only opened and closed.
                        for (int cell = 0; Type && cell < typed.Length; cell++)
                        {
                            grid.CurrentCell = grid[cell % 4, cell / 4];
                            grid.BeginEdit(true);
                            // Text is set on the editing control without EndEdit, so it relies on
                            // moving CurrentCell to the next cell to commit the previous one.
                            grid.EditingControl.Text = typed[cell / 4, cell % 4];
                        }
                        query.m_MetaForm.Close();
                    };
                    timer.Start();
                    query.barQuery.Items["btnMeta"].PerformClick();
                };
                showTitles(true);
                query.cbbOutput.SelectedItem = "HTML";
                Run(query, "select 1 as a\nGO\nselect 2 as b");
                Assert.Contains("<P class='title'>People</P><P class='comments'>All people</P>", query.mitarix.OutputString);
                Assert.Contains("<P class='title'>Codes</P><P class='comments'>The codes</P>", query.mitarix.OutputString);
                Assert.Contains("<P class='Footnote'>End of codes</P>", query.mitarix.OutputString);

                // Opened and closed again without edits, the titles stay unchanged.
                query.m_MetaForm.dsMeta.AcceptChanges();
                showTitles(false);
                Assert.Null(query.m_MetaForm.dsMeta.ResultsetMeta.GetChanges());
                Assert.Equal(2, query.m_MetaForm.dsMeta.ResultsetMeta.Rows.Count);
            }
        }

        [Fact]
        public void EachOutputIsWrittenAndOpenedInTheChosenApplication()
        {
            // The script appends its first argument, the opened file's path, to the log. Each open
            // adds one line, so the line count shows how many opens happened, and the last line
            // names the newest file.
            string log = Path.GetTempFileName();
            string app = Path.Combine(Path.GetTempPath(), "ixtavik-open.sh");
            File.WriteAllText(app, "#!/bin/sh\necho \"$1\" >> " + log + "\n");
            System.Diagnostics.Process.Start("chmod", "+x " + app).WaitForExit();
            ConfiguredApps apps = new ConfiguredApps();
            apps.Application.AddApplicationRow("Recorder", app);
            // The app must be registered in the config before InitOpenInMenu runs, so that the
            // Open in list contains "Recorder".
            apps.WriteXml(Program.ConfigPath + @"\APPSDefinitions\defaultAPPS.xml");
            // What each file starts with, or holds.
            string[,] outputs = { { "HTML", "<html>", "Ann" }, { "PDF", "%PDF", "" }, { "Word", "{\\rtf", "Ann" },
                { "Excel", "\u00D0\u00CF\u0011\u00E0", "" }, { "CSV", "", "Ann" }, { "Text", "", "Ann" } };

            using (frmQuery query = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString))))
            {
                query.InitOpenInMenu();
                Run(query, "select 1 as Id, 'Ann' as Name");
                for (int i = 0; i < outputs.GetLength(0); i++)
                {
                    query.cbbOutput.SelectedItem = outputs[i, 0];
                    // The count is taken before the click, and the pump waits until a new line
                    // appears in the log.
                    int opened = File.ReadAllLines(log).Length;
                    Item(query, "Recorder").PerformClick();
                    Assert.True(Pump(() => File.ReadAllLines(log).Length > opened), outputs[i, 0] + ": " + query.txtText.Text);
                    string content = File.ReadAllText(File.ReadAllLines(log).Last(), System.Text.Encoding.Default);
                    Assert.StartsWith(outputs[i, 1], content);
                    Assert.Contains(outputs[i, 2], content);
                }

                // The Other... item is expected to end with a message naming shell32 in the output
                // text, with the window no longer busy.
                Item(query, "Other...").PerformClick();
                Assert.True(Pump(() => !query.mitarix.IsBusy));
                Assert.Contains("shell32", query.txtText.Text);
            }
        }

        /// <summary>Answers the next connection dialog: Answer gets it once it is shown.</summary>
        public static void AnswerConnect(Action<frmConnect> Answer)
        {
            // The timer checks every 50 ms for a visible frmConnect, and its ticks run only while
            // messages are pumped. It must therefore be started before the click that opens the
            // dialog. It stops after one answer, so each call answers one dialog.
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += delegate
            {
                frmConnect dialog = Application.OpenForms.OfType<frmConnect>().FirstOrDefault(f => f.Visible);
                if (dialog == null) return;
                timer.Stop();
                Answer(dialog);
            };
            timer.Start();
        }

        /// <summary>An item of the File menu of the main window.</summary>
        public static ToolStripMenuItem MenuItem(frmMain Main, string Name)
        {
            return (ToolStripMenuItem)((ToolStripMenuItem)Main.MainMenuStrip.Items["mnuFile"]).DropDownItems[Name];
        }

        /// <summary>
        /// The main window behind the licence: its state is set here, and the licence splash of
        /// Load is left out.
        /// </summary>
        public static frmMain ShowMain()
        {
            // The licence is set directly on Program.SAQLicense, and the Load handler is left out.
            License license = new License("SAQ");
            license.Key.LicenseType = "Community";
            Program.SAQLicense = license;
            frmMain main = new frmMain();
            // Removal works because a delegate built for the same instance and method equals the
            // one Load holds. CreateDelegate throws ArgumentException if no frmMain_Load matches.
            main.Load -= (EventHandler)Delegate.CreateDelegate(typeof(EventHandler), main, "frmMain_Load");
            main.Show();
            return main;
        }

        /// <summary>Closes the query windows with File > Close All, then the main window.</summary>
        public static void CloseAll(frmMain Main)
        {
            MenuItem(Main, "mnuFileCloseAll").PerformClick();
            Main.Close();
        }

        [Fact]
        public void SavedQueryReopensFromTheRecentListWithItsConnectionAndMeta()
        {
            string file = Path.Combine(Path.GetTempPath(), "ixtavik-saved.sql");
            string preselected = null;
            using (frmMain main = ShowMain())
            {
                AnswerConnect(dialog =>
                {
                    Find<ComboBox>(dialog, "cbbType").SelectedItem = "MySQL";
                    Find<TextBox>(dialog, "txtConnectionString").Text = MySqlString;
                    Find<Button>(dialog, "btnOK").PerformClick();
                });
                MenuItem(main, "mnuFileNew").PerformClick();
                // Single throws unless exactly one query window is open, which checks that New
                // opened one window for the answered dialog.
                frmQuery query = main.MdiChildren.OfType<frmQueryMYSQL>().Single();
                query.editor.Text = "select 'Ann' as Name";
                query.m_MetaForm.dsMeta.ResultsetMeta.Rows.Add(1, "People", "All of them", "The end");
                query.FullFilePath = file;
                query.Save();
                Assert.False(query.HasChanges());
                query.Close();

                AnswerConnect(dialog =>
                {
                    // This records what the dialog preselects for the reopened file: its recent
                    // connection and its type.
                    preselected = Find<ComboBox>(dialog, "cbbRecent").Text + " / " + Find<ComboBox>(dialog, "cbbType").Text;
                    Find<Button>(dialog, "btnOK").PerformClick();
                });
                // Item 0 is expected to be the file just saved.
                MenuItem(main, "menuRecentFiles").DropDownItems[0].PerformClick();
                query = main.MdiChildren.OfType<frmQueryMYSQL>().Single();
                // The preselected description is MySqlString without its Pwd pair.
                Assert.Equal("Server=127.0.0.1;Port=3306;Database=ixtavik_test;Uid=ixtavik / MySQL", preselected);
                Assert.Equal("select 'Ann' as Name", query.editor.Text);
                Assert.False(query.HasChanges());
                Assert.True(Pump(() => !query.mitarix.IsBusy));
                Run(query, query.editor.Text);
                // The HTML tab's ToolTipText holds the path of the written HTML file. The title,
                // comments and footnote restored from the .meta file must appear in it.
                string html = File.ReadAllText(query.tabOutput.TabPages["tpgHTML"].ToolTipText);
                Assert.Contains("People", html);
                Assert.Contains("All of them", html);
                Assert.Contains("The end", html);

                // Once the file is gone, the recent item reports it and opens no window.
                query.Close();
                File.Delete(file);
                List<string> shown = new List<string>();
                // Any connect dialog or message box is recorded by its title and closed. A result
                // of exactly { "Error" } means no connect dialog appeared and one message box did.
                Timer timer = new Timer { Interval = 50 };
                timer.Tick += delegate
                {
                    Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible && (f is frmConnect || f.GetType().Name == "MessageBoxForm"));
                    if (box == null) return;
                    shown.Add(box.Text);
                    box.Close();
                };
                timer.Start();
                MenuItem(main, "menuRecentFiles").DropDownItems[0].PerformClick();
                // The timer is stopped only after the click returns, once the box has been closed.
                timer.Stop();
                Assert.Equal(new[] { "Error" }, shown);
                Assert.Empty(main.MdiChildren);
                CloseAll(main);
            }
        }

        [Fact]
        public void ChildToolbarsJoinBesideTheMainToolbarAndLeaveWithTheirWindow()
        {
            // SAQFeatures is set before the main window opens because the Help > Feature window is
            // used below.
            Program.SAQFeatures = new Features("SAQ");
            using (frmMain main = ShowMain())
            {
                ToolStripPanel panel = main.toolStripContainer1.TopToolStripPanel;
                Control barMain = panel.Controls["barMain"];
                Func<string, string, ToolStripItem> menu = (Menu, Name) => ((ToolStripMenuItem)main.MainMenuStrip.Items[Menu]).DropDownItems[Name];
                // The second window opens after the first has closed.
                for (int i = 0; i < 2; i++)
                {
                    AnswerConnect(dialog =>
                    {
                        Find<ComboBox>(dialog, "cbbType").SelectedItem = "MySQL";
                        Find<TextBox>(dialog, "txtConnectionString").Text = MySqlString;
                        Find<Button>(dialog, "btnOK").PerformClick();
                    });
                    MenuItem(main, "mnuFileNew").PerformClick();
                    frmQuery query = (frmQuery)main.ActiveMdiChild;
                    Assert.True(Pump(() => !query.mitarix.IsBusy));
                    Assert.True(query.barQuery.Visible);
                    // The child bar must sit in the same row as barMain, to its right, and inside
                    // the panel's height.
                    Assert.Equal(barMain.Top, query.barQuery.Top);
                    Assert.True(query.barQuery.Left >= barMain.Right && query.barQuery.Bottom <= panel.Height);
                    // Only the first window is closed, so the second bar is placed after a child
                    // has left.
                    if (i == 0) query.Close();
                }

                menu("mnuHelp", "mnuFeature").PerformClick();
                Assert.Equal(barMain.Top, ((frmFeature)main.ActiveMdiChild).barFeature.Top);
                menu("mnuWindow", "mnuCloseAllWindows").PerformClick();
                // After Close All Windows, barMain is the only control left in the panel.
                Assert.Equal(new[] { barMain }, panel.Controls.Cast<Control>());
                main.Close();
            }
        }

        [Fact]
        public void EachTypeOpensItsWindowWhichReportsTheProvidersError()
        {
            // Each row gives the dialog type, the window class it must open, and a connection
            // string expected to fail, such as port 1 with a two-second timeout or files named
            // "none".
            string[,] types = { { "Microsoft SQL Server", "frmQueryMSSQL", "Data Source=127.0.0.1,1;User ID=sa;Password=x;Connect Timeout=2" },
                { "Microsoft Access", "frmQueryACCESS", "Driver={Microsoft Access Driver (*.mdb)};DBQ=none.mdb" },
                { "IBM DB2", "frmQueryDB2", "Database=none" }, { "DBase", "frmQueryDBASE", "Driver={Microsoft dBase Driver (*.dbf)};DBQ=/tmp" },
                { "Text", "frmQueryTEXT", "Driver={Microsoft Text Driver (*.txt; *.csv)};DBQ=/tmp" }, { "Excel", "frmQueryEXCEL", "Driver={Microsoft Excel Driver (*.xls)};DBQ=none.xls" } };
            // Oracle and Active Directory are left out: Mono's OracleClient and OleDb objects throw
            // from their finalizers, which ends the test run.
            using (frmMain main = ShowMain())
            {
                for (int i = 0; i < types.GetLength(0); i++)
                {
                    AnswerConnect(dialog =>
                    {
                        // The lambda captures the loop variable i. It reads the current i because
                        // it runs during this iteration's click.
                        Find<ComboBox>(dialog, "cbbType").SelectedItem = types[i, 0];
                        Find<TextBox>(dialog, "txtConnectionString").Text = types[i, 2];
                        Find<Button>(dialog, "btnOK").PerformClick();
                    });
                    MenuItem(main, "mnuFileNew").PerformClick();
                    frmQuery query = (frmQuery)main.ActiveMdiChild;
                    Assert.Equal(types[i, 1], query.GetType().Name);
                    Assert.True(Pump(() => !query.mitarix.IsBusy));
                    Assert.False(query.mitarix.IsConnected);
                    Assert.NotEqual("", query.txtText.Text.Trim());
                }
                // The SQL Server window's database dropdown, SPID and user labels.
                frmQuery sqlServer = main.MdiChildren.OfType<frmQueryMSSQL>().Single();
                // Exactly one other combo box is allowed besides cbbOutput.
                Assert.Single(sqlServer.barQuery.Items.OfType<ToolStripComboBox>(), c => c != sqlServer.cbbOutput);
                Assert.Contains(sqlServer.ssQuery.Items.Cast<ToolStripItem>(), l => l.ToolTipText == "SQL Server SPID");
                Assert.Contains(sqlServer.ssQuery.Items.Cast<ToolStripItem>(), l => l.ToolTipText == "SQL Server user");

                // The MDF panel builds its string from the file and the login.
                AnswerConnect(dialog =>
                {
                    Find<ComboBox>(dialog, "cbbType").SelectedItem = "Microsoft SQL Server MDF";
                    // Only the path is set, so the title ends with "none.mdf - trusted", where a
                    // login would give a user name as in "a.mdf - sa".
                    Find<TextBox>(dialog, "txtMDFPath").Text = "/tmp/none.mdf";
                    Find<Button>(dialog, "btnOK").PerformClick();
                });
                MenuItem(main, "mnuFileNew").PerformClick();
                frmQuery mdf = (frmQuery)main.ActiveMdiChild;
                Assert.IsType<frmQueryMSSQL>(mdf);
                Assert.EndsWith("none.mdf - trusted", mdf.Text);
                // This connection attempt is given 60 seconds instead of the default 30.
                Assert.True(Pump(() => !mdf.mitarix.IsBusy, 60));
                Assert.NotEqual("", mdf.txtText.Text.Trim());
                CloseAll(main);
            }
        }
    }
}
