/*
 * Keeps this user's add-on unlock records. LoadFeatures decrypts each entry of the "val1" registry
 * value, splits it on '#' and rebuilds a Feature, while SaveFeatures writes the list back through
 * Feature.ToString and encryption, so both sides must keep the same eight-field order. HasAccess
 * decides whether the license or an unlock allows a feature code. UnlockFeature asks the web
 * service for an unlock, merges the reply with RecordFeature, then saves and reloads. ShowLocked
 * and ShowUnlocked badge icons, and ToXml exports the list as XML attributes.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Xml;
using System.IO;
using System.Drawing;

namespace IxtaVik
{
    class Features
    {
        /// <summary>
        /// Null until LoadFeatures runs, and the parameterless constructor leaves it null, so that
        /// method must be called before any other instance method here.
        /// </summary>
        private List<Feature> m_FeatureList;
        private string m_Application;

        /// <summary>
        /// Reads the stored unlocks at once, so the instance is ready for HasAccess.
        /// </summary>
        internal Features(string Application)
        {
            m_Application = Application;
            LoadFeatures();
        }

        internal Features()
        {
        }

        public void LoadFeatures()
        {
            // Replaces the list rather than appending to it, so calling this again discards any
            // changes from RecordFeature that were not saved.
            m_FeatureList = new List<Feature>();

            using (Microsoft.Win32.RegistryKey key = Reg.OpenSAQKey())
            {
                // The default is a plain string, which the as cast turns into null, so a missing
                // value leaves the list empty; only a multi-string value yields entries.
                string[] FeatureArr = key.GetValue("val1", string.Empty) as string[];
                if (FeatureArr != null)
                {
                    string[] parts;
                    foreach (string item in FeatureArr)
                    {
                        string decstr = Program.DecryptString(item);
                        // Parts arrive in the order Feature.ToString writes them: code, machine,
                        // username, name, three dates, option.
                        parts = decstr.Split('#');
                        m_FeatureList.Add(Feature.InitFeature(parts));
                    }
                }
            }
        }

        public string ToXml()
        {
            StringWriter strWriter = new StringWriter(new System.Text.StringBuilder());
            XmlWriter xmlWriter = XmlWriter.Create(strWriter);

            // Passing true writes standalone="yes" in the XML declaration.
            xmlWriter.WriteStartDocument(true);
            xmlWriter.WriteStartElement("features");

            foreach (Feature item in m_FeatureList)
            {
                xmlWriter.WriteStartElement("feature");

                xmlWriter.WriteAttributeString("code", item.Code);
                xmlWriter.WriteAttributeString("machine", item.Machine);
                xmlWriter.WriteAttributeString("username", item.Username);
                xmlWriter.WriteAttributeString("name", item.Name);
                // Dates are written with DateTime.ToString, so their text follows the current
                // culture.
                xmlWriter.WriteAttributeString("datecreated", item.DateCreated.ToString());
                xmlWriter.WriteAttributeString("datestarted", item.DateStarted.ToString());
                xmlWriter.WriteAttributeString("dateended", item.DateEnded.ToString());
                xmlWriter.WriteAttributeString("option", item.Option);

                xmlWriter.WriteEndElement();
            }

            xmlWriter.WriteEndElement();
            xmlWriter.Flush();
            strWriter.Flush();
            // Both writers are flushed first so that the buffered element ends reach the
            // StringBuilder before it is read.
            string xml = strWriter.ToString();
            xmlWriter.Close();
            strWriter.Close();
            return xml;
        }

        public void SaveFeatures()
        {
            using (Microsoft.Win32.RegistryKey key = Reg.OpenSAQKey())
            {
                // One encrypted string per feature; an empty list writes an empty array, which
                // clears every stored unlock.
                string[] FeatureArr = new string[m_FeatureList.Count];
                for (int x = 0; x < m_FeatureList.Count; x++)
                {
                    FeatureArr[x] = Program.EncryptString(m_FeatureList[x].ToString());
                }
                key.SetValue("val1", FeatureArr);
            }
        }

        internal bool HasAccess(string Code)
        {
            // Any license type other than "Community" grants every feature without looking at the
            // list.
            if (Program.SAQLicense.Key.LicenseType != "Community")
                return true;

            // Under a Community license an entry counts only when its code matches, the current
            // time lies inside the inclusive start-to-end window and it was recorded under this
            // machine name. The check includes the time of day: if DateEnded holds day 7 at 00:00,
            // a check at noon on day 7 fails. Any one matching entry is enough.
            foreach (Feature item in m_FeatureList)
            {
                if (item.Code == Code)
                    if (DateTime.Now >= item.DateStarted && DateTime.Now <= item.DateEnded)
                        if (item.Machine == System.Environment.MachineName)
                            return true;
            }

            return false;
        }

        internal void UnlockFeature(string Code)
        {
            // Sends the encrypted license key with the code; a null reply leaves both the list and
            // the registry untouched.
            IxtaVik.SAQWS.saq ws = Program.GetWebServiceInstance();
            string[] renewdata = ws.GetFeature(Program.SAQLicense.Key.KeyStringEnc, Code);
            if (renewdata != null)
            {
                // Saving comes before reloading because LoadFeatures rebuilds the list from the
                // registry and would otherwise drop the newly recorded entry.
                RecordFeature(renewdata);
                SaveFeatures();
                LoadFeatures();
            }
        }

        /// <summary>
        /// Returns the first entry with that code, or null; later entries with the same code are
        /// never reached.
        /// </summary>
        public Feature FindFeature(string Code)
        {
            foreach (Feature item in m_FeatureList)
            {
                if (item.Code == Code)
                    return item;
            }
            return null;
        }

        /// <summary>
        /// Merges one service reply into the list in memory only; a one-element array removes the
        /// entry with that code, and a longer array updates it or adds it.
        /// </summary>
        public void RecordFeature(string[] renewdata)
        {
            string Code;
            Feature item;
            // A lone element is only a code and withdraws that unlock; nothing happens if no entry
            // has that code.
            if (renewdata.Length == 1)
            {
                Code = renewdata[0];
                item = FindFeature(Code);
                if (item != null)
                {
                    m_FeatureList.Remove(item);
                }
                return;
            }

            // In a full reply the code is at index 5, after the name, the three dates and the
            // option letter at indices 0 to 4.
            Code = renewdata[5];
            item = FindFeature(Code);
            if (item == null)
            {
                item = new Feature();
                m_FeatureList.Add(item);
            }

            item.Code = Code;
            // The entry is stamped with this computer's name, which is the value HasAccess
            // compares later.
            item.Machine = System.Environment.MachineName;
            item.Username = "";
            item.Name = renewdata[0];
            // Dates are parsed with DateTime.Parse under the current culture.
            item.DateCreated = DateTime.Parse(renewdata[1]);
            item.DateStarted = DateTime.Parse(renewdata[2]);
            item.DateEnded = DateTime.Parse(renewdata[3]);

            // Maps the option letter to a word, so "M" becomes "Month"; an unknown letter leaves
            // Option as it was, which is null for a new entry.
            switch (renewdata[4])
            {
                case "T":
                    item.Option = "Trial";
                    break;
                case "D":
                    item.Option = "Day";
                    break;
                case "W":
                    item.Option = "Week";
                    break;
                case "M":
                    item.Option = "Month";
                    break;
                case "Y":
                    item.Option = "Year";
                    break;
                case "P":
                    item.Option = "Permanent";
                    break;
                default:
                    break;
            }
        }

        internal static Image ShowLocked(Image Original)
        {
            // loads original image and overlay with the not available image
            // and return it back to caller *as* an image instance
            using (Graphics gFX = Graphics.FromImage(Original))
            {
                // The badge's top-left point is set so that it sits in the bottom-right corner; a
                // 32x32 image with a 16x16 badge gets it at (16,16). The caller's image is drawn
                // on in place and returned.
                float w = (float)Original.Width - IxtaVik.Properties.Resources.NotAvail.Width;
                float h = (float)Original.Height - IxtaVik.Properties.Resources.NotAvail.Height;
                gFX.DrawImage(IxtaVik.Properties.Resources.NotAvail, new PointF(w, h));
            }
            return Original;
        }

        internal static Image ShowUnlocked(Image Original)
        {
            // loads original image and overlay with the available image
            // and return it back to caller *as* an image instance
            using (Graphics gFX = Graphics.FromImage(Original))
            {
                // Uses the same bottom-right placement as ShowLocked, with the available badge.
                float w = (float)Original.Width - IxtaVik.Properties.Resources.Avail.Width;
                float h = (float)Original.Height - IxtaVik.Properties.Resources.Avail.Height;
                gFX.DrawImage(IxtaVik.Properties.Resources.Avail, new PointF(w, h));
            }
            return Original;
        }

        internal static void StartProcessFeature(string Code)
        {
            if (MessageBox.Show("This feature is locked. Would you like to see more information on how to unlock this feature?", "Locked Feature", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) == DialogResult.Yes)
            {
            }
        }

        /// <summary>
        /// One unlock record; ToString and InitFeature turn it into and out of the '#'-separated
        /// text that is encrypted into the registry.
        /// </summary>
        internal class Feature
        {
            internal string Machine;
            internal string Username;
            internal string Code;
            internal string Name;
            internal DateTime DateCreated;
            internal DateTime DateStarted;
            internal DateTime DateEnded;
            internal string Option;

            public Feature()
            {
            }

            /// <summary>
            /// Needs at least eight parts in ToString order; fewer throws IndexOutOfRangeException,
            /// and a date that won't parse throws FormatException.
            /// </summary>
            internal static Feature InitFeature(string[] Parts)
            {
                Feature Instance = new Feature();
                Instance.Code = Parts[0];
                Instance.Machine = Parts[1];
                Instance.Username = Parts[2];
                Instance.Name = Parts[3];
                Instance.DateCreated = DateTime.Parse(Parts[4]);
                Instance.DateStarted = DateTime.Parse(Parts[5]);
                Instance.DateEnded = DateTime.Parse(Parts[6]);
                Instance.Option = Parts[7];
                return Instance;
            }

            public override string ToString()
            {
                // Dates are formatted by the current culture, which matches the DateTime.Parse in
                // InitFeature only while that culture stays the same.
                return string.Format("{0}#{1}#{2}#{3}#{4}#{5}#{6}#{7}",
                                        Code,
                                        Machine,
                                        Username,
                                        Name,
                                        DateCreated,
                                        DateStarted,
                                        DateEnded,
                                        Option);
            }

        }

    }

}
