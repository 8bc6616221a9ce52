/*
 * The rules the query window rests on: when a connection panel is valid and what manual entry
 * gives, what the .meta file beside a saved query holds, and when a window has changes.
 */
using System;
using System.IO;
using System.Windows.Forms;
using IxtaVik.Defs;
using Xunit;
using static IxtaVik.Tests.QueryTests;

namespace IxtaVik.Tests
{
    public class QueryRuleTests
    {
        /// <summary>
        /// xUnit creates a new instance for each test, so Program.CheckConfigFiles runs before
        /// every test in this class.
        /// </summary>
        public QueryRuleTests()
        {
            Program.CheckConfigFiles();
        }

        /// <summary>The panel on a shown form, with its defaults, as the connection dialog has it.</summary>
        private static T Shown<T>(T Panel) where T : ucConnection
        {
            // SetDefaults is called only after the panel sits on a shown form, the order the
            // connection dialog uses. The form is created here, so the test needs no dialog.
            Form form = new Form();
            form.Controls.Add(Panel);
            form.Show();
            Panel.SetDefaults();
            return Panel;
        }

        [Fact]
        public void PanelsAreValidWithWhatTheyNeedAndManualEntryKeepsThePassword()
        {
            ucConnection plain = Shown(new ucConnection());
            Assert.False(plain.IsValid);
            Find<TextBox>(plain, "txtConnectionString").Text = "Server=h;Pwd=secret;Database=d";
            Assert.True(plain.IsValid);
            // The description keeps the other pairs in their order and drops only the password
            // pair.
            Assert.Equal("Server=h;Database=d", plain.ConnectionDescription);

            ucSqlServerMdf mdf = Shown(new ucSqlServerMdf());
            TextBox shownString = Find<TextBox>(mdf, "txtConnectionString");
            Assert.False(mdf.IsValid);
            Find<TextBox>(mdf, "txtMDFPath").Text = @"C:\data\a.mdf";
            Assert.True(mdf.IsValid);
            // Clicking radSQL means the path alone no longer makes the panel valid, and it stays
            // invalid until both txtUsername and txtPassword hold text.
            Find<RadioButton>(mdf, "radSQL").PerformClick();
            Assert.False(mdf.IsValid);
            Find<TextBox>(mdf, "txtUsername").Text = "sa";
            Find<TextBox>(mdf, "txtPassword").Text = "pw";
            Assert.True(mdf.IsValid);
            Assert.Equal("a.mdf - sa", mdf.ConnectionDescription);
            // The text box shows the password as eight asterisks, while ConnectionString keeps the
            // real value. The description is the file name and the user joined by " - ".
            Assert.StartsWith("Password=********;User ID=sa;", shownString.Text);
            Assert.StartsWith("Password=pw;User ID=sa;", mdf.ConnectionString);

            // Restored from its saved parts, as a recent connection is, it gives the same string
            // and its credential boxes can be filled in.
            ucSqlServerMdf restored = Shown(new ucSqlServerMdf());
            // Only ConnectionParts is copied, and the asserts check that the restored panel
            // rebuilds the same string and enables the credential boxes.
            restored.ConnectionParts = mdf.ConnectionParts;
            Assert.Equal(mdf.ConnectionString, restored.ConnectionString);
            Assert.True(Find<TextBox>(restored, "txtUsername").Enabled && Find<TextBox>(restored, "txtPassword").Enabled);

            // Typed by hand, the string is valid without a path and gets the password back.
            Find<CheckBox>(mdf, "chkEnterManually").Checked = true;
            Find<TextBox>(mdf, "txtMDFPath").Text = "";
            Assert.True(mdf.IsValid);
            // The typed text keeps the masked "********", and ConnectionString puts the stored
            // "pw" back in its place.
            shownString.Text = "Password=********;User ID=sa;Data Source=server";
            Assert.Equal("Password=pw;User ID=sa;Data Source=server", mdf.ConnectionString);
        }

        [Fact]
        public void MetaBesideTheQueryHoldsItsConnectionOnceAndItsTitles()
        {
            // Each test in this class uses its own file name in the temp folder, so the tests do
            // not overwrite each other's files.
            string file = Path.Combine(Path.GetTempPath(), "ixtavik-meta.sql");
            MITARIXConnection connection = Connect("MySQL", MySqlString);
            using (frmQuery query = Open(new frmQueryMYSQL(connection)))
            {
                query.editor.Text = "select 1";
                // The values go into the columns in table order. The assert below reads QueryNum
                // and Title, so 2 and "Second" fill those columns.
                query.m_MetaForm.dsMeta.ResultsetMeta.Rows.Add(2, "Second", null, "Note");
                query.FullFilePath = file;
                // Saving twice checks that a second save does not add a second
                // ConnectionDescription row, because the assert below expects exactly one.
                query.Save();
                query.Save();
                query.Close();
            }
            // The meta file is the query path with its extension swapped, so "ixtavik-meta.sql"
            // gives "ixtavik-meta.meta".
            dsMeta meta = new dsMeta();
            meta.ReadXml(Path.ChangeExtension(file, ".meta"));
            Assert.Equal(1, meta.OtherMeta.Select("MetaName='ConnectionDescription'").Length);
            Assert.Equal(connection.ConnectionDescription, meta.OtherMeta.Select("MetaName='ConnectionDescription'")[0]["MetaValue"]);
            Assert.Equal("Second", meta.ResultsetMeta.Select("QueryNum = 2")[0]["Title"]);
        }

        [Fact]
        public void HasChangesAfterEditsUntilSaved()
        {
            string file = Path.Combine(Path.GetTempPath(), "ixtavik-changes.sql");
            int editorChanged = 0, saved = 0;
            using (frmQuery query = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString))))
            {
                query.OnEditorChanged += delegate { editorChanged++; };
                query.OnSaveComplete += delegate { saved++; };
                // A newly opened window with an empty editor reports no changes.
                Assert.False(query.HasChanges());
                query.editor.Text = "select 1";
                Assert.True(query.HasChanges());
                query.FullFilePath = file;
                query.Save();
                Assert.False(query.HasChanges());
                // A new meta row counts as a change on its own, even with the editor text
                // unchanged since the save.
                query.m_MetaForm.dsMeta.ResultsetMeta.Rows.Add(1, "Title", null, null);
                Assert.True(query.HasChanges());
                query.Save();
                Assert.False(query.HasChanges());
                // OnSaveComplete is raised once for each Save.
                Assert.Equal(2, saved);
                // Only one editor text is set after subscribing, so a count of at least three
                // means OnEditorChanged is also raised by steps other than that assignment. The
                // test does not pin the exact count.
                Assert.True(editorChanged >= 3);
                query.Close();
            }
            // Loaded as frmMain loads a file: the text, then its path.
            using (frmQuery query = Open(new frmQueryMYSQL(Connect("MySQL", MySqlString))))
            {
                // The text is the file just saved, and setting the path after it leaves the window
                // with nothing to save.
                query.editor.Text = File.ReadAllText(file);
                query.FullFilePath = file;
                Assert.False(query.HasChanges());
                query.Close();
            }
        }
    }
}
