// Stand-in for the PeldeLia.com web site and its SAQ web service, not the real site: a plain
// HttpListener on 127.0.0.1 serving the pages the program opens (Hello.htm, panel.aspx, which is
// also the home page, ReportBug.aspx, LinkManager.aspx, Purchase.aspx, Feature.aspx, the
// registration page) and a SOAP endpoint whose licence and feature calls always refuse. The
// registration page never gives a key.
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;

namespace WebSite
{
    public class Site
    {
        private HttpListener m_Listener = new HttpListener();

        /// <summary>
        /// Listens on http://127.0.0.1:Port/.
        /// </summary>
        public Site(int Port)
        {
            m_Listener.Prefixes.Add(string.Format("http://127.0.0.1:{0}/", Port));
        }

        /// <summary>
        /// Starts listening and answers each request on a worker thread until Stop.
        /// </summary>
        public void Start()
        {
            m_Listener.Start();
            Thread worker = new Thread(delegate()
            {
                while (m_Listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = m_Listener.GetContext(); }
                    catch (Exception) { return; }
                    Answer(context);
                }
            });
            worker.IsBackground = true;
            worker.Start();
        }

        public void Stop()
        {
            m_Listener.Close();
        }

        private static void Answer(HttpListenerContext Context)
        {
            string path = Context.Request.Url.AbsolutePath.ToLowerInvariant();
            int status = 200;
            string type = "text/html";
            string body;
            if (path == "/hello.htm")
                body = Page("Hello", "<p>Hello</p>");
            else if (path == "/panel.aspx" || path == "/")
                body = Page("PeldeLia Query", "<p>PeldeLia Query on this machine. <a id=\"links_act\" href=\"LinkManager.aspx?cat=panel\">Links</a></p>");
            else if (path == "/reportbug.aspx")
                body = Page("Report a Bug", "<form><p>Describe the bug:</p><textarea id=\"txtBug\" rows=\"8\" cols=\"60\"></textarea><p>Reports are not sent anywhere from this site.</p></form>");
            else if (path == "/linkmanager.aspx")
                body = Page("Links", "<p>No links in category " + WebUtility.HtmlEncode(Context.Request.QueryString["cat"]) + ".</p>");
            else if (path == "/purchase.aspx")
                body = Page("Purchase", "<p>Licenses cannot be purchased on this site.</p>");
            else if (path == "/feature.aspx")
                body = Page("Feature Licensing", "<p>Feature " + WebUtility.HtmlEncode(Context.Request.QueryString["code"]) + " cannot be unlocked on this site.</p>");
            else if (path == "/software/registration/default.aspx")
                body = Page("Registration", "<form><p>Registration is closed: no license key is issued.</p><input id=\"txtKey\" type=\"hidden\" value=\"\" /><span id=\"lblMITARIXContactID\">0</span><input id=\"btnCancel\" type=\"button\" value=\"Cancel\" /></form>");
            else if (path == "/services/saq.asmx" && Context.Request.HttpMethod == "POST")
            {
                // Every call of the service is refused with a SOAP 1.1 fault, whatever it asks.
                status = 500;
                type = "text/xml; charset=utf-8";
                body = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body><soap:Fault>"
                    + "<faultcode>soap:Server</faultcode><faultstring>Server was unable to process request. ---&gt; System.Exception: The request was refused: no license key or feature is issued by this site.</faultstring>"
                    + "</soap:Fault></soap:Body></soap:Envelope>";
            }
            else
            {
                status = 404;
                body = Page("Not Found", "<p>Not found.</p>");
            }
            using (StreamReader request = new StreamReader(Context.Request.InputStream))
            {
                request.ReadToEnd();
            }
            byte[] bytes = Encoding.UTF8.GetBytes(body);
            Context.Response.StatusCode = status;
            Context.Response.ContentType = type;
            Context.Response.ContentLength64 = bytes.Length;
            Context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            Context.Response.Close();
        }

        private static string Page(string Title, string Body)
        {
            return "<html><head><title>" + Title + "</title></head><body>" + Body + "</body></html>";
        }
    }
}
