/*
 * Writes three local HTML pages from the ExcelEmbedded, WordEmbedded and AcrobatEmbedded
 * resources, and checks whether the site in the PeldeLiaCom setting answers an HTTP request. Each
 * page property creates its file once in the current working directory, inlining the shared
 * stylesheet through AttachStylesheet, and afterwards only returns the path. IsPeldeLiaOnline
 * drives CheckOnlineStatus and retries once with proxy credentials when the first failure reports
 * that authentication is required, saving that choice in the user settings.
 */
using System;

using System.Net;
using System.Web;
using System.IO;

using Microsoft.Win32;
using Microsoft.Practices.EnterpriseLibrary;
using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling;
using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling.Configuration;
using IxtaVik.Properties;
using System.Xml.Xsl;

namespace IxtaVik
{
    public static class Web
    {
        public static string ExcelNotEmbeddedURL
        {
            get
            {
                // The path follows the working directory at call time, so a changed directory gets
                // a fresh copy; an existing file is never rewritten, so edits to the resource or
                // stylesheet appear only after it is deleted.
                string HTMLPath = Environment.CurrentDirectory + @"\ExcelNotEmbedded.html";
                if (!File.Exists(HTMLPath))
                {
                    StreamWriter sw = File.CreateText(HTMLPath);
                    sw.Write(AttachStylesheet(IxtaVik.Properties.Resources.ExcelEmbedded));
                    sw.Close();
                }
                return HTMLPath;
            }
        }

        public static string WordNotEmbeddedURL
        {
            get
            {
                string HTMLPath = Environment.CurrentDirectory + @"\WordNotEmbedded.html";
                if (!File.Exists(HTMLPath))
                {
                    StreamWriter sw = File.CreateText(HTMLPath);
                    sw.Write(AttachStylesheet(IxtaVik.Properties.Resources.WordEmbedded));
                    sw.Close();
                }
                return HTMLPath;
            }
        }
        public static string AcrobatNotEmbeddedURL
        {
            get
            {
                string HTMLPath = Environment.CurrentDirectory + @"\AcrobatNotEmbedded.html";
                if (!File.Exists(HTMLPath))
                {
                    StreamWriter sw = File.CreateText(HTMLPath);
                    sw.Write(AttachStylesheet(IxtaVik.Properties.Resources.AcrobatEmbedded));
                    sw.Close();
                }
                return HTMLPath;
            }
        }
        public static string AttachStylesheet(string Content)
        {
            // Every occurrence of the marker comment becomes an inline style block holding
            // Resources.Stylesheet; content without the marker comes back unchanged.
            return Content.Replace("<!--Stylesheet-->", "<style>" + Resources.Stylesheet + "</style>");
        }

        private static void CheckOnlineStatus(bool WithAuthentication)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(IxtaVik.Properties.Settings.Default.PeldeLiaCom + "/Hello.htm");
            if (WithAuthentication)
            {
                // With no proxy on the request, the system default proxy is attached so the
                // credentials have somewhere to go; the logged-on user's default network
                // credentials then go to both proxy and server.
                if (request.Proxy == null)
                {
                    request.Proxy = WebProxy.GetDefaultProxy();
                }
                request.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials;
                request.Credentials = CredentialCache.DefaultNetworkCredentials;
            }
            // GetResponse throws for any failure, including HTTP error statuses such as a proxy's
            // 407, and that exception is left to the caller.
            HttpWebResponse response = (HttpWebResponse)request.GetResponse();
            response.Close();
        }
        
        public static bool IsPeldeLiaOnline
        {
            get
            {
                try
                {
                    CheckOnlineStatus(IxtaVik.Properties.Settings.Default.ProxyAuthentication);
                    return true;
                }
                catch (Exception e)
                {
                    // Only a message containing authentication required, in any case, triggers the
                    // retry; the flag is saved first, so later checks start authenticated.
                    if (e.Message.ToLower().Contains("authentication required"))
                    {
                        IxtaVik.Properties.Settings.Default.ProxyAuthentication = true;
                        IxtaVik.Properties.Settings.Default.Save();
                        try
                        {
                            CheckOnlineStatus(IxtaVik.Properties.Settings.Default.ProxyAuthentication);
                            return true;
                        }
                        catch (Exception ee)
                        {
                            ExceptionPolicy.HandleException(ee,"UI Policy");
                            return false;
                        }
                    }
                    else
                    {
                        // Any other failure goes through the UI Policy handler and reports the
                        // site as offline.
                        ExceptionPolicy.HandleException(e,"UI Policy");
                        return false;
                    }
                }

            }
        }
    }
}
