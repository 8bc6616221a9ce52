/*
 * Start dialog that reads the SAQ license, shows its state and the version, and lets the user
 * continue, exit, enter a key or fetch a new one. Load creates the license, turns the action
 * button into Exit on a parse error, and otherwise calls UpdateStatus to set the label and buttons
 * for the license type. The action button's text doubles as state: the click handler maps it to a
 * dialog result and Load reads it to close at once. New keys arrive through RequestNewKey (F5,
 * F10, brand-new license) or the inline prompt's SaveForm event, and both end by calling
 * UpdateStatus again.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling;

using ActiproSoftware.SyntaxEditor;

namespace IxtaVik
{
    public partial class frmSplash : Form
    {
        /// <summary>
        /// When true, Load closes with OK straight away, but only if UpdateStatus left the action
        /// text exactly Continue, which it sets only for a Professional key.
        /// </summary>
        private bool m_CloseIfLicensed = false;
        public frmSplash()
        {
            InitializeComponent();
        }

        public frmSplash(bool CloseIfLicensed)
        {
            m_CloseIfLicensed = CloseIfLicensed;
            InitializeComponent();
        }
        /// <summary>
        /// Every Continue caption (Continue, Continue Trial, Continue Beta, Continue Limited Use)
        /// gives OK and Exit gives Abort.
        /// </summary>
        private void btnAction_Click(object sender, EventArgs e)
        {
            if (btnAction.Text.StartsWith("Continue"))
            {
                this.DialogResult = DialogResult.OK;
            }
            else if (btnAction.Text == "Exit")
            {
                this.DialogResult = DialogResult.Abort;
            }
            this.Close();
        }
        private void lnkPeldeLia_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Program.GoToURL(IxtaVik.Properties.Settings.Default.PeldeLiaCom);
        }

        private void btnPurchase_Click(object sender, EventArgs e)
        {
            Program.GoToURL(IxtaVik.Properties.Settings.Default.PeldeLiaCom + "/Purchase.aspx");
        }

        private void frmSplash_Load(object sender, EventArgs e)
        {
            lblActions.Text = string.Format("F5 - {0} key", "Professional");
            lblVersion.Text = "Version " + Program.VersionString;
            // The license is built here only if none exists yet, so a parse error is reported
            // before UpdateStatus rebuilds it; on error the action button becomes Exit and
            // UpdateStatus is skipped.
            if (Program.SAQLicense == null)
            {
                try
                {
                    Program.SAQLicense = new License("SAQ");
                    if (Program.SAQLicense.LastParseError != null)
                    {
                        throw new Exception(Program.SAQLicense.LastParseError);
                    }
                }
                catch (Exception ex)
                {
                    lblLicense.ForeColor = System.Drawing.Color.Red;
                    lblLicense.Text = "Error reading license: " + ex.Message;
                    btnAction.Text = "Exit";
                    return;
                }
            }
            UpdateStatus();
            if (btnAction.Text == "Continue" && m_CloseIfLicensed)
            {
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
        }

        /// <summary>
        /// A fresh License is created from storage on every call, so a key just saved shows at
        /// once; brand-new is checked first, then Key.LicenseType, and an unlisted type leaves the
        /// labels as they were.
        /// </summary>
        private void UpdateStatus()
        {
            ucLicensePrompt1.SaveForm += new EventHandler(ucLicensePrompt1_SaveForm);
            Program.SAQLicense = new License("SAQ");
            // With no key yet the action becomes Exit and the user goes straight to fetching a
            // Professional key.
            if (Program.SAQLicense.IsBrandNew)
            {
                btnAction.Text = "Exit";
                DisablePurchase();
                RequestNewKey("Professional");
                return;
            }
            if (Program.SAQLicense.Key.LicenseType == "Professional")
            {
                DisablePurchase();
                lblLicense.Text = "Professional License";
                btnAction.Text = "Continue";
                return;
            }
            if (Program.SAQLicense.Key.LicenseType == "Trial")
            {
                EnablePurchase();
                ShowDaysRemaining();
                btnAction.Text = "Continue Trial";
                return;
            }
            if (Program.SAQLicense.Key.LicenseType == "Beta")
            {
                DisablePurchase();
                lblLicense.Text = Program.SAQLicense.Key.LicenseType + " License";
                btnAction.Text = "Continue Beta";
                return;
            }
            if (Program.SAQLicense.Key.LicenseType == "Community")
            {
                EnablePurchase();
                lblLicense.Text = Program.SAQLicense.Key.LicenseType + " License";
                btnAction.Text = "Continue Limited Use";
                return;
            }
        }

        /// <summary>
        /// A key is saved only when ParseKey accepts it; a rejected key becomes an Invalid key.
        /// error, and any failure is logged through UI Policy and shown in red.
        /// </summary>
        private void RequestNewKey(string Type)
        {
            lblLicense.Text = string.Format("Obtaining {0} license key. Please wait...", Type.ToUpper());
            lblLicense.ForeColor = System.Drawing.Color.Black;
            frmBrowserAppKey keyForm = new frmBrowserAppKey(Type);
            if (keyForm.ShowDialog() == DialogResult.OK)
            {
                try
                {
                    if (Program.SAQLicense.ParseKey(keyForm.LicenseKey))
                    {
                        Program.SAQLicense.SaveLicense(keyForm.LicenseKey);
                    }
                    else
                    {
                        throw new Exception("Invalid key.");
                    }
                    // Recreates the license from the stored key so the label and buttons match the
                    // new type.
                    UpdateStatus();
                }
                catch (Exception ex)
                {
                    ExceptionPolicy.HandleException(ex, "UI Policy");
                    lblLicense.Text = string.Format("Error obtaining license key:\n{0}", ex.Message);
                    lblLicense.ForeColor = System.Drawing.Color.Red;
                }
            }
            else
            {
                // Cancelling keeps the previous state and points to F5, which frmSplash_KeyUp maps
                // back to this method.
                lblLicense.Text = "License generation process was cancelled.\nPress F5 to restart the process.";
            }
        }

        private void EnablePurchase()
        {
            btnPurchase.Visible = true;
            btnPurchase.Text = "Purchase";
        }
        private void DisablePurchase()
        {
            btnPurchase.Visible = false;
            btnPurchase.Text = "Purchased";
        }

        void ucLicensePrompt1_SaveForm(object sender, EventArgs e)
        {
            // An empty prompt is ignored; replacing a Professional key needs a Yes, with No as the
            // default button.
            if (ucLicensePrompt1.LicenseKey == "") { return; }
            if (Program.SAQLicense.Key.LicenseType == "Professional" && MessageBox.Show("Are you sure you want to update your license key?", "Change Key", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.No) { return; }
            try
            {
                // Errors from parsing or saving are shown in red, and a key ParseKey refuses is
                // never saved; on success UpdateStatus redraws the form.
                if (!Program.SAQLicense.ParseKey(ucLicensePrompt1.LicenseKey))
                {
                    throw new Exception("Invalid key.");
                }
                Program.SAQLicense.SaveLicense(ucLicensePrompt1.LicenseKey);
                UpdateStatus();
            }
            catch (Exception ex)
            {
                lblLicense.Text = "Error: " + ex.Message;
                lblLicense.ForeColor = System.Drawing.Color.Red;
            }
        }

        private void ShowDaysRemaining()
        {
            DateTime expirationDate = Program.SAQLicense.ExpirationDate;
            // After expiry the action becomes Exit and the text names F10, the key frmSplash_KeyUp
            // uses to request a Community key.
            if (expirationDate < DateTime.Now)
            {
                lblLicense.Text = string.Format("The {0} period has expired.\nTo continue using PeldeLia Query, please purchase a full license. You can also convert to the COMMUNITY license by pressing the F10 key.", Program.SAQLicense.Key.LicenseType);
                lblLicense.ForeColor = System.Drawing.Color.Red;
                btnAction.Text = "Exit";
            }
            else
            {
                // Days drops the partial day: 2 days 23 hours reads 2, below 3, so the text turns
                // red; 3 days 1 hour reads 3 and stays black.
                TimeSpan daysLeft = expirationDate.Subtract(DateTime.Now);
                if (daysLeft.Days < 3)
                {
                    lblLicense.ForeColor = System.Drawing.Color.Red;
                }
                else
                {
                    lblLicense.ForeColor = System.Drawing.Color.Black;
                }
                // Only a Trial type gets the countdown text; any other type keeps its old text
                // with only the color changed.
                if (Program.SAQLicense.Key.LicenseType == "Trial")
                {
                    lblLicense.Text = string.Format("The trial period will expire in {0} day(s).\nA full license can be purchased by clicking the Purchase button below.", daysLeft.Days);
                }
            }
        }

        /// <summary>
        /// Runs on the worker thread with the key as argument; RecordNewKey failures are caught and
        /// returned as an Error result, so e.Error stays null for them.
        /// </summary>
        private void bg_DoWork(object sender, DoWorkEventArgs e)
        {
            Results result = new Results();
            string key = e.Argument.ToString();
            try
            {
                Program.SAQLicense.RecordNewKey(key);
                result.Status = "Success";
            }
            catch (Exception ex)
            {
                result.Status = "Error";
                string data = ex.Message;
                // Keeps only the text after the last Exception: marker, which is 10 characters
                // long; System.Net.WebException: Timed out yields " Timed out", leading space
                // included.
                if (ex.Message.LastIndexOf("Exception:") > -1)
                {
                    data = data.Substring(data.LastIndexOf("Exception:") + 10, data.Length - (data.LastIndexOf("Exception:") + 10));
                }
                result.Data = data;
            }
            e.Result = result;
        }
        /// <summary>
        /// Runs back on the thread that started the worker; an escaped exception and an Error
        /// result end in the same red message, and only Success refreshes the status.
        /// </summary>
        private void bg_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                lblLicense.Text = string.Format("Error obtaining license key:\n{0}", e.Error.Message);
                lblLicense.ForeColor = System.Drawing.Color.Red;
            }
            else
            {
                Results result = e.Result as Results;
                if (result.Status == "Error")
                {
                    lblLicense.Text = string.Format("Error obtaining license key:\n{0}", result.Data);
                    lblLicense.ForeColor = System.Drawing.Color.Red;
                }
                else
                {
                    UpdateStatus();
                }
            }
        }

        /// <summary>
        /// Worker outcome: Status is Success or Error, and Data holds the trimmed error text only
        /// for Error.
        /// </summary>
        internal class Results
        {
            internal string Status;
            internal string Data;
        }

        /// <summary>
        /// The key the prompt collects comes back through the SaveForm handler.
        /// </summary>
        private void btnEnterKey_Click(object sender, EventArgs e)
        {
            ucLicensePrompt1.Visible = true;
            ucLicensePrompt1.StartEntry();
        }

        private void frmSplash_KeyUp(object sender, KeyEventArgs e)
        {
            // KeyPreview lets these keys arrive whichever control has focus; both ask first with
            // No as default, and F10 shows the features from AppFeatureXML styled by
            // AppFeaturesXSL before requesting a Community key.
            if (e.KeyCode == Keys.F5)
            {
                if (MessageBox.Show(string.Format("Are you sure you want to request a new {0} key?", "Professional".ToUpper()), "Change Key", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                {
                    RequestNewKey("Professional");
                }
            }
            if (e.KeyCode == Keys.F10)
            {
                if (WebDialogs.Show("Are you sure you want to convert to the COMMUNITY license?\n The features listed below will be locked.", "Confirm Change", MessageBoxButtons.YesNo, IxtaVik.Properties.Resources.AppFeatureXML, IxtaVik.Properties.Resources.AppFeaturesXSL) == DialogResult.Yes)
                {
                    RequestNewKey("Community");
                }
            }
        }
    }
}
