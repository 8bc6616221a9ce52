/*
 * Validates a 16-character licence key, fills a LicenseKey record with its type, end date,
 * application and version, and keeps the key encrypted in the registry value "val2". The
 * constructor decrypts that value and parses it straight away, so Key and the expiry properties
 * reflect whatever was saved; exceptions from parsing land in LastParseError instead of escaping.
 * RecordNewKey asks the web service for a key for this machine, parses it, and saves it only when
 * parsing returns true. ParseKey writes into the shared m_Key as it goes, so a key rejected part
 * way can leave earlier fields set.
 */
using System;
using System.Text;

using Microsoft.Win32;

namespace IxtaVik
{
    class License
    {
        /// <summary>
        /// Filled by ParseKey; EndDate stays DateTime.MinValue until a key gets past the date step,
        /// which makes IsExpired true.
        /// </summary>
        internal class LicenseKey
        {
            public string LicenseType;
            public DateTime EndDate;
            public string Version;
            public string Application;
            public string KeyString;
            public string KeyStringEnc;
            public bool IsEnterprise;
        }

        /// <summary>
        /// Message of the exception the constructor caught while parsing the stored key; stays null
        /// when the value is empty or parsing did not throw.
        /// </summary>
        public string LastParseError;

        private LicenseKey m_Key;

        private string m_Application;

        internal LicenseKey Key
        {
            get
            {
                return m_Key;
            }
            set
            {
                m_Key = value;
            }
        }

        /// <summary>
        /// An empty stored value means no key was saved, so parsing is skipped. ParseKey's bool
        /// result is not kept here, so a key that fails a check without throwing leaves no message.
        /// </summary>
        internal License(string Application)
        {
            m_Application = Application;
            m_Key = new LicenseKey();
            using (RegistryKey SAQKey = Reg.OpenSAQKey())
            {
                string lk = Program.DecryptString(SAQKey.GetValue("val2", string.Empty).ToString());
                if (lk != string.Empty)
                {
                    try
                    {
                        ParseKey(lk);
                    }
                    catch (Exception ex)
                    {
                        this.LastParseError = ex.Message;
                    }
                }
            }
        }

        /// <summary>
        /// Stores the code exactly as given without checking it, so callers parse it first, as
        /// RecordNewKey does.
        /// </summary>
        internal void SaveLicense(string LicenseCode)
        {
            using (RegistryKey SAQKey = Reg.OpenSAQKey())
            {
                string lk = Program.EncryptString(LicenseCode);
                SAQKey.SetValue("val2", lk);
            }
        }

        /// <summary>
        /// Reads the raw encrypted value, so no decryption is needed to tell whether anything was
        /// stored.
        /// </summary>
        internal bool IsBrandNew
        {
            get
            {
                using (RegistryKey SAQKey = Reg.OpenSAQKey())
                {
                    return (SAQKey.GetValue("val2", string.Empty).ToString() == string.Empty);
                }
            }
        }

        /// <summary>
        /// A format failure returns false, while a key for another machine, a non-numeric year or
        /// an impossible date throws instead.
        /// </summary>
        internal bool ParseKey(string LicenseKey)
        {
            //Valid lengths
            if (LicenseKey.Length != 16)
            {
                return false;
            }

            //Check validity("random" chars)
            double d;
            if (!double.TryParse(LicenseKey.Substring(0, 2), out d))
            {
                return false;
            }
            if (!double.TryParse(LicenseKey.Substring(4, 1), out d))
            {
                return false;
            }
            // d now holds the digit at position 4; an even digit rejects the key, and the same
            // test repeats for position 8.
            if (d % 2 == 0)
            {
                return false;
            }
            if (!double.TryParse(LicenseKey.Substring(8, 1), out d))
            {
                return false;
            }
            if (d % 2 == 0)
            {
                return false;
            }

            byte[] bytes = System.Text.Encoding.ASCII.GetBytes(LicenseKey);

            if (bytes[0].ToString() == "8" && bytes[1].ToString() == "1" && bytes[3].ToString() == "4" && bytes[15].ToString() == "2")
            {//Enterprise key
                m_Key.IsEnterprise = true;
            }
            else
            {//Other key
                m_Key.IsEnterprise = false;

                // Uppercased so the comparison does not depend on the case in which the machine
                // name is reported.
                byte[] verMachine = System.Text.Encoding.ASCII.GetBytes(System.Environment.MachineName.ToUpper());

                try
                {
                    // GetByte reads key characters 1 then 0 as one number, and 15 then 3 as
                    // another; these must equal the ASCII codes of the name's first and last
                    // characters. A non-digit pair makes byte.Parse throw, which is rethrown with
                    // its message only.
                    if (this.GetByte(bytes[1], bytes[0]) != verMachine[0] || this.GetByte(bytes[15], bytes[3]) != verMachine[verMachine.Length - 1])
                    {//Check machinename
                        throw new Exception("The license key cannot be used on this machine");
                    }
                }
                catch (Exception ex) { throw new Exception(ex.Message); }
            }

            //Check validity(control chars)
            if ((int)bytes[10] - (int)bytes[6] != 7)
            {
                return false;
            }

            m_Key.KeyString = LicenseKey;
            m_Key.KeyStringEnc = Program.EncryptString(m_Key.KeyString);

            // The third character selects the licence type; any other letter rejects the key.
            switch (LicenseKey.Substring(2, 1))
            {
                case ("A"):
                    m_Key.LicenseType = "Beta";
                    break;
                case ("H"):
                    m_Key.LicenseType = "Trial";
                    break;
                case ("E"):
                    m_Key.LicenseType = "Professional";
                    break;
                case ("S"):
                    m_Key.LicenseType = "Community";
                    break;
                default:
                    return false;
            }

            int iday;
            //License expiration check(Day)
            string sday = LicenseKey.Substring(12, 1) + LicenseKey.Substring(7, 1);
            if (!double.TryParse(sday, out d))
            {
                return false;
            }


            //License expiration check(Month)
            iday = (char)bytes[5] - 65 - 5;

            //License expiration check(Year)
            double dyear = double.Parse("20" + LicenseKey.Substring(13, 1) + LicenseKey.Substring(11, 1));
            // DateTime throws for a month outside 1–12 or a day too large for that month, so such
            // keys throw rather than return false.
            m_Key.EndDate = new DateTime((int)dyear, iday, (int)d);

            //License application
            switch (LicenseKey.Substring(14, 1))
            {
                case "H":
                    m_Key.Application = "SAQ";
                    break;
                default:
                    return false;
            }

            //Build Version
            m_Key.Version = Convert.ToString(26 - (int)bytes[9] + 65);

            return true;
        }

        /// <summary>
        /// Joins two ASCII bytes into a two-character string and parses it; byte.Parse throws on
        /// non-digits.
        /// </summary>
        private byte GetByte(byte Byte1, byte Byte2)
        {
            System.Text.Encoding encoding = System.Text.Encoding.ASCII;
            byte[] bytes = new byte[2];
            bytes[0] = Byte1;
            bytes[1] = Byte2;
            return byte.Parse(encoding.GetString(bytes));
        }

        internal void RecordNewKey(string Type)
        {//Generate a new key
            SAQWS.saq s = Program.GetWebServiceInstance();
            // The machine name, with "##" appended and encrypted, is sent together with the
            // program version and the requested type.
            string machine = System.Environment.MachineName + "##";
            string machineencrypted = Program.EncryptString(machine);

            string licensekey = "";
            try
            {
                licensekey = s.GenerateSAQLicense(machineencrypted, Program.VersionString, Type);
            }
            catch (System.Web.Services.Protocols.SoapException se)
            {
                // SOAP faults become plain exceptions, and one that mentions the trial ending gets
                // a fixed message.
                if (se.Message.IndexOf("trial period has ended") > -1)
                {
                    throw new Exception("Cannot issue a key because the trial period has ended.");
                }
                else
                {
                    throw new Exception(se.Message);
                }
            }
            // An exception from ParseKey propagates from here and leaves the stored key unchanged.
            if (this.ParseKey(licensekey))
            {
                this.SaveLicense(licensekey);
            }
            else
            {
                throw new Exception("Invalid key.");
            }
        }

        internal bool IsExpired
        {
            get
            {
                // EndDate has no time part, so the key already counts as expired at any moment
                // during its end date.
                return (this.m_Key.EndDate < System.DateTime.Now);
            }
        }

        internal DateTime ExpirationDate
        {
            get
            {
                return this.m_Key.EndDate;
            }
        }
    }
}
