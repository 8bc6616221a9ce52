/*
 * The options dialog: each section opens with its definitions, an edit is saved by Save
 * or by Yes to the close prompt and used by the next output, and the rules the panes rest on.
 * Every test starts from the default definitions that the program writes on its first start.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using IxtaVik.Defs;
using IxtaVik.Options;
using Xunit;

namespace IxtaVik.Tests
{
    /// <summary>
    /// xUnit makes a new instance for each test, so the constructor and Dispose bracket every
    /// single test with a fresh set of definitions.
    /// </summary>
    public class OptionsTests : IDisposable
    {
        public OptionsTests()
        {
            ResetDefinitions();
        }

        /// <summary>The edits made here are not left to the tests that follow.</summary>
        public void Dispose()
        {
            ResetDefinitions();
        }

        /// <summary>
        /// Deletes the whole config folder, subfolders included, and has Program.CheckConfigFiles
        /// write it again. The defaults asserted below, e.g. "Letter" or the "," separator, are the
        /// ones found after this.
        /// </summary>
        private static void ResetDefinitions()
        {
            if (Directory.Exists(Program.ConfigPath)) Directory.Delete(Program.ConfigPath, true);
            Program.CheckConfigFiles();
        }

        /// <summary>
        /// Searches all descendants, not only direct children. An unknown name makes [0] throw, and
        /// a control of another type makes the cast throw, so a renamed control fails the test at
        /// the lookup.
        /// </summary>
        private static T Find<T>(Control Parent, string Name) where T : Control
        {
            return (T)Parent.Controls.Find(Name, true)[0];
        }

        /// <summary>Shows the dialog as the active window, so that its controls take the focus.</summary>
        private static frmOptions ShowDialog()
        {
            frmOptions dialog = new frmOptions();
            dialog.Show();
            dialog.Activate();
            // Processes the pending show and activate messages, so the form is on screen and
            // focused before any control is selected.
            Application.DoEvents();
            return dialog;
        }

        /// <summary>
        /// Edits a control as a user does: it takes the focus (its tab page shown first), changes,
        /// and the focus moves on to the section tree, which is when a bound control's value is
        /// taken into its definitions.
        /// </summary>
        private static void Edit<T>(T Control, Action<T> Change) where T : Control
        {
            // Walks up from the control to the form, making each enclosing TabPage the selected
            // tab of its TabControl, so nested tabs are opened at every level.
            for (Control c = Control; c.Parent != null; c = c.Parent)
            {
                if (c is TabPage) ((TabControl)c.Parent).SelectedTab = (TabPage)c;
            }
            Control.Select();
            Change(Control);
            // The focus leaves the edited control for a control on the same form, and DoEvents
            // handles the focus messages before the caller reads anything.
            Find<TreeView>(Control.FindForm(), "trvSections").Select();
            Application.DoEvents();
        }

        /// <summary>Selects a section as a click on its node does and returns the pane shown.</summary>
        private static Control Open(frmOptions Dialog, string Node)
        {
            TreeView tree = Find<TreeView>(Dialog, "trvSections");
            // Nodes.Find matches the node's Name at any depth, and setting SelectedNode raises the
            // tree's selection events as a click does.
            tree.SelectedNode = tree.Nodes.Find(Node, true)[0];
            // Takes the first child of pnlOptions, so the shown pane must sit at index 0 of that
            // panel.
            return Find<Panel>(Dialog, "pnlOptions").Controls[0];
        }

        /// <summary>
        /// Answers the coming message boxes, in turn, with the buttons named; the captions of the
        /// boxes answered are added to the list returned.
        /// </summary>
        private static List<string> Answer(params string[] Buttons)
        {
            List<string> captions = new List<string>();
            Timer timer = new Timer { Interval = 50 };
            Form last = null;
            // The timer ticks on the UI thread, so it runs while a modal box pumps messages. last
            // keeps the box just answered, which can still be open for a tick while it closes, so
            // the same box is not answered twice.
            timer.Tick += delegate
            {
                Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm" && f != last);
                if (box == null) return;
                last = box;
                captions.Add(box.Text);
                // captions.Count - 1 indexes the box just recorded, e.g. Answer("Cancel", "Yes")
                // clicks Cancel on the first box and Yes on the second. A name missing from the
                // box makes First throw.
                box.Controls.OfType<Button>().First(b => b.Text.Replace("&", "") == Buttons[captions.Count - 1]).PerformClick();
                if (captions.Count == Buttons.Length) timer.Stop();
            };
            timer.Start();
            // The list is filled later by the timer, so callers read it only after the action that
            // raises the boxes has returned.
            return captions;
        }

        private static string DefsFile(string ID)
        {
            // For example, DefsFile("CSV") gives the path ending in CSVDefinitions\defaultCSV.xml
            // under Program.ConfigPath.
            return string.Format("{0}\\{1}Definitions\\default{1}.xml", Program.ConfigPath, ID);
        }

        /// <summary>
        /// The DataSet turns each element name into a table and its attributes into columns; the
        /// value comes from the first row, e.g. DefaultSep of the first Doc element.
        /// </summary>
        private static string Saved(string ID, string Element, string Attribute)
        {
            System.Data.DataSet ds = new System.Data.DataSet();
            ds.ReadXml(DefsFile(ID));
            return ds.Tables[Element].Rows[0][Attribute].ToString();
        }

        [Fact]
        public void EachSectionOpensWithItsDefinitions()
        {
            // The application is written into the APPS file before the dialog opens, so the grid
            // has a row at index 0.
            ConfiguredApps apps = new ConfiguredApps();
            apps.Application.AddApplicationRow("Viewer", "/usr/bin/viewer");
            apps.WriteXml(DefsFile("APPS"));

            using (frmOptions dialog = ShowDialog())
            {
                Assert.Contains(".title", Find<Control>(Open(dialog, "ndHTML"), "EditorCSS").Text);
                Assert.Equal("Letter", Find<ComboBox>(Open(dialog, "ndPDF"), "cmbDocPaperSize").Text);
                // The RTF and Excel panes both use a control named titleFontSizeNumericUpDown,
                // with defaults 14 and 12; each lookup works on the pane that Open has just
                // returned.
                Assert.Equal(14, Find<NumericUpDown>(Open(dialog, "ndRTF"), "titleFontSizeNumericUpDown").Value);
                Assert.Equal(12, Find<NumericUpDown>(Open(dialog, "ndExcel"), "titleFontSizeNumericUpDown").Value);
                Assert.Equal(",", Find<TextBox>(Open(dialog, "ndCSV"), "txtDefaultSep").Text);
                Assert.Equal(Properties.Messages.Default.ExcelEmbed, Find<CheckBox>(Open(dialog, "ndBuiltInComponents"), "chkExcelEmbed").Checked);
                Assert.Equal("/usr/bin/viewer", Find<DataGridView>(Open(dialog, "ndExternalApps"), "dgvApps").Rows[0].Cells["Executable"].Value);
                Assert.Equal("GO", Find<TextBox>(Open(dialog, "ndConnection"), "txtBatchSeparator").Text);
                Assert.Equal("Courier New", Find<ComboBox>(Open(dialog, "ndEditor"), "cmbFontName").Text);
            }
        }

        [Fact]
        public void SavedEditsAreUsedByTheNextOutput()
        {
            // The query window is open before the options are saved, and the outputs below come
            // from this same window.
            using (frmQuery query = QueryTests.Open(new frmQueryMYSQL(QueryTests.Connect("MySQL", QueryTests.MySqlString))))
            {
                using (frmOptions dialog = ShowDialog())
                {
                    Edit(Find<Control>(Open(dialog, "ndHTML"), "EditorCSS"), c => c.Text = "td { color: red; }");
                    Edit(Find<ComboBox>(Open(dialog, "ndPDF"), "cmbDocOrientation"), c => c.SelectedItem = "Landscape");
                    Edit(Find<NumericUpDown>(Open(dialog, "ndRTF"), "titleFontSizeNumericUpDown"), c => c.Value = 20);
                    Edit(Find<CheckBox>(Open(dialog, "ndExcel"), "gridHeaderBoldCheckBox"), c => c.Checked = false);
                    Edit(Find<TextBox>(Open(dialog, "ndCSV"), "txtDefaultSep"), c => c.Text = ";");
                    Edit(Find<NumericUpDown>(Open(dialog, "ndConnection"), "nudCommandTimeout"), c => c.Value = 2);
                    // Answer is started before the click because PerformClick does not return
                    // until the box it raises is closed.
                    List<string> boxes = Answer("OK");
                    Find<Button>(dialog, "btnSave").PerformClick();
                    Assert.Equal(new[] { "Success" }, boxes);
                }

                query.m_MetaForm.dsMeta.ResultsetMeta.Rows.Add(1, "People", "", "");
                Func<string, string> output = type =>
                {
                    query.cbbOutput.SelectedItem = type;
                    QueryTests.Run(query, "select 'Ann' as name, 2 as n");
                    return query.mitarix.OutputString;
                };
                // The separator is the ";" saved above, and the column names are quoted.
                Assert.Contains("\"name\";\"n\"", output("CSV"));
                Assert.Contains("<style>td { color: red; }</style>", output("HTML"));
                // Landscape Letter in PDF points: 792 by 612, width first, which is 11 by 8.5
                // inches at 72 points per inch.
                Assert.Contains("/MediaBox [0 0 792 612]", output("PDF"));
                // RTF \fs counts half-points, so the title size 20 set above is written as \fs40.
                Assert.Contains("\\chcbpat7\\fs40", output("Word"));
                output("Excel");
                NPOI.HSSF.UserModel.HSSFWorkbook book = new NPOI.HSSF.UserModel.HSSFWorkbook(new MemoryStream((byte[])query.mitarix.Output));
                // The header is read from the third row (index 2) of the first sheet; cell 0 holds
                // the first column name.
                NPOI.SS.UserModel.ICell header = book.GetSheetAt(0).GetRow(2).GetCell(0);
                Assert.Equal("name", header.StringCellValue);
                Assert.False(header.CellStyle.GetFont(book).IsBold);
            }

            // The command timeout is given to the commands of the next connection.
            using (frmQuery query = QueryTests.Open(new frmQueryMYSQL(QueryTests.Connect("MySQL", QueryTests.MySqlString))))
            {
                // sleep(4) runs longer than the 2-second command timeout saved in the test above.
                // The command is stopped, its error text goes to txtText, and the measured
                // duration stays under 4 seconds.
                QueryTests.Run(query, "select sleep(4)");
                Assert.Contains("Fatal error encountered during command execution", query.txtText.Text);
                Assert.True(query.mitarix.LastActionDuration < TimeSpan.FromSeconds(4));
            }
        }

        [Fact]
        public void AddedApplicationsAreOfferedInOpenIn()
        {
            using (frmQuery query = QueryTests.Open(new frmQueryMYSQL(QueryTests.Connect("MySQL", QueryTests.MySqlString))))
            {
                using (frmOptions dialog = ShowDialog())
                {
                    Control pane = Open(dialog, "ndExternalApps");
                    Find<TextBox>(pane, "txtName").Text = "Viewer";
                    Find<TextBox>(pane, "txtExecutable").Text = "/usr/bin/viewer";
                    Find<Button>(pane, "btnAdd").PerformClick();
                    Answer("OK");
                    Find<Button>(dialog, "btnSave").PerformClick();
                }
                // As frmMain does when the dialog has closed.
                query.InitOpenInMenu();
                // The menu item named Viewer carries the added ExternalApp in its Tag.
                Assert.Equal("/usr/bin/viewer", ((ExternalApp)QueryTests.Item(query, "Viewer").Tag).Executable);
            }
        }

        [Fact]
        public void ClosePromptSavesOnYesAndStaysOnCancel()
        {
            using (frmOptions dialog = ShowDialog())
            {
                Edit(Find<TextBox>(Open(dialog, "ndCSV"), "txtDefaultSep"), c => c.Text = "|");
                // Opening another section replaces the edited pane, and the close prompt still
                // comes.
                Open(dialog, "ndPDF");
                // The first close is answered Cancel, which keeps the dialog open; the second is
                // answered Yes, which saves and closes. Both boxes carry the caption "Save
                // changes".
                List<string> boxes = Answer("Cancel", "Yes");
                dialog.Close();
                Assert.True(dialog.Visible);
                dialog.Close();
                Assert.False(dialog.Visible);
                Assert.Equal(new[] { "Save changes", "Save changes" }, boxes);
            }
            // Read after the using block, once the dialog is disposed, from the CSV definitions
            // file.
            Assert.Equal("|", Saved("CSV", "Doc", "DefaultSep"));
        }

        [Fact]
        public void EachPaneHasChangesAfterAnEditUntilSaved()
        {
            // Each entry makes one edit in the pane of its node. The ExternalApps entry adds a row
            // with btnAdd instead of Edit, and chkWordEmbed ^= true flips whatever value is
            // stored, so each entry is a change from any starting state.
            var edits = new Dictionary<string, Action<Control>>
            {
                { "ndHTML", p => Edit(Find<CheckBox>(p, "embedImagesCheckBox"), c => c.Checked = true) },
                { "ndPDF", p => Edit(Find<CheckBox>(p, "chkDocCompress"), c => c.Checked = true) },
                { "ndRTF", p => Edit(Find<ucColorPicker>(p, "ucColorPicker1"), c => c.Color = "\\red1\\green2\\blue3") },
                { "ndExcel", p => Edit(Find<ComboBox>(p, "titleFontNameComboBox"), c => c.SelectedIndex = 1) },
                { "ndCSV", p => Edit(Find<CheckBox>(p, "chkQualifyAll"), c => c.Checked = false) },
                { "ndBuiltInComponents", p => Edit(Find<CheckBox>(p, "chkWordEmbed"), c => c.Checked ^= true) },
                { "ndExternalApps", p => { Find<TextBox>(p, "txtName").Text = "Viewer"; Find<TextBox>(p, "txtExecutable").Text = "/usr/bin/viewer"; Find<Button>(p, "btnAdd").PerformClick(); } },
                { "ndConnection", p => Edit(Find<TextBox>(p, "txtBatchSeparator"), c => c.Text = ";;") },
                { "ndEditor", p => Edit(Find<NumericUpDown>(p, "nudFontSize"), c => c.Value = 12) },
            };
            // WordEmbed is kept in application settings, outside the folder that ResetDefinitions
            // rebuilds, so its value is saved here and written back after the loop.
            bool wordEmbed = Properties.Messages.Default.WordEmbed;
            // With no definitions in its file, the HTML pane starts from a blank row and saving
            // writes one.
            File.WriteAllText(DefsFile("CSS"), "<CSS />");
            using (frmOptions dialog = ShowDialog())
            {
                foreach (var edit in edits)
                {
                    Control pane = Open(dialog, edit.Key);
                    IOptionPane options = (IOptionPane)pane;
                    // For each pane: no changes when it opens, changes after the edit, and none
                    // once SaveOptions has written them.
                    Assert.False(options.HasChanges(), edit.Key);
                    edit.Value(pane);
                    Assert.True(options.HasChanges(), edit.Key);
                    options.SaveOptions();
                    Assert.False(options.HasChanges(), edit.Key);
                }
            }
            Properties.Messages.Default.WordEmbed = wordEmbed;
            Properties.Messages.Default.Save();
            // The EmbedImages edit of the HTML pane was saved into the CSS file that had been
            // emptied above, as "true".
            Assert.Equal("true", Saved("CSS", "Definitions", "EmbedImages"));
        }

        [Fact]
        public void ColorPickerKeepsTheRtfColorForm()
        {
            ucColorPicker picker = new ucColorPicker();
            picker.Color = "\\red10\\green200\\blue30";
            Assert.Equal("\\red10\\green200\\blue30", picker.Color);
            // A string with only a blue part still yields all three parts, the missing ones as 0,
            // written in lowercase: "\BLUE5" becomes "\red0\green0\blue5".
            picker.Color = "\\BLUE5";
            Assert.Equal("\\red0\\green0\\blue5", picker.Color);
        }
    }
}
