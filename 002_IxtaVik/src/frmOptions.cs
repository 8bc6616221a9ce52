/*
 * Shows one settings pane at a time for the tree node that is selected, and keeps every pane that
 * has been opened so that edits survive a switch of section. On selection the outgoing pane is
 * parked in the previous node's Tag. The new node then either reuses the pane stored in its Tag or
 * creates one from a type name, points it at its config file and forwards its change events.
 * Saving and the close prompt both walk the whole tree recursively through those Tags, so only
 * panes opened at least once are saved or checked. m_CurrentNode links the pane on screen to its
 * node.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using IxtaVik.Options;
using RenreVan;

namespace IxtaVik
{
    public partial class frmOptions : Form, IAppForm
    {
        public frmOptions()
        {
            InitializeComponent();
        }

        #region IAppForm Members
        /// <summary>
        /// Always reports no changes. Unsaved pane edits are checked instead by the closing handler
        /// through HasChangesTree.
        /// </summary>
        public bool HasChanges()
        {
            return false;
        }
        #endregion

        private void trvSections_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // The pane on screen is stored on the node that showed it and then removed from the
            // panel. It is hidden rather than disposed, so it keeps its entered values.
            if (m_CurrentNode != null && pnlOptions.Controls.Count > 0)
            {
                m_CurrentNode.Tag = pnlOptions.Controls[0];
                pnlOptions.Controls.Clear();
            }

            CfgsNET cfgs = new CfgsNET(IxtaVik.Program.ConfigPath);
            // Node names come from the designer, so renaming a node there without updating this
            // switch leaves that section blank.
            switch (e.Node.Name)
            {
                case "ndOutput":
                    // Output has no pane of its own. Changing the selection runs this handler
                    // again for HTML, and by then the previous pane has already been taken off the
                    // panel above.
                    trvSections.SelectedNode = trvSections.Nodes[0].Nodes[0]; // Select HTML by default
                    break;
                #region Renderers
                case "ndHTML":
                    LoadOptionsPane(e.Node, "Options.ucHTMLOptions", cfgs.Html);
                    break;
                case "ndPDF":
                    LoadOptionsPane(e.Node, "Options.ucPDFOptions", cfgs.Pdf);
                    break;
                case "ndExcel":
                    LoadOptionsPane(e.Node, "Options.ucXLSOptions", cfgs.Xls);
                    break;
                case "ndRTF":
                    LoadOptionsPane(e.Node, "Options.ucDOCOptions", cfgs.Doc);
                    break;
                case "ndCSV":
                    LoadOptionsPane(e.Node, "Options.ucCSVOptions", cfgs.Csv);
                    break;
                #endregion

                #region Conn
                case "ndConnection":
                    LoadOptionsPane(e.Node, "Options.ucCONNOptions", cfgs.Conn);
                    break;
                #endregion

                #region ExternalApps
                case "ndExternalApps":
                    // External Applications and Text Editor get a fixed file under the config
                    // folder instead of a path from the configuration set.
                    LoadOptionsPane(e.Node, "Options.ucCONGAPPOptions", Program.ConfigPath + "\\APPSDefinitions\\defaultAPPS.xml");
                    break;
                #endregion

                #region BuiltInComponents
                case "ndBuiltInComponents":
                    // Built-in Components gets an empty path, so LoadOptionsPane leaves that
                    // pane's CfgFile unset.
                    LoadOptionsPane(e.Node, "Options.ucComponents");
                    break;
                #endregion

                #region Editor
                case "ndEditor":
                    LoadOptionsPane(e.Node, "Options.ucTextEditor", Program.ConfigPath + "\\EDITORDefinitions\\defaultEDITOR.xml");
                    break;
                #endregion
            }
        }

        #region Options Managment
        /// <summary>
        /// The node whose pane is currently shown. It stays null until the first pane loads.
        /// </summary>
        private TreeNode m_CurrentNode;

        private void LoadOptionsPane(TreeNode Node, string TypeName, string CfgFilePath)
        {
            // A null Tag marks a section that has never been opened. Once the section has been
            // left, its Tag holds the pane and later visits reuse that instance.
            if (Node.Tag == null) // If never loaded then create an instance
            {
                // The type name is resolved relative to this form's namespace, so
                // "Options.ucPDFOptions" becomes "IxtaVik.Options.ucPDFOptions".
                UserControl ctr = Activator.CreateInstance(Type.GetType(string.Concat(this.GetType().Namespace, ".", TypeName))) as UserControl;
                if (!string.IsNullOrEmpty(CfgFilePath)) (ctr as IOptionPane).CfgFile = CfgFilePath;
                (ctr as IOptionPane).OptionsChanged += new EventHandler(frmOptions_OptionsChanged);
                ctr.Dock = System.Windows.Forms.DockStyle.Fill;
                pnlOptions.Controls.Add(ctr);
            }
            else
            {
                pnlOptions.Controls.Add(Node.Tag as Control);
            }
            // Recorded last so that the next selection knows which node should receive this pane.
            m_CurrentNode = Node;
        }

        void frmOptions_OptionsChanged(object sender, EventArgs e)
        {
            // Passes the pane that raised the change to the shared synchronization handler.
            IxtaVik.GlobalTypes.Synchronization.OptionsChanged(sender);
        }

        private void LoadOptionsPane(TreeNode Node, string TypeName, CfgNET cfg)
        {
            // Hands the pane the DefaultPath of the given configuration entry.
            LoadOptionsPane(Node, TypeName, cfg.DefaultPath);
        }

        private void LoadOptionsPane(TreeNode Node, string TypeName)
        {
            LoadOptionsPane(Node, TypeName, "");
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            SaveChanges();
            Program.ShowSuccess("Changes Saved"); // Show message

        }

        private void SaveChanges()
        {
            // Added because it will never touch the tag of the current_node so it never saves what is entered in the form.
            if (pnlOptions.Controls[0] is IOptionPane) m_CurrentNode.Tag = pnlOptions.Controls[0];
            // Saves through the node Tags, so panes that were never opened are left untouched.
            SaveTreeChanges(trvSections);
        }

        /// <summary>
        /// Parent may be the TreeView or a TreeNode, because both own a Nodes collection. The
        /// recursion reaches the format panes under Output.
        /// </summary>
        private void SaveTreeChanges(object Parent)
        {
            TreeNodeCollection nodes = null;
            if (Parent is TreeView) nodes = (Parent as TreeView).Nodes;
            else nodes = (Parent as TreeNode).Nodes;

            foreach (TreeNode node in nodes)
            {
                if (node.Tag is IOptionPane) (node.Tag as IOptionPane).SaveOptions();
                SaveTreeChanges(node);
            }
        }

        /// <summary>
        /// Panes parked in node Tags are off the panel, so disposing the form does not reach them.
        /// </summary>
        private void DisposeTreePanes(TreeNodeCollection Nodes)
        {
            foreach (TreeNode node in Nodes)
            {
                if (node.Tag is Control) (node.Tag as Control).Dispose();
                DisposeTreePanes(node.Nodes);
            }
        }

        private bool HasChangesTree(object Parent)
        {
            TreeNodeCollection nodes = null;
            bool hasChanges = false;

            if (Parent is TreeView) nodes = (Parent as TreeView).Nodes;
            else nodes = (Parent as TreeNode).Nodes;

            foreach (TreeNode node in nodes)
            {
                // Stops at the first pane that reports changes, searching each node's children
                // after the node itself.
                if (node.Tag is IOptionPane) hasChanges = (node.Tag as IOptionPane).HasChanges();
                if (hasChanges) return true;
                if (HasChangesTree(node)) return true;
            }

            return false;
        }
        #endregion

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void frmOptions_Load(object sender, EventArgs e)
        {
            trvSections.ExpandAll();
            // Selecting HTML raises AfterSelect, so the first pane is created as the window loads.
            // ExpandAll runs first so the Output children are visible.
            trvSections.SelectedNode = trvSections.Nodes[0].Nodes[0]; // Select HTML by default
        }

        private void frmOptions_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (pnlOptions.Controls[0] is IOptionPane) m_CurrentNode.Tag = pnlOptions.Controls[0]; // Added because it will never touch the tag of the current_node so it never saves what is entered in the form.
            // The walk can only see the pane on screen once it has been put back into its node's
            // Tag on the line above.
            if (HasChangesTree(trvSections))
            {
                // Yes saves every opened pane and lets the window close, No closes without saving,
                // and Cancel keeps the window open.
                switch (MessageBox.Show("Would you like to save changes?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                {
                    case DialogResult.Yes:
                        SaveChanges();
                        break;
                    case DialogResult.Cancel:
                        e.Cancel = true;
                        break;
                    default:
                        break;
                }
            }
        }
    }
}
