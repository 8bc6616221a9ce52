/*
 * A colour field for the option panes: a swatch that shows the colour and a button that opens the
 * colour dialog. The colour is given and taken as text in the RTF colour table form
 * \redR\greenG\blueB, which is what the RTF writer and ResultsetsNET.GetXColor read, so the panes
 * bind it straight to their definition columns.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace IxtaVik.Options
{
    /// <summary>
    /// Picks a colour through a ColorDialog and keeps it as \redR\greenG\blueB.
    /// </summary>
    public class ucColorPicker : UserControl
    {
        private Panel pnlSwatch;
        private Button btnPick;

        /// <summary>
        /// Raised when Color changes, so a binding on Color takes the new value.
        /// </summary>
        public event EventHandler ColorChanged;

        public ucColorPicker()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.pnlSwatch = new Panel();
            this.btnPick = new Button();
            this.SuspendLayout();
            // 
            // pnlSwatch
            // 
            this.pnlSwatch.BackColor = System.Drawing.Color.Black;
            this.pnlSwatch.BorderStyle = BorderStyle.FixedSingle;
            this.pnlSwatch.Dock = DockStyle.Fill;
            this.pnlSwatch.Name = "pnlSwatch";
            this.pnlSwatch.Click += new EventHandler(this.btnPick_Click);
            // 
            // btnPick
            // 
            this.btnPick.Dock = DockStyle.Right;
            this.btnPick.Name = "btnPick";
            this.btnPick.Size = new Size(30, 21);
            this.btnPick.Text = "...";
            this.btnPick.UseVisualStyleBackColor = true;
            this.btnPick.Click += new EventHandler(this.btnPick_Click);
            // 
            // ucColorPicker
            // 
            this.Controls.Add(this.pnlSwatch);
            this.Controls.Add(this.btnPick);
            this.Name = "ucColorPicker";
            this.Size = new Size(153, 21);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// The colour as \redR\greenG\blueB. A part that is missing from a given value counts as 0.
        /// </summary>
        [Bindable(true)]
        public string Color
        {
            get
            {
                System.Drawing.Color c = this.pnlSwatch.BackColor;
                return string.Format("\\red{0}\\green{1}\\blue{2}", c.R, c.G, c.B);
            }
            set
            {
                int[] rgb = new int[3];
                foreach (Match m in Regex.Matches(value == null ? "" : value, @"\\(red|green|blue)(\d+)", RegexOptions.IgnoreCase))
                {
                    rgb[Array.IndexOf(new string[] { "red", "green", "blue" }, m.Groups[1].Value.ToLower())] = int.Parse(m.Groups[2].Value);
                }
                SetColor(System.Drawing.Color.FromArgb(rgb[0], rgb[1], rgb[2]));
            }
        }

        private void SetColor(System.Drawing.Color NewColor)
        {
            if (this.pnlSwatch.BackColor.ToArgb() == NewColor.ToArgb()) return;
            this.pnlSwatch.BackColor = NewColor;
            if (ColorChanged != null) ColorChanged(this, EventArgs.Empty);
        }

        private void btnPick_Click(object sender, EventArgs e)
        {
            using (ColorDialog dlg = new ColorDialog())
            {
                dlg.Color = this.pnlSwatch.BackColor;
                if (dlg.ShowDialog(this) == DialogResult.OK) SetColor(dlg.Color);
            }
        }
    }
}
